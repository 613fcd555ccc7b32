' The web page, /jsonapi, the port setting, the links, the netsh rule and the ngrok
' forward, through the HttpListener that Form1 starts.
<TestFixture>
Public Class ServerTests

    ''' <summary>
    ''' Runs before every test, so each test starts from the battery setup that
    ''' FormHost.MakeBatteries prepares.
    ''' </summary>
    <SetUp>
    Public Sub MakeBatteries()
        FormHost.MakeBatteries()
    End Sub

    <Test>
    Public Sub Page_AnyPathButJsonApiGivesThePageThatPollsJsonApi()
        Using host As New FormHost()
            ' Any path other than /jsonapi should return the HTML page, so the test checks that
            ' the page polls /jsonapi and has a product element for it to fill.
            Dim page As String = FormHost.Fetch(8085, "/anything")
            StringAssert.Contains("fetch('/jsonapi')", page)
            StringAssert.Contains("id='product'", page)
        End Using
    End Sub

    <Test>
    Public Sub JsonApi_GivesTheSelectedBatterysLabelsAndActive()
        Using host As New FormHost()
            ' Waits until the form shows the first battery, so the JSON read next reflects loaded
            ' labels.
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model A" AndAlso host.Form.lbpercent.Text = "90%", "the first battery")
            Dim json As String = FormHost.Fetch(8085, "/jsonapi")
            ' Joining three fields into one string lets a single assertion report all of them.
            ' Percent is expected as 90, without the % sign the label shows, and active is
            ' expected as 1.
            Assert.That(FormHost.JsonValue(json, "product") & "|" & FormHost.JsonValue(json, "percent") & "|" & FormHost.JsonValue(json, "active"),
                        [Is].EqualTo("Model A|90|1"))

            ' Button2 is clicked on the UI thread. The second battery should then report active as
            ' 2.
            host.OnUi(Sub() host.Form.Button2.PerformClick())
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model B", "the second battery")
            json = FormHost.Fetch(8085, "/jsonapi")
            Assert.That(FormHost.JsonValue(json, "product") & "|" & FormHost.JsonValue(json, "active"), [Is].EqualTo("Model B|2"))
        End Using
    End Sub

    <Test>
    Public Sub Apply_TakesDigitsOnlyAndMovesTheServerAndTheLinks()
        Using host As New FormHost()
            ' A letter sent to the port box's OnKeyPress must come back Handled, which rejects it,
            ' while a digit must not.
            Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("9"c)
            host.Raise(host.Form.txtport, "OnKeyPress", letter)
            host.Raise(host.Form.txtport, "OnKeyPress", digit)
            ' Setting Text directly skips key filtering. Button5 should be enabled afterwards.
            host.OnUi(Sub() host.Form.txtport.Text = "8086")
            Assert.That({letter.Handled, digit.Handled, host.OnUi(Function() host.Form.Button5.Enabled)}, [Is].EqualTo({True, False, True}))

            host.OnUi(Sub() host.Form.Button5.PerformClick())
            ' After Button5 is clicked, the server must answer on 8086 and no longer on 8085, so
            ' the old listener has to be stopped.
            host.WaitFor(Function() FormHost.Answers(8086), "the server on 8086")
            Assert.That(FormHost.Answers(8085), [Is].False)
            Dim page As String = host.OnUi(Function() host.Form.LinkLabel2.Text)
            StringAssert.EndsWith(":8086/", page)
            StringAssert.EndsWith(":8086/jsonapi", host.OnUi(Function() host.Form.LinkLabel1.Text))
            ' The page address is expected on the clipboard and in the list from FormHost.Opened.
            Assert.That(host.OnUi(Function() Clipboard.GetText()), [Is].EqualTo(page))
            host.WaitFor(Function() FormHost.Opened().Contains(page), "the browser")
        End Using
    End Sub

    <Test>
    Public Sub Port_EmptyOrOutOfRangeFallsBackTo8080()
        Using host As New FormHost()
            ' Both the empty string and "0" are tried in turn on the same host. Each must produce
            ' links ending in :8080/ and a server answering there.
            For Each port In {"", "0"}
                host.OnUi(Sub()
                              host.Form.txtport.Text = port
                              host.Form.Button5.PerformClick()
                          End Sub)
                StringAssert.EndsWith(":8080/", host.OnUi(Function() host.Form.LinkLabel2.Text))
                host.WaitFor(Function() FormHost.Answers(8080), "the server on 8080")
            Next
        End Using
    End Sub

    <Test>
    Public Sub Links_OpenTheApiAndThePageInTheBrowser()
        Using host As New FormHost()
            ' Each link's text is its URL. Raising OnLinkClicked with its first Link should open
            ' exactly that URL, so Opened is split on line feeds and matched line by line.
            For Each link In {host.Form.LinkLabel1, host.Form.LinkLabel2}
                Dim url As String = host.OnUi(Function() link.Text)
                host.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(host.OnUi(Function() link.Links(0))))
                host.WaitFor(Function() FormHost.Opened().Split({vbLf}, StringSplitOptions.None).Contains(url), "the browser on " & url)
            Next
        End Using
    End Sub

    <Test>
    Public Sub Firewall_TwoStartsOnOnePortLeaveOneRule()
        Dim rules As String = Path.Combine(FormHost.Scratch, "firewall-rules.txt")
        Using host As New FormHost()
            host.WaitFor(Function() File.Exists(rules), "the first rule")
            ' Clicking Button5 without changing the port starts the server on 8085 a second time.
            ' The three-second sleep gives any duplicate rule time to be written before the file
            ' is read, and exactly one line is expected.
            host.OnUi(Sub() host.Form.Button5.PerformClick())
            Thread.Sleep(3000)
            Assert.That(File.ReadAllLines(rules), [Is].EqualTo(
                {"name=uBattery Server Port 8085 dir=in action=allow protocol=TCP localport=8085"}))
        End Using
    End Sub

    ''' <summary>Opens frmForward through Label20, starts the forward and returns its window and address.</summary>
    Public Shared Function Forward(host As FormHost) As Tuple(Of frmForward, Uri)
        ' NgrokModule is pointed at ngrok.exe in the test directory before the dialog opens.
        NgrokModule.ngrokExe = Path.Combine(TestContext.CurrentContext.TestDirectory, "ngrok.exe")
        host.Raise(host.Form.Label20, "OnClick", EventArgs.Empty)
        Dim dialog As frmForward = Nothing
        ' Form1 opens the dialog, so it is found through Application.OpenForms. The lambda assigns
        ' it as a side effect for use below.
        host.WaitFor(Function()
                         dialog = Application.OpenForms.OfType(Of frmForward).FirstOrDefault()
                         Return dialog IsNot Nothing AndAlso dialog.Visible
                     End Function, "frmForward")
        ' The dialog should be prefilled with the server's port.
        Assert.That(host.OnUi(Function() dialog.txtport.Text), [Is].EqualTo("8085"))
        host.OnUi(Sub() dialog.btnStart.PerformClick())
        ' The URL shown in txturl is parsed into a Uri and returned with the dialog.
        Return Tuple.Create(dialog, New Uri(host.OnUi(Function() dialog.txturl.Text)))
    End Function

    ''' <summary>Closes frmForward and lets its modal loop end before Form1 goes on.</summary>
    Public Shared Sub CloseDialog(host As FormHost, dialog As Form)
        host.OnUi(Sub() dialog.Close())
        host.WaitFor(Function() Not dialog.Visible, "the dialog to close")
        Thread.Sleep(500)
    End Sub

    <Test>
    Public Sub Forward_GivesAnAddressWhoseJsonApiAnswersAsTheServers()
        Using host As New FormHost()
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model A", "the first battery")
            Dim forwarded As Tuple(Of frmForward, Uri) = Forward(host)
            ' The stand-in gives this machine's address; the test reaches the same port on loopback.
            Assert.That(FormHost.JsonValue(FormHost.Fetch(forwarded.Item2.Port, "/jsonapi"), "product"), [Is].EqualTo("Model A"))
            ' The dialog is closed before the Using block ends, so disposing the host does not
            ' happen while a modal window is open.
            CloseDialog(host, forwarded.Item1)
        End Using
    End Sub

End Class
