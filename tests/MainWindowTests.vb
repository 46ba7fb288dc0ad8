''' <summary>
''' Drives the main window through Ui and checks what it shows for the port scan, address changes,
''' per-axis state, layout, graduate and calibrate, the command box, the velocity test and the log
''' file. Most tests begin with Ui.Connect, which starts the window once, writes new device options
''' and reconnects on /dev/ttyUSB0 at 0xA4. Ui.Do and Ui.Get wait for the action on the window
''' thread to finish, and a modal box holds that action up. So any click that opens a box goes
''' through Ui.Post, and Ui.Answer then reads and closes the box.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Sub J4_ScanListsEveryPort()
        Ui.Connect()
        ' The scan report comes back in a message box, so the click is posted and Answer returns
        ' the box text.
        Ui.Post(Sub() Main.Button23.PerformClick())
        Dim report As String = Ui.Answer()
        ' Each port has its own line, and only ttyUSB0 reports a controller.
        Assert.Contains("/dev/ttyUSB0 - NM Controller detected", report)
        Assert.Contains("/dev/ttyUSB1 - none", report)
        Assert.Contains("/dev/ttyS0 - none", report)
    End Sub

    <Fact>
    Sub J5_AddressSendsCommandsThere()
        Ui.Connect()
        ' The device now answers only at 0x70, so an info request at the still-selected 0xA4 opens
        ' a no-answer box.
        Ui.Device("address=70")
        Ui.Post(Sub() Main.ButtonInfo.PerformClick())
        Assert.StartsWith("No answer from device at address 0xA4", Ui.Answer())
        Assert.Contains("Controller not detected", Ui.Info())
        ' Choosing 0x70 in the list is enough to fill the info box; no button is pressed.
        Ui.Do(Sub() Main.ComboBoxAddress.SelectedIndex = Main.ComboBoxAddress.FindStringExact("0x70"))
        Assert.Contains("Controller SN:      10203040", Ui.Info())
        ' "0" stands for A4, where no controller answers now
        Ui.Post(Sub() Main.ComboBoxAddress.Text = "0")
        Assert.StartsWith("No answer from device at address 0xA4", Ui.Answer())
        ' Typing "0" raises the box, and the text is afterwards shown in its 0x form.
        Assert.Equal("0xA4", Ui.Get(Function() Main.ComboBoxAddress.Text))
        Assert.Contains("Controller not detected", Ui.Info())
        ' an emptied box keeps the address
        Ui.Do(Sub() Main.ComboBoxAddress.Text = "")
        Ui.Post(Sub() Main.ButtonInfo.PerformClick())
        Assert.StartsWith("No answer from device at address 0xA4", Ui.Answer())
    End Sub

    <Fact>
    Sub J6_AxisReadsItsStatus()
        Ui.Connect("app=1.1", "openloop=1")
        Ui.Click(Main.ButtonCommander)
        ' Axis 1 is enabled and axis 0 is left alone; switching between them must show each axis's
        ' own state.
        Ui.Do(Sub() Main.ComboBoxAxis.SelectedIndex = 1)
        Ui.Click(Main.ButtonEnable)
        Ui.Do(Sub() Main.ComboBoxAxis.SelectedIndex = 0)
        Assert.True(Ui.Get(Function() Main.ButtonDisable.Checked))
        Ui.Do(Sub() Main.ComboBoxAxis.SelectedIndex = 1)
        Assert.True(Ui.Get(Function() Main.ButtonEnable.Checked))
    End Sub

    <Fact>
    Sub J7_LayoutFollowsTheApplicationAndTheMenu()
        Ui.Connect("app=2.4")
        ' With application 2.4 the shutter and test panels show and the graduate panel is hidden.
        Assert.True(Ui.Get(Function() Main.PanelShutter.Visible AndAlso Main.PanelTest.Visible AndAlso Not Main.PanelGraduate.Visible))
        ' Ctrl + right click on the window lists the layouts
        Dim p As Drawing.Point = Ui.Get(Function() Main.PointToScreen(New Drawing.Point(Main.ClientSize.Width - 4, Main.ClientSize.Height - 4)))
        ' xdotool sends the input through the X server, so the window gets real mouse and key
        ' events; the point lies 4 pixels inside the bottom-right corner of the client area.
        Diagnostics.Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " keydown ctrl click 3 keyup ctrl").WaitForExit()
        ' The menu fills after the click returns, so the test polls for its three items before
        ' reading item 1.
        Ui.WaitFor(Function() Main.ContextMenuStrip1.Items.Count = 3)
        Assert.Equal("1.1", Ui.Get(Function() Main.ContextMenuStrip1.Items(1).Text))
        ' The point 10,5 pixels inside item 1's bounds is turned into screen coordinates, so
        ' clicking it picks layout 1.1.
        p = Ui.Get(Function() Main.ContextMenuStrip1.PointToScreen(New Drawing.Point(Main.ContextMenuStrip1.Items(1).Bounds.X + 10, Main.ContextMenuStrip1.Items(1).Bounds.Y + 5)))
        Diagnostics.Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click 1").WaitForExit()
        ' Layout 1.1 shows the control panel in place of the shutter panel.
        Ui.WaitFor(Function() Main.PanelControl.Visible)
        Assert.True(Ui.Get(Function() Main.PanelControl.Visible AndAlso Not Main.PanelShutter.Visible))
    End Sub

    <Fact>
    Sub J8_GraduateAndCalibrateShowTheReply()
        Ui.Connect()
        Ui.Click(Main.ButtonGraduate)
        ' Graduate fills both position and ADC from the reply, and calibrate must leave the
        ' position at 1000.
        Assert.Equal("1000", Ui.Get(Function() Main.TextBoxPosition.Text))
        Assert.Equal("128", Ui.Get(Function() Main.TextBoxAdc.Text))
        Ui.Click(Main.ButtonCalibrate)
        Assert.Equal("1000", Ui.Get(Function() Main.TextBoxPosition.Text))
    End Sub

    <Fact>
    Sub J9_CommandBox()
        Ui.Connect()
        ' The box takes a code and its argument separated by a space; code 11 with -300 puts -300
        ' in the position box.
        Ui.Do(Sub() Main.TextBoxCommand.Text = "11 -300")
        Ui.Click(Main.ButtonCommand)
        Assert.Equal("-300", Ui.Get(Function() Main.TextBoxPosition.Text))
        Ui.Do(Sub() Main.TextBoxCommand.Text = "1 abc")
        ' A non-numeric argument opens an Invalid command box, so the click is posted.
        Ui.Post(Sub() Main.ButtonCommand.PerformClick())
        Assert.Equal("Invalid command", Ui.Answer())
        ' a code the controller refuses
        Ui.Do(Sub() Main.TextBoxCommand.Text = "99")
        Ui.Post(Sub() Main.ButtonCommand.PerformClick())
        Assert.Equal("Command 99 refused by the controller", Ui.Answer())
    End Sub

    ''' <summary>
    ''' Sets the PWM, presses the given test button and returns whatever the velocity box shows
    ''' after the click.
    ''' </summary>
    Private Function VelocityTest(ByVal pwm As Integer, ByVal button As Button) As String
        Ui.Do(Sub() Main.NumericUpDownPwm.Value = pwm)
        Ui.Click(button)
        Return Ui.Get(Function() Main.TextBoxVelocity.Text)
    End Function

    <Fact>
    Sub J10_VelocityTest()
        Ui.Connect()
        ' Under the default application the velocity has two decimals, and zero PWM gives No
        ' motion.
        Assert.Equal("15.00", VelocityTest(50, Main.ButtonTestPlus))
        Assert.Equal("30.00", VelocityTest(100, Main.ButtonTestMinus))
        Assert.Equal("No motion", VelocityTest(0, Main.ButtonTestPlus))
        ' application 2.4 times the shutter's edge
        Ui.Connect("app=2.4")
        ' Under 2.4 the figure has one decimal, and zero PWM reports Motion failed.
        Assert.Equal("200.0", VelocityTest(50, Main.ButtonTestPlus))
        Assert.Equal("100.0", VelocityTest(100, Main.ButtonTestMinus))
        Assert.Equal("Motion failed", VelocityTest(0, Main.ButtonTestPlus))
    End Sub

    <Fact>
    Sub J11_Logging()
        Ui.Connect()
        ' GetTempFileName creates the file, so it is deleted at once and the log starts from a
        ' path that does not exist.
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.Delete(file)
        Ui.Post(Sub() Main.ButtonBrowseLog.PerformClick())
        Ui.Answer(Input:=file)
        Ui.WaitFor(Function() Main.TextBoxLog.Text = file)
        Ui.Click(Main.ButtonLog)
        Ui.Click(Main.ButtonGraduate)
        Ui.Click(Main.ButtonLog)
        Dim lines() As String = IO.File.ReadAllLines(file)
        ' The five lines are the start line, the versions, the column header, one graduate row and
        ' the end line.
        Assert.Equal(5, lines.Length)
        Assert.StartsWith("Logging start: ", lines(0))
        Assert.Equal("Adapter: 1.0.2.0  Controller: 1.3.0.7  SN: 10203040  Application: 1.0", lines(1))
        Assert.StartsWith("    Motor SN  Time", lines(2))
        Assert.Matches("graduate\(36\) +0 +0 +1000 128$", lines(3))
        Assert.StartsWith("Logging end: ", lines(4))
        ' an existing file: No appends, Cancel does not start
        Ui.Post(Sub() Main.ButtonLog.PerformClick())
        ' No on the overwrite question appends, so the second session's four lines bring the file
        ' to nine.
        Ui.Answer(DialogResult.No)
        Ui.Click(Main.ButtonLog)
        Assert.Equal(9, IO.File.ReadAllLines(file).Length)
        Ui.Post(Sub() Main.ButtonLog.PerformClick())
        Ui.Answer(DialogResult.Cancel)
        ' After Cancel the button still reads Start Logging, so logging did not begin.
        Assert.Equal("Start Logging", Ui.Get(Function() Main.ButtonLog.Text))
    End Sub
End Class
