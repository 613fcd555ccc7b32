' Polls battery readings once a second on a background thread. Each pass merges WMI battery
' status, static data, charge percent and thermal-zone temperature into a fresh list of
' BatteryInfo records, and reads full-charge capacity from a powercfg battery report until one
' parse succeeds. The list is handed to the UI thread, which shows the battery picked by the four
' selector buttons, appends its percent to a 120-point history and redraws the graph bitmap. A
' second background thread runs an HttpListener that serves a static page and a /jsonapi endpoint;
' the endpoint copies the text currently in the labels, so the web view mirrors the last UI pass.
' The isRunning and serverRunning flags end the two loops, and graphData is the lock that guards
' its own contents.
Imports System.Drawing.Drawing2D     ' <-- for smoothing
Imports System.Net
Imports System.IO
Imports System.Management
Imports System.Threading.Thread
Imports System.Threading
Imports System.Text.RegularExpressions


Public Class Form1


    ''' <summary>
    ''' One history sample; DrawGraph places points by their position in graphData, so TimeStamp
    ''' only records when the sample was added.
    ''' </summary>
    Private Class GraphPoint
        Public Value As Integer
        Public TimeStamp As DateTime
    End Class

    Private serverThread As Threading.Thread
    ''' <summary>
    ''' Loop condition for StartServer and a guard against a second start from Form1_Load;
    ''' StopServer clears it before closing the listener.
    ''' </summary>
    Private serverRunning As Boolean = False
    Private listener As HttpListener
    Private batteryThread As Threading.Thread
    ''' <summary>
    ''' Ends the UpdateBattery loop; once it is cleared, the loop exits after its current pass and
    ''' one-second sleep finish.
    ''' </summary>
    Private isRunning As Boolean = True
    ''' <summary>
    ''' Index into batteryList chosen by Button1 to Button4; the UI pass resets it to 0 when fewer
    ''' batteries are reported, and SendJson publishes it one-based as "active".
    ''' </summary>
    Private selectedIndex As Integer = 0 ' Default ke baterai pertama
    ''' <summary>
    ''' Keys are the 0-based order in which full-charge-capacity cells appear in the powercfg
    ''' report, so they are matched to batteries by position, not by instance name.
    ''' </summary>
    Private powerCfgFullCapacity As New Dictionary(Of Integer, Long)()   ' mWh, index-based
    ''' <summary>
    ''' Set only after a report is parsed without error; while it is False, every UpdateBattery pass
    ''' regenerates the report.
    ''' </summary>
    Private powerCfgReady As Boolean = False
    ''' <summary>
    ''' Replaced as a whole on the UI thread each pass rather than edited in place, so UI code
    ''' always sees one complete snapshot.
    ''' </summary>
    Private batteryList As New List(Of BatteryInfo)()

    ''' <summary>
    ''' Per-pass battery record filled from several WMI classes; fields that no query sets keep
    ''' their default 0, False or Nothing. Chemistry is a String that receives the numeric WMI code
    ''' as decimal text.
    ''' </summary>
    Public Class BatteryInfo
        Public InstanceName As String
        Public DeviceName As String
        Public ManufactureName As String
        Public SerialNumber As String
        Public Chemistry As String
        Public DesignedCapacity As Integer
        Public FullChargedCapacity As Integer
        Public RemainingCapacity As Integer
        Public ChargeRate As Integer
        Public DischargeRate As Integer
        Public alert1 As Integer
        Public alert2 As Integer
        Public Technology As Integer
        Public PowerOnline As Boolean
        Public Charging As Boolean
        Public Temperature As Double
        Public CriticalTemperature As Double
        Public Percent As Integer
        Public Voltage As Integer
    End Class

    ''' <summary>
    ''' Reads the four bytes of the numeric chemistry code as ASCII in machine byte order and tries
    ''' the text first as is, then reversed, against IsValidChemistry; a value matching neither way
    ''' comes back as its cleaned text.
    ''' </summary>
    Public Function DecodeChemistry(ByVal value As UInteger) As String
        ' 1. Convert ke Byte Array (dengan urutan asli Little Endian Mesin x86/x64)
        Dim bytes As Byte() = System.BitConverter.GetBytes(value)

        ' 2. Baca sebagai ASCII langsung (Little Endian detection)
        '    Contoh: 0x4341494C -> Bytes: 'L'(4C), 'I'(49), 'A'(41), 'C'(43) -> String "LIAC"
        Dim code As String = System.Text.Encoding.ASCII.GetString(bytes)

        ' 3. Bersihkan spasi atau null terminator
        code = code.Replace(vbNullChar, "").Trim().ToUpper()

        ' 4. Cek apakah sudah valid (Direct Match)
        If IsValidChemistry(code) Then
            Return code
        End If

        ' 5. Fallback: Coba Balik Urutan (Mungkin data di BIOS tersimpan Big Endian)
        '    Contoh: "LIAC" -> "CAIL"
        Dim reversed As String = ReverseString(code)

        ' Worked example: EncodeChemistry("LION") yields bytes that read "NOIL" here, which fails
        ' the direct match and passes after reversal, so encode and decode round-trip through this
        ' branch.
        If IsValidChemistry(reversed) Then
            Return reversed
        End If

        ' Jika masih gagal, kembalikan kode asli (mungkin string custom vendor)
        Return code
    End Function

    ' 2. Encode: String ("CAIL") -> UInteger (0x4341494C)
    Public Function EncodeChemistry(ByVal code As String) As UInteger
        ' Nothing becomes 0, which decodes to four null characters that are stripped, so
        ' GetChemistryFullName would show "Unknown ()". Longer codes are cut to four characters
        ' and shorter ones padded with spaces, e.g. "li" becomes "LI  ".
        If code Is Nothing Then Return 0

        ' Pastikan huruf besar dan panjang 4
        code = code.ToUpper().PadRight(4).Substring(0, 4)

        ' Encode ke bytes
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(code)

        ' PENTING: Balik urutan (Reverse) agar sesuai Little Endian mesin
        Array.Reverse(bytes)

        ' Konversi ke UInt32
        Return System.BitConverter.ToUInt32(bytes, 0)
    End Function

    ' 3. Validasi: Cek apakah kode inti bateri dikenal
    Public Function IsValidChemistry(ByVal code As String) As Boolean
        ' Exact, case-sensitive match; DecodeChemistry upper-cases and trims the code before
        ' calling, so only the four listed codes pass.
        Select Case code
            ' Chemistry standar laptop modern
            Case "LION", "LIPO", "NIMH", "NICD"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ' Fungsi bantuan: Reverse String
    Public Function ReverseString(ByVal text As String) As String
        ' Nothing yields an empty string instead of throwing.
        If text Is Nothing Then Return ""
        Dim chars() As Char = text.ToCharArray()
        Array.Reverse(chars)
        Return New String(chars)
    End Function

    ' 4. Tampilan Nama Panjang (UI Friendly)
    Public Function GetChemistryFullName(ByVal value As UInteger) As String
        ' Any code other than the four known ones, including a vendor string that DecodeChemistry
        ' returned unchanged, is shown inside "Unknown (...)".
        Dim code As String = DecodeChemistry(value)

        Select Case code
            Case "LION"
                Return "Lithium-Ion"
            Case "LIPO"
                Return "Lithium-Polymer"
            Case "NIMH"
                Return "Nickel-Metal Hydride"
            Case "NICD"
                Return "Nickel-Cadmium"
            Case Else
                Return "Unknown (" & code & ")"
        End Select
    End Function

    ''' <summary>
    ''' Takes millivolts: 12345 becomes "12.345 Volts" and 11100 becomes "11.1 Volts", since the
    ''' format keeps up to six decimals and drops trailing zeros. Zero, the default when WMI gives
    ''' no voltage, and negatives show as N/A.
    ''' </summary>
    Private Function FormatVoltage(ByVal mv As Integer) As String
        If mv <= 0 Then Return "N/A"
        Dim volts As Double = mv / 1000.0
        Return volts.ToString("0.######") & " Volts"
    End Function

    ''' <summary>
    ''' Background loop. Each pass builds a new list and fills it from several WMI queries, each
    ''' failing on its own inside its own Try. It applies one temperature to every entry, then
    ''' blocks on Me.Invoke while the UI thread swaps the list in and refreshes labels and graph.
    ''' The outer Catch keeps the loop alive if Invoke fails, for example while the form is closing.
    ''' </summary>
    Private Sub UpdateBattery()
        While isRunning
            Try
                ' Lokal update
                Dim tempList As New List(Of BatteryInfo)

                ' === BatteryStatus ===
                Try
                    ' BatteryStatus supplies the live values; entries without an InstanceName are
                    ' skipped because the static-data merge below pairs records by that name.
                    Using statusSearch As New ManagementObjectSearcher("ROOT\WMI",
                    "SELECT * FROM BatteryStatus"), statusResults As ManagementObjectCollection = statusSearch.Get()

                        For Each b As ManagementObject In statusResults

                            If b("InstanceName") Is Nothing Then Continue For

                            Dim bt As New BatteryInfo
                            bt.InstanceName = b("InstanceName").ToString()
                            ' Each property is copied only when WMI returns it, so a missing value
                            ' leaves the field at its default.
                            If b("RemainingCapacity") IsNot Nothing Then bt.RemainingCapacity = CInt(b("RemainingCapacity"))
                            If b("ChargeRate") IsNot Nothing Then bt.ChargeRate = CInt(b("ChargeRate"))
                            If b("DischargeRate") IsNot Nothing Then bt.DischargeRate = CInt(b("DischargeRate"))

                            If b("PowerOnline") IsNot Nothing Then bt.PowerOnline = CBool(b("PowerOnline"))

                            If b("Voltage") IsNot Nothing Then bt.Voltage = CInt(b("Voltage"))

                            tempList.Add(bt)
                        Next
                    End Using
                Catch
                End Try

                ' fallback jika tidak ada data
                If tempList.Count = 0 Then
                    Try
                        ' Reached only when BatteryStatus gave no entries; these entries carry
                        ' just a percent and the fixed name "Battery", so static data merges into
                        ' them only if a static record has that same InstanceName.
                        Using winSearch As New ManagementObjectSearcher("SELECT * FROM Win32_Battery"), winResults As ManagementObjectCollection = winSearch.Get()
                            For Each wb As ManagementObject In winResults
                                Dim bt As New BatteryInfo
                                bt.InstanceName = "Battery"
                                If wb("EstimatedChargeRemaining") IsNot Nothing _
                            Then bt.Percent = CInt(wb("EstimatedChargeRemaining"))
                                tempList.Add(bt)
                            Next
                        End Using
                    Catch
                    End Try
                End If

                ' === BatteryStaticData ===
                Try
                    ' Static data is merged into the live entries whose InstanceName matches
                    ' exactly; a static record with no match changes nothing.
                    Using staticSearch As New ManagementObjectSearcher("ROOT\WMI",
                    "SELECT * FROM BatteryStaticData"), staticResults As ManagementObjectCollection = staticSearch.Get()

                        For Each s As ManagementObject In staticResults

                            ' A static record without InstanceName throws here, and the Catch below
                            ' abandons the merge for all later static records in this pass.
                            Dim key As String = s("InstanceName").ToString()

                            For Each bt As BatteryInfo In tempList

                                If bt.InstanceName = key Then

                                    If s("DeviceName") IsNot Nothing Then bt.DeviceName = s("DeviceName").ToString()

                                    If s("ManufactureName") IsNot Nothing Then bt.ManufactureName = s("ManufactureName").ToString()

                                    If s("SerialNumber") IsNot Nothing Then bt.SerialNumber = s("SerialNumber").ToString()

                                    ' CUInt gives the raw chemistry code, stored in the String field
                                    ' as its decimal text; the UI pass converts it back to UInteger
                                    ' for GetChemistryFullName.
                                    If s("Chemistry") IsNot Nothing Then bt.Chemistry = CUInt(s("Chemistry"))

                                    If s("DesignedCapacity") IsNot Nothing Then bt.DesignedCapacity = CInt(s("DesignedCapacity"))

                                    If s("DefaultAlert1") IsNot Nothing Then bt.alert1 = CInt(s("DefaultAlert1"))

                                    If s("DefaultAlert2") IsNot Nothing Then bt.alert2 = CInt(s("DefaultAlert2"))

                                    If s("Technology") IsNot Nothing Then bt.Technology = CInt(s("Technology"))

                                End If

                            Next
                        Next
                    End Using
                Catch
                End Try

                ' re-check percent
                Try
                    ' Pairs Win32_Battery with tempList by enumeration position, not by name;
                    ' surplus Win32_Battery entries are ignored, and list entries past its count
                    ' keep their earlier percent or 0.
                    Using winSearch As New ManagementObjectSearcher("SELECT * FROM Win32_Battery"), winResults As ManagementObjectCollection = winSearch.Get()
                        Dim idx = 0
                        For Each w As ManagementObject In winResults
                            If idx >= tempList.Count Then Exit For
                            If w("EstimatedChargeRemaining") IsNot Nothing Then tempList(idx).Percent = CInt(w("EstimatedChargeRemaining"))
                            idx += 1
                        Next
                    End Using
                Catch
                End Try

                ' Runs the powercfg report on every pass until a parse succeeds; each attempt can
                ' block this thread for up to eight seconds while powercfg runs.
                If Not powerCfgReady Then RefreshPowerCfgData()

                ' === Ambil Temperatur (sekali saja) ===
                Dim currentTemp As Double = 0
                Dim criticalTemp As Double = 0

                ' Every thermal zone is read and the last one with a CurrentTemperature wins; this
                ' single pair of values is then copied to every battery.
                Try
                    Using tempSearch As New ManagementObjectSearcher("ROOT\WMI",
                            "SELECT * FROM MsAcpi_ThermalZoneTemperature"), tempResults As ManagementObjectCollection = tempSearch.Get()

                        For Each t As ManagementObject In tempResults
                            If t("CurrentTemperature") IsNot Nothing Then
                                ' The sensor reports tenths of a kelvin: a raw 3032 gives 303.2 -
                                ' 273.15 = 30.05 here, and a raw 3732 gives 100.05.
                                currentTemp = (CDbl(t("CurrentTemperature")) / 10) - 273.15
                                criticalTemp = (CDbl(t("CriticalTripPoint")) / 10) - 273.15
                            End If
                        Next
                    End Using
                Catch
                End Try

                ' === Terapkan ke semua baterai ===
                For Each b In tempList
                    b.Temperature = currentTemp
                    b.CriticalTemperature = criticalTemp
                Next


                ' update ke tampilan
                Me.Invoke(New MethodInvoker(Sub()
                              ' save hasil ke field global
                              batteryList = tempList

                              ' Only four selector buttons exist, so batteries past the fourth
                              ' stay in batteryList with no button to pick them; unused buttons
                              ' are disabled and labelled "-".
                              Dim buttons() As Button = {Button1, Button2, Button3, Button4}
                              For i As Integer = 0 To buttons.Length - 1
                                  If i < batteryList.Count Then
                                      buttons(i).Enabled = True
                                      buttons(i).Text = "Battery " & (i + 1)
                                  Else
                                      buttons(i).Enabled = False
                                      buttons(i).Text = "-"
                                  End If
                              Next

                              ' pastikan index terpilih masih valid
                              If selectedIndex >= batteryList.Count Then selectedIndex = 0

                              ' tampilkan index terpilih
                              If batteryList.Count > 0 Then
                                  ' The index was clamped just above, so it is valid here; e.g.
                                  ' Battery 3 picked and then only two batteries reported falls
                                  ' back to the first.
                                  Dim bt As BatteryInfo = batteryList(selectedIndex)

                                  lbproduct.Text = bt.DeviceName
                                  lbmanufacturer.Text = bt.ManufactureName
                                  lbserialnumber.Text = bt.SerialNumber
                                  ' A plain concatenation of serial, manufacturer and device name
                                  ' with no separator.
                                  lbuniqueid.Text = bt.SerialNumber & bt.ManufactureName & bt.DeviceName

                                  ' Implicit conversion from the decimal text stored in Chemistry
                                  ' back to the numeric code.
                                  Dim code As UInteger = bt.Chemistry
                                  lbchemistry.Text = GetChemistryFullName(code)

                                  lbdesigncapacity.Text = FormatEnergy(bt.DesignedCapacity)
                                  lbtemperature.Text = bt.Temperature.ToString("0.0") & " °C"
                                  lbtempcritical.Text = bt.CriticalTemperature.ToString("0.0") & " °C"

                                  ' <<< FULL CHARGE: pakai powercfg jika tersedia
                                  Dim overrideFull As Long = 0
                                  ' The powercfg capacity is looked up by the selected position; a
                                  ' missing or zero entry falls back to the FullChargedCapacity
                                  ' field of the record.
                                  If powerCfgFullCapacity.ContainsKey(selectedIndex) Then
                                      overrideFull = powerCfgFullCapacity(selectedIndex)
                                  End If

                                  If overrideFull > 0 Then
                                      lbfullchargecapacity.Text = FormatEnergy(overrideFull)

                                  Else
                                      ' fallback
                                      lbfullchargecapacity.Text = FormatEnergy(bt.FullChargedCapacity)
                                  End If

                                  ' <<< CURRENT CAPACITY = remaining / powerCfg full
                                  If overrideFull > 0 Then
                                      ' Both parts are raw mWh with group separators, e.g. "41,200
                                      ' mWh / 45,600 mWh" under an en-US culture.
                                      lbcurrentcapacity.Text =
                                            bt.RemainingCapacity.ToString("N0") & " mWh" &
                                            " / " & overrideFull.ToString("N0") & " mWh"

                                  Else
                                      lbcurrentcapacity.Text =
                                            bt.RemainingCapacity.ToString("N0") & " mWh" &
                                            " / " & bt.FullChargedCapacity.ToString("N0") & " mWh"
                                  End If

                                  ' Rates go through the same formatter as capacities, so they
                                  ' carry its mWh and Wh text.
                                  lbchargerate.Text = FormatEnergy(bt.ChargeRate)
                                  lbdischargerate.Text = FormatEnergy(bt.DischargeRate)

                                  ' === update persen di VerticalProgressBar1 ===
                                  VerticalProgressBar1.Maximum = 100
                                  ' The bar is capped at 100; a reading above it still prints
                                  ' unclamped in lbpercent.
                                  If bt.Percent > 100 Then
                                      VerticalProgressBar1.Value = 100
                                  Else
                                      VerticalProgressBar1.Value = bt.Percent
                                  End If
                                  lbpercent.Text = bt.Percent & "%"


                                  ' === Tambahkan persen baterai aktif dan gambar grafik ===
                                  AddGraphValue(bt.Percent)
                                  ' The point just appended belongs to whichever battery is
                                  ' selected now, so after a switch the history mixes both
                                  ' batteries until older points roll off.
                                  DrawGraph()

                                  ' Shows DefaultAlert1 after "W:" and DefaultAlert2 after "L:",
                                  ' as raw numbers from BatteryStaticData.
                                  lbalert.Text = "W:" & bt.alert1 & " / L:" & bt.alert2

                                  ' Only a Technology value of 1 counts as rechargeable; 0, which
                                  ' is also the default when static data is missing, shows "Not
                                  ' Rechargeable".
                                  If bt.Technology = 1 Then
                                      lbtypeuse.Text = "Rechargeable"
                                  Else
                                      lbtypeuse.Text = "Not Rechargeable"
                                  End If

                                  ' *** Voltage label ***
                                  lbvolt.Text = FormatVoltage(bt.Voltage)

                                  ' PowerOnline is only ever set from BatteryStatus, so
                                  ' Win32_Battery fallback entries show "Offline".
                                  If bt.PowerOnline Then
                                      lbpower.Text = "A/C POWER"
                                      If lbpower.Image Is Nothing Then lbpower.Image = My.Resources.power_supply

                                  Else
                                      lbpower.Text = "Offline"
                                      lbpower.Image = Nothing
                                  End If

                                  ' Flips between black and red on every pass, making the capacity
                                  ' text blink once per second; any other colour resets it to
                                  ' black.
                                  If lbcurrentcapacity.ForeColor = Color.Black Then
                                      lbcurrentcapacity.ForeColor = Color.Red

                                  ElseIf lbcurrentcapacity.ForeColor = Color.Red Then
                                      lbcurrentcapacity.ForeColor = Color.Black

                                  Else
                                      lbcurrentcapacity.ForeColor = Color.Black ' fallback default

                                  End If
                              End If

                          End Sub))

            Catch
            End Try

            ' The sleep sits outside the Try, so a failing pass still waits one second before the
            ' next one.
            Threading.Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Runs powercfg /batteryreport into the temp folder, waits up to eight seconds, then scans the
    ''' HTML for each "FULL CHARGE CAPACITY" label and stores the number from the next table cell
    ''' under an increasing index. If the file is absent, the method returns without setting
    ''' powerCfgReady, so UpdateBattery tries again on its next pass.
    ''' </summary>
    Private Sub RefreshPowerCfgData()
        Try
            Dim reportPath As String = Path.GetTempPath() & "battery_report.html"

            ' Buat battery report
            Using p As New Process()
                p.StartInfo.FileName = "powercfg.exe"
                p.StartInfo.Arguments = "/batteryreport /output """ & reportPath & """"
                p.StartInfo.UseShellExecute = False
                p.StartInfo.CreateNoWindow = True
                p.Start()
                ' WaitForExit(8000) returns after the timeout even if powercfg is still running, so
                ' the check below may find a report left at the same path by an earlier run, or none
                ' at all.
                p.WaitForExit(8000)
            End Using

            If Not File.Exists(reportPath) Then Exit Sub

            Dim html As String = File.ReadAllText(reportPath)

            ' Bersihkan data lama
            powerCfgFullCapacity.Clear()

            ' Urutan baris "full charge capacity:" untuk tiap baterai
            Dim batteryIndex As Integer = 0
            Dim pos As Integer = 0

            While True
                ' Case-insensitive search starting at pos; e.g. a cell "<td>45,600 mWh</td>" after
                ' the label yields 45600 for the current index.
                Dim i As Integer = html.IndexOf("FULL CHARGE CAPACITY", pos, StringComparison.OrdinalIgnoreCase)
                If i = -1 Then Exit While

                ' Cari <td> berikutnya → isinya angka mWh
                Dim tdStart As Integer = html.IndexOf("<td", i)
                ' If no "<td" follows the label, tdStart is -1 and this IndexOf throws; the Catch
                ' then leaves powerCfgReady False, and entries stored before the failure stay in
                ' the dictionary.
                Dim tdClose As Integer = html.IndexOf(">", tdStart)
                Dim tdEnd As Integer = html.IndexOf("</td>", tdClose)

                Dim value As Long = ParseNumber(html.Substring(tdClose + 1, tdEnd - tdClose - 1))
                powerCfgFullCapacity(batteryIndex) = value

                batteryIndex += 1
                ' Searching on from the closing tag starts the next match after this cell, so each
                ' label is counted once.
                pos = tdEnd
            End While

            powerCfgReady = True

        Catch
            powerCfgReady = False
        End Try
    End Sub


    ''' <summary>
    ''' Keeps only digits, so "45,600 mWh" gives 45600, but a decimal point is dropped too and "1.5"
    ''' becomes 15. Text with no digits returns 0, and a digit run too long for a Long makes CLng
    ''' throw.
    ''' </summary>
    Private Function ParseNumber(ByVal text As String) As Long
        Dim clean As String = Regex.Replace(text, "[^0-9]", "")
        If clean = "" Then Return 0
        Return CLng(clean)
    End Function

    ''' <summary>
    ''' Starts the battery loop before the server; the serverRunning check keeps a repeated Load
    ''' from starting a second listener thread. The links use GetPort, the same source StartServer
    ''' binds to.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.favicon

        batteryThread = New Threading.Thread(AddressOf UpdateBattery)
        batteryThread.IsBackground = True
        batteryThread.Start()

        ' bersihkan data graph lama
        SyncLock graphData
            ' Cleared under the same lock that AddGraphValue and DrawGraph take.
            graphData.Clear()
        End SyncLock

        If serverRunning Then Return
        serverRunning = True

        serverThread = New Threading.Thread(AddressOf StartServer)
        serverThread.IsBackground = True
        serverThread.Start()

        Dim port As Integer = GetPort()
        Dim ip As String = GetLocalIPAddress()

        Dim webviewlink As String = "http://" & ip & ":" & port & "/"
        Dim apilink As String = "http://" & ip & ":" & port & "/jsonapi"

        LinkLabel2.Text = webviewlink
        LinkLabel1.Text = apilink

        PictureBox1.BackColor = Color.Black

    End Sub

    ''' <summary>
    ''' Also sets the horizontal scale in DrawGraph, which divides the width by this count, so the
    ''' line spans the full box only once the history is full.
    ''' </summary>
    Private maxGraphPoints As Integer = 120 ' misal 120 detik kalau interval 1 detik
    ''' <summary>
    ''' Shared by AddGraphValue and DrawGraph and used as their lock object.
    ''' </summary>
    Private graphData As New List(Of GraphPoint)()

    ''' <summary>
    ''' Appends a sample and drops the oldest once the count passes maxGraphPoints, so the list
    ''' never holds more than that many points.
    ''' </summary>
    Private Sub AddGraphValue(ByVal value As Integer)
        SyncLock graphData
            Dim p As New GraphPoint()
            p.Value = value
            p.TimeStamp = DateTime.Now
            graphData.Add(p)

            If graphData.Count > maxGraphPoints Then graphData.RemoveAt(0)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Renders into a new bitmap on each call and assigns it to PictureBox1, disposing the one it
    ''' replaces; calls from other threads are re-sent to the UI thread. At the designer size of 384
    ''' by 91 pixels, each sample spans 384 / 120 = 3.2 pixels.
    ''' </summary>
    Private Sub DrawGraph()
        If PictureBox1.InvokeRequired Then
            PictureBox1.Invoke(New MethodInvoker(AddressOf DrawGraph))
            Exit Sub
        End If

        Dim w = PictureBox1.Width
        Dim h = PictureBox1.Height

        Dim img As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(img)

        ' smoothing mode
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.Clear(Color.Black)

        ' grid horizontal
        Dim gridPen As New Pen(Color.FromArgb(50, 0, 255, 0), 1) ' hijau agak transparan
        Dim textFont As New Font("Tahoma", 7)
        Dim textBrush As New SolidBrush(Color.Gray) ' tulisan


        ' grid vertikal (per 5 data point misalnya)
        SyncLock graphData
            ' Vertical lines at every fifth sample; at 3.2 pixels per sample they fall 16 pixels
            ' apart and only cover the width the history has reached so far.
            Dim stepPixel As Double = w / maxGraphPoints
            For i As Integer = 0 To graphData.Count - 1 Step 5
                Dim x As Integer = i * stepPixel
                Dim vpen As New Pen(Color.FromArgb(70, 0, 255, 0), 1)
                g.DrawLine(vpen, x, 0, x, h)
                vpen.Dispose()
            Next
        End SyncLock

        ' Horizontal (0%,100%)
        Dim gridSteps As Integer = 10
        For i As Integer = 0 To gridSteps
            ' Eleven lines from 0 to h; with h = 91, i = 1 gives 9.1, which is rounded to 9 when
            ' stored as Integer.
            Dim y As Integer = i * h / gridSteps
            g.DrawLine(gridPen, 0, y, w, y)
        Next

        ' Draw polyline graph
        Dim stepX As Double = w / maxGraphPoints
        Dim graphPen As New Pen(Color.Lime, 2)

        SyncLock graphData
            For i As Integer = 1 To graphData.Count - 1
                ' Values map linearly from 100 at the top to 0 at the bottom: with h = 91 and a
                ' value of 50, 50 * 91 \ 100 = 45 by integer division, so y = 46. Sample 119 lands
                ' at x = 119 * 3.2 = 380.8, rounded to 381.
                Dim x1 As Integer = (i - 1) * stepX
                Dim y1 As Integer =
                h - (graphData(i - 1).Value * h \ 100)

                Dim x2 As Integer = i * stepX
                Dim y2 As Integer =
                h - (graphData(i).Value * h \ 100)

                g.DrawLine(graphPen, x1, y1, x2, y2)
            Next
        End SyncLock


        ' draw labels 100% dan 0% di kiri atas/bawah graph area
        g.DrawString("100%", textFont, textBrush, 2, 2)
        ' Drawn 25 pixels above the bottom so the label text stays inside the bitmap.
        g.DrawString("0%", textFont, textBrush, 2, h - 25)


        ' cleanup GDI objects
        gridPen.Dispose()
        graphPen.Dispose()
        textFont.Dispose()
        textBrush.Dispose()
        g.Dispose()

        Dim oldImg As Image = PictureBox1.Image
        PictureBox1.Image = img
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub


    ''' <summary>
    ''' Calls StopNgrok only when the file at NgrokModule.ngrokExe exists, then closes the server
    ''' before clearing isRunning. The battery thread is a background thread, so the process can
    ''' exit even mid-pass.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stop Ngrok
        If File.Exists(NgrokModule.ngrokExe) Then
            StopNgrok()
        End If

        ' Closing the listener is what unblocks GetContext on the server thread; clearing
        ' serverRunning alone would leave that thread waiting for a request.
        StopServer()
        isRunning = False
        serverRunning = False

    End Sub


    ''' <summary>
    ''' Only changes selectedIndex; the labels switch to that battery on the next UpdateBattery
    ''' pass, within about a second. Clearing ActiveControl takes focus off the button.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.ActiveControl = Nothing
        selectedIndex = 0

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.ActiveControl = Nothing
        selectedIndex = 1
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.ActiveControl = Nothing
        selectedIndex = 2
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.ActiveControl = Nothing
        selectedIndex = 3
    End Sub


    ''' <summary>
    ''' Shows the value in two units, e.g. 45600 becomes "45,600 mWh  (45.6 Wh)" with two spaces
    ''' before the bracket; separators follow the current culture.
    ''' </summary>
    Private Function FormatEnergy(ByVal mwh As Long) As String
        Dim wh As Double = mwh / 1000.0
        Dim txtMwh As String = mwh.ToString("N0") & " mWh"
        Dim txtWh As String = wh.ToString("0.0") & " Wh"
        Return txtMwh & "  (" & txtWh & ")"
    End Function

    ''' <summary>
    ''' Deletes any rule with the same name first, so repeated starts on one port don't pile up
    ''' duplicate rules. The delete is waited for, so it can't remove the rule added after it;
    ''' neither command's result is checked here.
    ''' </summary>
    Private Sub OpenFirewallPort(ByVal port As Integer)
        Try
            Dim ruleName As String = "uBattery Server Port " & port
            ' Remove existing rule (should be belum ada)
            Dim removeCmd As String = "advfirewall firewall delete rule name=""" & ruleName & """"
            Shell("netsh " & removeCmd, AppWinStyle.Hide, True)

            ' Tambah rule TCP inbound
            Dim addCmd As String = "advfirewall firewall add rule name=""" & ruleName &
                           """ dir=in action=allow protocol=TCP localport=" & port
            Shell("netsh " & addCmd, AppWinStyle.Hide)

        Catch ex As Exception
            ' Optional: log atau tanampilkan error bila diperlukan
        End Try
    End Sub

    ''' <summary>
    ''' Server thread body: binds to every host name on the chosen port, then handles requests one
    ''' at a time until serverRunning is cleared. If Start fails, the flag is cleared and the thread
    ''' ends without telling the UI.
    ''' </summary>
    Private Sub StartServer()
        Dim port As Integer = GetPort()

        OpenFirewallPort(port)
        listener = New HttpListener

        listener.Prefixes.Clear()
        listener.Prefixes.Add("http://+:" & port & "/")

        Try
            listener.Start()
        Catch ex As Exception
            serverRunning = False
            Exit Sub
        End Try

        ' loop utama server
        While serverRunning
            Try
                ' GetContext blocks until a request arrives; when StopServer closes the listener
                ' it throws, the Catch swallows that, and the While test then sees serverRunning
                ' False.
                Dim ctx As HttpListenerContext = listener.GetContext()
                Dim path As String = ctx.Request.Url.AbsolutePath.ToLower()

                ' The path is lower-cased first, so "/JsonApi" also reaches SendJson; every other
                ' path, including browser favicon requests, gets the HTML page.
                If path = "/jsonapi" Then

                    SendJson(ctx)
                Else
                    SendHtml(ctx)
                End If

            Catch
            End Try
        End While

        ' cleanup listener
        Try
            listener.Stop()
            listener.Close()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Clears the flag, closes the listener to unblock GetContext and waits up to one second for
    ''' the server thread; errors are ignored so closing the form continues.
    ''' </summary>
    Private Sub StopServer()
        Try
            serverRunning = False

            If listener IsNot Nothing Then
                listener.Stop()
                listener.Close()
            End If

            ' Hentikan loop server thread
            If serverThread IsNot Nothing Then
                If serverThread.IsAlive Then
                    serverThread.Join(1000)
                End If
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Empty or non-numeric text and values outside 1 to 65535 all give 8080. txtport accepts at
    ''' most four characters, so a typed port is at most 9999.
    ''' </summary>
    Private Function GetPort() As Integer
        Dim defaultPort As Integer = 8080
        Dim userPort As Integer

        If Integer.TryParse(txtport.Text, userPort) Then
            ' Validasi port (antara 1 - 65535)
            If userPort < 1 OrElse userPort > 65535 Then
                Return defaultPort
            Else
                Return userPort
            End If
        Else
            Return defaultPort
        End If
    End Function

    ''' <summary>
    ''' Sends the same static page on every request; its script fetches /jsonapi once a second and
    ''' writes each JSON field into the element with the matching id. Renaming a key in SendJson
    ''' therefore means changing the matching set(...) call here.
    ''' </summary>
    Private Sub SendHtml(context As HttpListenerContext)
        Dim html As String = ""

        html += ("<html><head>")
        html += ("<meta name='viewport' content='width=device-width, initial-scale=1'>")
        html += ("<title>Web Server: " & Environment.UserName & " (" & My.Computer.Name & ")</title>")
        html += ("<style>")
        html += ("body{margin:0;background:#dcdcdc;font-family:Tahoma;font-size:13px;padding-bottom:60px}")
        html += (".wrapper{display:flex;gap:10px;justify-content:center;align-items:flex-start;padding:10px;flex-wrap:wrap}")
        html += (".panel{flex:1;min-width:280px;max-width:600px;background:#efefef;border:1px solid #888;padding:8px;box-sizing:border-box}")
        html += (".panel1{flex:1;min-width:280px;max-width:600px;background:#feffc8;border:1px solid #888;padding:8px;box-sizing:border-box}")
        html += ("table{width:100%;border-collapse:collapse}")
        html += ("td{padding:6px;border-bottom:1px solid #bbb;font-size:12px}")
        html += (".label{width:40%;color:#000}")
        html += (".value{background:#fff}")
        html += (".bar-red{background:#ffaaaa}")
        html += (".bar-yellow{background:#fff0a0}")
        html += (".bar-green{background:#aaffaa}")

        ' panel kanan
        html += (".rightpanel{width:60px;height:320px;background:#222;position:relative;border:1px solid #000;flex-shrink:0}")
        ' The script changes only this element's height, driven by d.percent.
        html += (".vfill{position:absolute;bottom:0;width:100%;background:red;height:0%}")
        html += (".percent{position:absolute;top:5px;width:100%;text-align:center;color:#fff;font-weight:bold;font-size:12px}")

        ' footer responsif
        html += (".footer{position:fixed;bottom:0;left:0;width:100%;background:#222;color:#fff;text-align:center;padding:6px;font-size:11px}")

        ' responsive: panel jadi stack vertical di HP
        html += ("@media (max-width:600px){")
        html += (".wrapper{flex-direction:column;align-items:stretch}")
        html += (".rightpanel{width:100%;height:40px;order:-1}")
        html += (".vfill{height:100%!important;width:0%}")  ' tetap percent
        html += (".percent{position:relative;top:10px}")
        html += ("}")
        html += ("</style>")
        html += ("<script>")
        html += ("function set(id,v){document.getElementById(id).innerText=v;}")
        html += ("function load(){")
        html += ("fetch('/jsonapi').then(r=>r.json()).then(d=>{")
        ' Left panel
        html += ("set('computer',d.computer);")
        html += ("set('ip',d.ip);")
        html += ("set('product',d.product);")
        html += ("set('manufacturer',d.manufacturer);")
        html += ("set('unique',d.unique);")
        html += ("set('serial',d.serial);")
        html += ("set('chem',d.chemistry);")
        html += ("set('design',d.designcap);")
        html += ("set('full',d.fullcap);")
        html += ("set('temp',d.temp);")
        html += ("set('tempcrit',d.tempcrit);")

        ' Right panel
        html += ("set('current',d.currentcap);")
        html += ("set('charge',d.chargerate);")
        html += ("set('discharge',d.dischargerate);")
        html += ("set('alert',d.alert);")
        html += ("set('type',d.type);")
        html += ("set('volt',d.volt);")
        html += ("set('power',d.power);")
        html += ("set('percent',d.percent + '%');")
        ' percent arrives as the progress bar value, already capped at 100, so it is used directly
        ' as a CSS height.
        html += ("document.getElementById('vfill').style.height = d.percent + '%';")
        html += ("});}")
        html += ("setInterval(load,1000);")
        html += ("</script>")
        html += ("</head><body onload='load()'>")

        ' LEFT WRAPPER
        html += ("<div class='wrapper'>")
        html += ("<div class='panel'>")
        html += ("<table>")
        html += ("<tr><td class='label'>Computer</td><td class='value' id='computer'></td></tr>")
        html += ("<tr><td class='label'>Server</td><td class='value' id='ip'></td></tr>")
        html += ("</table>")
        html += ("<table>")
        html += ("<tr><td class='label'>Product</td><td class='value' id='product'></td></tr>")
        html += ("<tr><td class='label'>Manufacture</td><td class='value' id='manufacturer'></td></tr>")
        html += ("<tr><td class='label'>UniqueID</td><td class='value' id='unique'></td></tr>")
        html += ("<tr><td class='label'>Serial Number</td><td class='value' id='serial'></td></tr>")
        html += ("<tr><td class='label'>Chemistry</td><td class='value' id='chem'></td></tr>")
        html += ("<tr><td class='label'>Design Capacity</td><td class='value' id='design'></td></tr>")
        html += ("<tr><td class='label'>Full Charge</td><td class='value' id='full'></td></tr>")
        html += ("<tr><td class='label'>Temperature</td><td class='value bar-red' id='temp'></td></tr>")
        html += ("<tr><td class='label'>Critical</td><td class='value bar-red' id='tempcrit'></td></tr>")
        html += ("<tr><td class='label'>Current Capacity</td><td class='value bar-red' id='current'></td></tr>")
        html += ("<tr><td class='label'>Charge Rate</td><td class='value bar-green' id='charge'></td></tr>")
        html += ("<tr><td class='label'>Discharge Rate</td><td class='value bar-yellow' id='discharge'></td></tr>")
        html += ("<tr><td class='label'>Alert Levels</td><td class='value' id='alert'></td></tr>")
        html += ("<tr><td class='label'>Type of Use</td><td class='value' id='type'></td></tr>")
        html += ("<tr><td class='label'>Voltage</td><td class='value bar-yellow' id='volt'></td></tr>")
        html += ("<tr><td class='label'>Power</td><td class='value' id='power'></td></tr>")
        html += ("</table>")
        html += ("</div>")

        ' RIGHT PANEL
        html += ("<div class='rightpanel'>")
        html += ("<div id='vfill' class='vfill'></div>")
        html += ("<div id='percent' class='percent'>0%</div>")
        html += ("</div>")

        ' END WRAPPER
        html += ("</div>")

        ' The year comes from the server clock on each request.
        html += ("<div class='footer'>&copy; " & DateTime.Now.Year & " Example Author. All Rights Reserved.</div>")

        html += ("</body></html>")

        Dim buffer = System.Text.Encoding.UTF8.GetBytes(html)
        context.Response.ContentType = "text/html"
        context.Response.OutputStream.Write(buffer, 0, buffer.Length)
        context.Response.OutputStream.Close()
    End Sub

    ''' <summary>
    ''' Reads the label text on the UI thread through Me.Invoke, which blocks the server thread
    ''' until the lambda has run; the JSON therefore carries formatted display strings, not raw
    ''' numbers.
    ''' </summary>
    Private Sub SendJson(context As HttpListenerContext)
        Dim map As New Dictionary(Of String, String)

        Me.Invoke(New MethodInvoker(Sub()

                      ' Identitas komputer dan server
                      map("computer") = Environment.UserName & " (" & My.Computer.Name & ")"
                      ' Repeats the DNS lookup on every request.
                      map("ip") = GetLocalIPAddress() & ":" & GetPort()


                      ' Info baterai aktif
                      map("product") = lbproduct.Text
                      map("manufacturer") = lbmanufacturer.Text
                      map("serial") = lbserialnumber.Text
                      map("unique") = lbuniqueid.Text

                      ' Biarkan label sesuai Text UI langsung
                      map("chemistry") = lbchemistry.Text
                      map("designcap") = lbdesigncapacity.Text
                      map("fullcap") = lbfullchargecapacity.Text
                      map("currentcap") = lbcurrentcapacity.Text
                      map("chargerate") = lbchargerate.Text
                      map("dischargerate") = lbdischargerate.Text

                      ' Temperature & status
                      map("temp") = lbtemperature.Text
                      map("tempcrit") = lbtempcritical.Text
                      map("percent") = VerticalProgressBar1.Value.ToString()
                      map("volt") = lbvolt.Text
                      map("power") = lbpower.Text
                      map("alert") = lbalert.Text
                      map("type") = lbtypeuse.Text
                      ' One-based, so the first battery is "1".
                      map("active") = (selectedIndex + 1).ToString()
                  End Sub))


        Dim json As String = "{"
        For Each k In map.Keys
            ' Hand-built JSON in which every value is a string; double quotes inside values are
            ' swapped for single quotes so they can't end the string early.
            json &= """" & k & """:""" & map(k).Replace("""", "'") & ""","
        Next
        ' Drops the trailing comma; an empty map would give "{}".
        If json.EndsWith(",") Then json = json.Substring(0, json.Length - 1)
        json &= "}"

        Dim data = System.Text.Encoding.UTF8.GetBytes(json)
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(data, 0, data.Length)
        context.Response.OutputStream.Close()
    End Sub


    Private Function GetLocalIPAddress() As String
        Dim host As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())
        For Each ip As System.Net.IPAddress In host.AddressList
            If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                Return ip.ToString()
            End If
        Next
        Return "127.0.0.1"
    End Function

    ''' <summary>
    ''' Restarts the server on the port now in txtport: stop, pause 300 ms on the UI thread, start a
    ''' new thread, refresh the links, copy the page link to the clipboard and open it in the
    ''' default browser. Apply stays disabled until txtport changes again.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.ActiveControl = Nothing

        StopServer()
        Button5.Enabled = False
        Threading.Thread.Sleep(300) ' beri jeda agar thread lama mati

        ' restart server
        serverRunning = True
        serverThread = New Threading.Thread(AddressOf StartServer)
        serverThread.IsBackground = True
        serverThread.Start()

        Dim ip As String = GetLocalIPAddress()
        Dim port As Integer = GetPort()
        Dim webviewlink As String = "http://" & ip & ":" & port & "/"
        Dim apilink As String = "http://" & ip & ":" & port & "/jsonapi"

        LinkLabel2.Text = webviewlink
        LinkLabel1.Text = apilink

        Clipboard.SetText(webviewlink)
        Diagnostics.Process.Start(webviewlink)

    End Sub


    ''' <summary>
    ''' Copies the port into the frmForward default instance before showing it modally, so that form
    ''' starts from the port this window serves.
    ''' </summary>
    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        frmForward.txtport.Text = txtport.Text
        frmForward.ShowDialog()

    End Sub

    ''' <summary>
    ''' Clicking the main part of the split button opens the same drop-down as its arrow.
    ''' </summary>
    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ToolStripSplitButton1.ShowDropDown()
    End Sub

    Private Sub Label20_MouseEnter(sender As Object, e As EventArgs) Handles Label20.MouseEnter
        Label20.ForeColor = Color.Red
    End Sub

    Private Sub Label20_MouseLeave(sender As Object, e As EventArgs) Handles Label20.MouseLeave
        Label20.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Any edit re-enables Apply; the port is not validated until GetPort runs.
    ''' </summary>
    Private Sub txtport_TextChanged(sender As Object, e As EventArgs) Handles txtport.TextChanged
        Button5.Enabled = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Diagnostics.Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Diagnostics.Process.Start(LinkLabel2.Text)
    End Sub

    ''' <summary>
    ''' Digits and control characters such as Backspace pass; any other key is dropped before it
    ''' reaches the box.
    ''' </summary>
    Private Sub txtport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
  Handles txtport.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

End Class
