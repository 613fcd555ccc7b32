' The start as the README runs it, the About box and the close.
<TestFixture>
Public Class ProgramTests

    ''' <summary>
    ''' Runs before each test, so every test gets a fresh scratch folder with the two batteries and
    ''' with SYSFS_ROOT, NETSH_RULES_DIR and BROWSER pointing into it.
    ''' </summary>
    <SetUp>
    Public Sub MakeBatteries()
        FormHost.MakeBatteries()
    End Sub

    <Test>
    Public Sub Start_OpensUBattery15AndServesItsReadings()
        Dim exe As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "uBattery.exe")
        ' The mono child inherits the variables that MakeBatteries set in this process, so it
        ' reads the made-up batteries.
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim product As String = ""
                ' Polls up to 150 times at 200 ms, about 30 seconds, until the jsonapi product is
                ' BAT0's model.
                For i = 1 To 150
                    Thread.Sleep(200)
                    ' Answers is checked first because WebClient's DownloadString throws while
                    ' nothing listens on 8085.
                    If FormHost.Answers(8085) Then product = FormHost.JsonValue(FormHost.Fetch(8085, "/jsonapi"), "product")
                    If product = "Model A" Then Exit For
                Next
                Assert.That(product, [Is].EqualTo("Model A"))
                ' xdotool prints the ids of windows whose title matches, so empty output means no
                ' such window.
                Using search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --name ""^uBattery 1.5$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    search.WaitForExit()
                    Assert.That(search.StandardOutput.ReadToEnd().Trim(), [Is].Not.Empty, "the window uBattery 1.5")
                End Using
            Finally
                ' In Finally, the child is ended even when an assertion fails.
                program.Kill()
                program.WaitForExit()
            End Try
        End Using
    End Sub

    <Test>
    Public Sub About_TheHelpDropDownOpensFrmAbout()
        Using host As New FormHost()
            host.OnUi(Sub() host.Form.ToolStripSplitButton1.PerformButtonClick())
            host.WaitFor(Function() host.Form.ToolStripSplitButton1.DropDown.Visible, "the Help drop-down")
            ' BeginInvoke queues the click without waiting, since its handler may not return while
            ' frmAbout is open.
            host.Form.BeginInvoke(New MethodInvoker(AddressOf host.Form.AboutToolStripMenuItem.PerformClick))
            Dim about As frmAbout = Nothing
            host.WaitFor(Function()
                             about = Application.OpenForms.OfType(Of frmAbout).FirstOrDefault()
                             Return about IsNot Nothing AndAlso about.Visible
                         End Function, "frmAbout")
            ' The version has two parts because frmAbout_Load formats it with ToString(2).
            Assert.That(host.OnUi(Function() about.lbproduct.Text & " | " & about.lbversion.Text & " | " & about.lbcopyright.Text),
                        [Is].EqualTo("uBattery | Version 1.5 | © 2026 Example Author. All Rights Reserved."))
            host.OnUi(Sub() about.btnOK.PerformClick())
            host.WaitFor(Function() Not about.Visible, "frmAbout to close")
        End Using
    End Sub

    <Test>
    Public Sub Close_StopsNgrokAndTheServerAndEndsTheProgram()
        Using host As New FormHost()
            Dim forwarded As Tuple(Of frmForward, Uri) = ServerTests.Forward(host)
            Assert.That(FormHost.Answers(forwarded.Item2.Port), [Is].True)
            ServerTests.CloseDialog(host, forwarded.Item1)
            Assert.That(host.Close(), [Is].True, "Form1's message loop ended")
            ' Both probes must fail after the pause: the relay's port, whose ngrok process Form1
            ' stops on close, and the server on 8085.
            Thread.Sleep(500)
            Assert.That({FormHost.Answers(forwarded.Item2.Port), FormHost.Answers(8085)}, [Is].EqualTo({False, False}))
        End Using
    End Sub

End Class
