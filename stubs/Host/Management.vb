' Stand-in for the part of System.Management (WMI) that Form1 calls; Mono's own throws
' NotImplementedException. It answers the battery and thermal classes from the Linux folders that
' HostStubs.PowerSupply reads:
'   BatteryStatus, BatteryStaticData (ROOT\WMI): one entry per battery that reports energy_now, in
'     mWh; a battery that reports charge only has none there.
'   Win32_Battery: one entry per battery, with its percent.
'   MsAcpi_ThermalZoneTemperature: one entry per thermal zone, in tenths of a kelvin.
Namespace System.Management

    Public Class ManagementObjectSearcher
        Implements IDisposable
        Private ReadOnly className As String

        Public Sub New(ByVal queryString As String)
            className = queryString.Substring(queryString.LastIndexOf(" "c) + 1)
        End Sub

        ''' <summary>The scope is not needed: each class name belongs to one namespace.</summary>
        Public Sub New(ByVal scope As String, ByVal queryString As String)
            Me.New(queryString)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            Select Case className
                Case "BatteryStatus"
                    Dim online As Boolean = PowerSupply.Supplies().Any(
                        Function(d) PowerSupply.Read(d, "type") = "Mains" AndAlso PowerSupply.Read(d, "online") = "1")
                    For Each bat In EnergyBatteries()
                        Dim o As New ManagementObject(bat)
                        o.Add("RemainingCapacity", PowerSupply.ReadMilli(bat, "energy_now"))
                        Dim status As String = PowerSupply.Read(bat, "status")
                        Dim power As Long = If(PowerSupply.ReadMilli(bat, "power_now"), 0)
                        o.Add("ChargeRate", If(status = "Charging", power, 0))
                        o.Add("DischargeRate", If(status = "Discharging", power, 0))
                        o.Add("Voltage", PowerSupply.ReadMilli(bat, "voltage_now"))
                        o.Add("PowerOnline", online)
                        result.Add(o)
                    Next
                Case "BatteryStaticData"
                    For Each bat In EnergyBatteries()
                        Dim o As New ManagementObject(bat)
                        o.Add("DeviceName", PowerSupply.Read(bat, "model_name"))
                        o.Add("ManufactureName", PowerSupply.Read(bat, "manufacturer"))
                        o.Add("SerialNumber", PowerSupply.Read(bat, "serial_number"))
                        o.Add("Chemistry", ChemistryCode(PowerSupply.Read(bat, "technology")))
                        o.Add("DesignedCapacity", PowerSupply.ReadMilli(bat, "energy_full_design"))
                        o.Add("DefaultAlert1", PowerSupply.ReadMilli(bat, "alarm"))
                        o.Add("Technology", 1)
                        result.Add(o)
                    Next
                Case "Win32_Battery"
                    For Each bat In PowerSupply.Batteries()
                        Dim o As New ManagementObject(bat)
                        Dim capacity As String = PowerSupply.Read(bat, "capacity")
                        If capacity IsNot Nothing Then o.Add("EstimatedChargeRemaining", Integer.Parse(capacity))
                        result.Add(o)
                    Next
                Case "MsAcpi_ThermalZoneTemperature"
                    For Each zone In PowerSupply.Folders(Path.Combine(PowerSupply.Root(), "class", "thermal"), "thermal_zone*")
                        Dim o As New ManagementObject(zone)
                        o.Add("CurrentTemperature", TenthsKelvin(PowerSupply.Read(zone, "temp")))
                        For Each trip In Directory.GetFiles(zone, "trip_point_*_type")
                            If IO.File.ReadAllText(trip).Trim() = "critical" Then
                                o.Add("CriticalTripPoint", TenthsKelvin(PowerSupply.Read(zone, Path.GetFileName(trip).Replace("_type", "_temp"))))
                            End If
                        Next
                        result.Add(o)
                    Next
            End Select
            Return result
        End Function

        ''' <summary>Nothing to release: the answers are read from files, not held open.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Shared Function EnergyBatteries() As IEnumerable(Of String)
            Return PowerSupply.Batteries().Where(Function(d) PowerSupply.Read(d, "energy_now") IsNot Nothing)
        End Function

        ''' <summary>Millidegrees Celsius as tenths of a kelvin; Nothing stays Nothing.</summary>
        Private Shared Function TenthsKelvin(ByVal milliCelsius As String) As Long?
            If milliCelsius Is Nothing Then Return Nothing
            Return CLng(Math.Round(Long.Parse(milliCelsius) / 100.0 + 2731.5))
        End Function

        ''' <summary>
        ''' The four-letter code whose ASCII bytes, in machine order, make the UInteger; a technology
        ''' other than the four known ones gives its first four letters.
        ''' </summary>
        Private Shared Function ChemistryCode(ByVal technology As String) As UInteger?
            If technology Is Nothing Then Return Nothing
            Dim code As String
            Select Case technology
                Case "Li-ion" : code = "LION"
                Case "Li-poly" : code = "LIPO"
                Case "NiMH" : code = "NIMH"
                Case "NiCd" : code = "NICD"
                Case Else : code = technology
            End Select
            Return BitConverter.ToUInt32(Text.Encoding.ASCII.GetBytes(code.PadRight(4).Substring(0, 4)), 0)
        End Function
    End Class

    ''' <summary>The instances a query found; like the searcher, it holds nothing to release.</summary>
    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>One WMI instance: its properties by name, Nothing for one it lacks.</summary>
    Public Class ManagementObject
        Private ReadOnly properties As New Dictionary(Of String, Object)

        Friend Sub New(ByVal folder As String)
            properties("InstanceName") = Path.GetFileName(folder)
        End Sub

        Friend Sub Add(ByVal name As String, ByVal value As Object)
            If value IsNot Nothing Then properties(name) = value
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property
    End Class

End Namespace
