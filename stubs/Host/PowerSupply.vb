' Stand-in support: reads the Linux power-supply and thermal folders that the WMI and powercfg
' stand-ins answer from. The root is $SYSFS_ROOT (default /sys), so a run or test can point it at a
' made-up folder.
Namespace HostStubs
    Public Module PowerSupply

        Public Function Root() As String
            Dim value As String = Environment.GetEnvironmentVariable("SYSFS_ROOT")
            If String.IsNullOrEmpty(value) Then Return "/sys"
            Return value
        End Function

        ''' <summary>The folders under class/power_supply whose type is Battery, in name order.</summary>
        Public Function Batteries() As String()
            Return Supplies().Where(Function(d) Read(d, "type") = "Battery").ToArray()
        End Function

        Public Function Supplies() As String()
            Return Folders(Path.Combine(Root(), "class", "power_supply"), "*")
        End Function

        Public Function Folders(ByVal parent As String, ByVal pattern As String) As String()
            If Not Directory.Exists(parent) Then Return New String() {}
            Dim found As String() = Directory.GetDirectories(parent, pattern)
            Array.Sort(found, StringComparer.Ordinal)
            Return found
        End Function

        ''' <summary>The trimmed text of a file in the folder, or Nothing when it is absent.</summary>
        Public Function Read(ByVal folder As String, ByVal name As String) As String
            Dim file As String = Path.Combine(folder, name)
            If Not IO.File.Exists(file) Then Return Nothing
            Return IO.File.ReadAllText(file).Trim()
        End Function

        ''' <summary>A value in micro-units (µWh, µW, µV) as milli-units, or Nothing when it is absent.</summary>
        Public Function ReadMilli(ByVal folder As String, ByVal name As String) As Long?
            Dim text As String = Read(folder, name)
            If text Is Nothing Then Return Nothing
            Return Long.Parse(text) \ 1000
        End Function
    End Module
End Namespace
