' Stand-in for Windows' powercfg.exe, which this machine lacks. It serves one command,
' "/batteryreport /output <path>": an HTML report with each battery's full charge capacity, read as
' energy_full from the folders that HostStubs.PowerSupply reads, in the same battery order.
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim output As Integer = Array.IndexOf(args, "/output")
        If Array.IndexOf(args, "/batteryreport") < 0 OrElse output < 0 OrElse output + 1 >= args.Length Then
            Console.Error.WriteLine("usage: powercfg /batteryreport /output <path>")
            Return 1
        End If

        Dim html As New Text.StringBuilder("<html><body><h1>Battery report</h1>")
        For Each bat In HostStubs.PowerSupply.Batteries()
            Dim full As Long = If(HostStubs.PowerSupply.ReadMilli(bat, "energy_full"), 0)
            html.Append("<h2>" & Path.GetFileName(bat) & "</h2><table><tr><td>FULL CHARGE CAPACITY</td><td>" &
                        full.ToString("N0", Globalization.CultureInfo.InvariantCulture) & " mWh</td></tr></table>")
        Next
        html.Append("</body></html>")
        File.WriteAllText(args(output + 1), html.ToString())
        Return 0
    End Function
End Module
