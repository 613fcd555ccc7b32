''' <summary>
''' Test helper: a made-up power-supply folder for the WMI and powercfg stand-ins, and a Form1 that
''' runs on a UI thread of its own, as the program's start runs it.
''' </summary>
Public Class FormHost
    Implements IDisposable

    Public Shared Scratch, Supplies As String

    Public Form As Form1
    Private ReadOnly ui As Thread

    ''' <summary>Two batteries, mains online and one thermal zone at 45 °C with a critical trip at 105 °C.</summary>
    Public Shared Sub MakeBatteries()
        Scratch = Path.Combine(Path.GetTempPath(), "uBattery.Tests", Guid.NewGuid().ToString())
        Supplies = Path.Combine(Scratch, "sys", "class", "power_supply")
        Battery("BAT0", "Model A", "Maker A", "SN-A", "Li-ion", "Discharging", 41200000, 45600000)
        Battery("BAT1", "Model B", "Maker B", "SN-B", "Li-poly", "Charging", 20000000, 30000000)
        Write("AC", "type", "Mains")
        Write("AC", "online", "1")
        Dim zone As String = Path.Combine(Scratch, "sys", "class", "thermal", "thermal_zone0")
        Directory.CreateDirectory(zone)
        File.WriteAllText(Path.Combine(zone, "temp"), "45000")
        File.WriteAllText(Path.Combine(zone, "trip_point_0_type"), "critical")
        File.WriteAllText(Path.Combine(zone, "trip_point_0_temp"), "105000")
        Environment.SetEnvironmentVariable("SYSFS_ROOT", Path.Combine(Scratch, "sys"))
        Environment.SetEnvironmentVariable("NETSH_RULES_DIR", Scratch)
        File.WriteAllText(Path.Combine(Scratch, "browser.sh"), "echo ""$1"" >> """ & Path.Combine(Scratch, "opened.txt") & """")
        Environment.SetEnvironmentVariable("BROWSER", "sh " & Path.Combine(Scratch, "browser.sh"))
    End Sub

    Private Shared Sub Battery(name As String, model As String, maker As String, serial As String, technology As String,
                               status As String, energyNow As Long, energyFull As Long)
        Write(name, "type", "Battery")
        Write(name, "model_name", model)
        Write(name, "manufacturer", maker)
        Write(name, "serial_number", serial)
        Write(name, "technology", technology)
        Write(name, "status", status)
        Write(name, "energy_now", energyNow.ToString())
        Write(name, "energy_full", energyFull.ToString())
        Write(name, "energy_full_design", "50000000")
        Write(name, "power_now", "12500000")
        Write(name, "voltage_now", "11100000")
        Write(name, "alarm", "2000000")
        Write(name, "capacity", (energyNow * 100 \ energyFull).ToString())
    End Sub

    Public Shared Sub Write(supply As String, file As String, value As String)
        Directory.CreateDirectory(Path.Combine(Supplies, supply))
        IO.File.WriteAllText(Path.Combine(Supplies, supply, file), value)
    End Sub

    Public Shared Function Opened() As String
        Dim log As String = Path.Combine(Scratch, "opened.txt")
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Public Sub New()
        Dim shown As New ManualResetEvent(False)
        ui = New Thread(Sub()
                            Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
                            Form = New Form1()
                            AddHandler Form.Shown, Sub() shown.Set()
                            Application.Run(Form)
                        End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.That(shown.WaitOne(30000), "Form1 did not open")
        WaitFor(Function() Answers(8085), "the server on 8085")
    End Sub

    Public Function OnUi(Of T)(read As Func(Of T)) As T
        Return CType(Form.Invoke(read), T)
    End Function

    Public Sub OnUi(action As Action)
        Form.Invoke(action)
    End Sub

    ''' <summary>Polls the condition on the UI thread until it holds or the time is up.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 15)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not OnUi(condition)
            If DateTime.Now > deadline Then Assert.Fail("timed out waiting for " & what)
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>
    ''' Queues a protected On... event method on the UI thread, as a click or key press on the control
    ''' would, without waiting: a handler may open a modal dialog.
    ''' </summary>
    Public Sub Raise(target As Object, method As String, args As EventArgs)
        Form.BeginInvoke(New MethodInvoker(
            Sub() target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic,
                                             Nothing, {args.GetType()}, Nothing).Invoke(target, {args})))
    End Sub

    ''' <summary>Closes Form1 as its close box does and waits for its message loop to end.</summary>
    Public Function Close() As Boolean
        If ui.IsAlive Then Form.BeginInvoke(New MethodInvoker(AddressOf Form.Close))
        Return ui.Join(15000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Assert.That(Close(), "Form1's message loop did not end")
    End Sub

    Public Shared Function Fetch(port As Integer, pathAndQuery As String) As String
        Using client As New WebClient()
            Return client.DownloadString("http://localhost:" & port & pathAndQuery)
        End Using
    End Function

    ''' <summary>True when something accepts connections on the port of this machine.</summary>
    Public Shared Function Answers(port As Integer) As Boolean
        Try
            Using client As New Sockets.TcpClient()
                client.Connect("localhost", port)
                Return True
            End Using
        Catch ex As Sockets.SocketException
            Return False
        End Try
    End Function

    Public Shared Function JsonValue(json As String, key As String) As String
        Return Text.RegularExpressions.Regex.Match(json, """" & key & """:""([^""]*)""").Groups(1).Value
    End Function
End Class
