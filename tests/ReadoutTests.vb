' The battery readout, its fallback, the powercfg full charge, the selector and the graph,
' read from Form1's labels over the made-up folder of FormHost; then the rules they rest on.
<TestFixture>
Public Class ReadoutTests

    <SetUp>
    Public Sub MakeBatteries()
        FormHost.MakeBatteries()
    End Sub

    ''' <summary>
    ''' Joins seventeen labels in a fixed order, so one string comparison covers the whole readout;
    ''' callers read it through OnUi.
    ''' </summary>
    Private Shared Function Labels(form As Form1) As String
        Return String.Join(" | ", form.lbproduct.Text, form.lbmanufacturer.Text, form.lbserialnumber.Text, form.lbuniqueid.Text,
                           form.lbchemistry.Text, form.lbdesigncapacity.Text, form.lbfullchargecapacity.Text,
                           form.lbcurrentcapacity.Text, form.lbchargerate.Text, form.lbdischargerate.Text, form.lbpercent.Text,
                           form.lbalert.Text, form.lbtypeuse.Text, form.lbvolt.Text, form.lbpower.Text,
                           form.lbtemperature.Text, form.lbtempcritical.Text)
    End Function

    <Test>
    Public Sub Readout_ShowsTheFirstBatteryWithTheReportsFullChargeAndFollowsEdits()
        Using host As New FormHost()
            host.WaitFor(Function() host.Form.lbfullchargecapacity.Text.StartsWith("45,600"), "the powercfg full charge")
            ' Each µ-value becomes milli through ReadMilli, e.g. 41,200,000 gives 41,200 mWh. The
            ' percent is 41200000*100\45600000 = 90. BAT0 is discharging, so only the discharge
            ' rate shows power_now. A temp of 45000 gives Round(450 + 2731.5) = 3182 tenths of a
            ' kelvin (round to even), shown as 45.1 °C. The unique id is serial, maker and model
            ' run together.
            Assert.That(host.OnUi(Function() Labels(host.Form)), [Is].EqualTo(
                "Model A | Maker A | SN-A | SN-AMaker AModel A | Lithium-Ion | 50,000 mWh  (50.0 Wh) | 45,600 mWh  (45.6 Wh) | " &
                "41,200 mWh / 45,600 mWh | 0 mWh  (0.0 Wh) | 12,500 mWh  (12.5 Wh) | 90% | W:2000 / L:0 | Rechargeable | " &
                "11.1 Volts | A/C POWER | 45.1 °C | 105.1 °C"))
            Assert.That(host.OnUi(Function() host.Form.lbpower.Image), [Is].Not.Null)

            FormHost.Write("BAT0", "energy_now", "30000000")
            FormHost.Write("AC", "online", "0")
            host.WaitFor(Function() host.Form.lbcurrentcapacity.Text = "30,000 mWh / 45,600 mWh", "the edited capacity")
            ' Mains online 0 makes PowerOnline False.
            host.WaitFor(Function() host.Form.lbpower.Text = "Offline" AndAlso host.Form.lbpower.Image Is Nothing, "Offline")
        End Using
    End Sub

    <Test>
    Public Sub Buttons_PickABatteryAndASelectionPastTheCountFallsBackToTheFirst()
        Using host As New FormHost()
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model A", "the first battery")
            ' Two batteries label two buttons; the others show "-", and Button3 is disabled.
            Assert.That(host.OnUi(Function() String.Join(",", host.Form.Button1.Text, host.Form.Button2.Text, host.Form.Button3.Text,
                                                         host.Form.Button4.Text, host.Form.Button2.Enabled, host.Form.Button3.Enabled)),
                        [Is].EqualTo("Battery 1,Battery 2,-,-,True,False"))

            host.OnUi(Sub() host.Form.Button2.PerformClick())
            ' BAT1 is charging, so the charge rate carries power_now. Its percent is
            ' 20000000*100\30000000 = 66 by integer division. Li-poly maps to LIPO.
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model B" AndAlso host.Form.lbfullchargecapacity.Text.StartsWith("30,000"), "the second battery")
            Assert.That(host.OnUi(Function() host.Form.lbchemistry.Text & " | " & host.Form.lbchargerate.Text & " | " & host.Form.lbpercent.Text),
                        [Is].EqualTo("Lithium-Polymer | 12,500 mWh  (12.5 Wh) | 66%"))

            ' With BAT1 gone, the selected second battery lies past the count of one.
            Directory.Delete(Path.Combine(FormHost.Supplies, "BAT1"), True)
            host.WaitFor(Function() host.Form.lbproduct.Text = "Model A" AndAlso Not host.Form.Button2.Enabled AndAlso host.Form.Button2.Text = "-", "the fall back to the first battery")
        End Using
    End Sub

    <Test>
    Public Sub Fallback_WithoutBatteryStatusShowsTheWin32BatteriesAndTheirPercent()
        ' Without energy_now, EnergyBatteries drops both, so BatteryStatus and BatteryStaticData
        ' come back empty and only Win32_Battery lists the batteries.
        File.Delete(Path.Combine(FormHost.Supplies, "BAT0", "energy_now"))
        File.Delete(Path.Combine(FormHost.Supplies, "BAT1", "energy_now"))
        Using host As New FormHost()
            host.WaitFor(Function() host.Form.lbpercent.Text = "90%" AndAlso host.Form.Button2.Text = "Battery 2", "the Win32_Battery entries")
            ' Win32_Battery has no name, voltage or PowerOnline, so these show empty, N/A and
            ' Offline.
            Assert.That(host.OnUi(Function() host.Form.lbproduct.Text & "|" & host.Form.lbpower.Text & "|" & host.Form.lbvolt.Text), [Is].EqualTo("|Offline|N/A"))
        End Using
    End Sub

    <Test>
    Public Sub Graph_DrawsThePercentAndTheBarIsCappedAt100()
        ' The percent follows the capacity file, not energy_now.
        FormHost.Write("BAT0", "capacity", "50")
        Using host As New FormHost()
            host.WaitFor(Function() host.Form.VerticalProgressBar1.Value = 50, "the bar at 50")
            Thread.Sleep(2500)
            ' With the box 91 pixels high, 50% lies at y = 91 - 45 = 46 and the first segment spans x 0 to 3.
            Dim graph As Bitmap = host.OnUi(Function() CType(host.Form.PictureBox1.Image.Clone(), Bitmap))
            ' The pixels are read from a clone taken on the UI thread.
            Assert.That(graph.GetPixel(1, 46).G, [Is].GreaterThan(200), "line at 50%")
            Assert.That(graph.GetPixel(1, 30).G, [Is].LessThan(150), "no line above it")

            FormHost.Write("BAT0", "capacity", "150")
            ' The setter of VerticalProgressBar stores any number, so 100 shows that Form1 caps
            ' the value before setting it, while the label keeps 150%.
            host.WaitFor(Function() host.Form.lbpercent.Text = "150%" AndAlso host.Form.VerticalProgressBar1.Value = 100, "the capped bar")
        End Using
    End Sub

    <Test>
    Public Sub Rules_ChemistryBothByteOrdersParseNumberAndFormatVoltage()
        Dim form As New Form1()
        ' Calls the private methods through reflection on a Form1 that is never shown.
        Dim call_ = Function(name As String, arg As Object) GetType(Form1).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {arg})
        ' These are LION's bytes in machine order, as ChemistryCode builds them.
        Assert.That(form.GetChemistryFullName(BitConverter.ToUInt32(Text.Encoding.ASCII.GetBytes("LION"), 0)), [Is].EqualTo("Lithium-Ion"))
        Assert.That(form.GetChemistryFullName(form.EncodeChemistry("nimh")), [Is].EqualTo("Nickel-Metal Hydride"))
        ' LiFe is unknown, and its code reads back reversed and upper-cased as EFIL.
        Assert.That(form.GetChemistryFullName(form.EncodeChemistry("LiFe")), [Is].EqualTo("Unknown (EFIL)"))
        ' Grouping commas and the unit are dropped, and text without digits gives 0.
        Assert.That(call_("ParseNumber", "45,600 mWh"), [Is].EqualTo(45600L))
        Assert.That(call_("ParseNumber", "n/a"), [Is].EqualTo(0L))
        Assert.That(call_("FormatVoltage", 0), [Is].EqualTo("N/A"))
        ' 12345 mV is shown as 12.345 Volts.
        Assert.That(call_("FormatVoltage", 12345), [Is].EqualTo("12.345 Volts"))
        form.Dispose()
    End Sub

End Class
