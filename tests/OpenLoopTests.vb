''' <summary>
''' Exercises the open-loop controls and the low-level IIC and variable boxes of the main window.
''' OpenLoopBoard connects with application 1.1 and the openloop option, selects axis 0 and turns on
''' commander mode, which is where J12 to J16 start. The shutter, calibration, IIC and variable
''' tests connect with application 2.4 instead. Typed entries go through Ui.Enter, which sets the
''' text and then raises a KeyPress of Enter, so handlers that react to Enter run.
''' </summary>
Public Class OpenLoopTests

    Private Sub OpenLoopBoard()
        Ui.Connect("app=1.1", "openloop=1")
        Ui.Do(Sub() Main.ComboBoxAxis.SelectedIndex = 0)
        Ui.Click(Main.ButtonCommander)
    End Sub

    <Fact>
    Sub J12_CommanderOrInputsFollowTheDevice()
        OpenLoopBoard()
        ' Commander mode leaves the enable panel usable, and Inputs mode disables the command
        ' panel.
        Assert.True(Ui.Get(Function() Main.ButtonCommander.Checked AndAlso Main.PanelEnable.Enabled))
        Ui.Click(Main.ButtonInputs)
        Assert.True(Ui.Get(Function() Main.ButtonInputs.Checked AndAlso Not Main.PanelCommand.Enabled))
    End Sub

    <Fact>
    Sub J13_EnableAndDisable()
        OpenLoopBoard()
        Ui.Click(Main.ButtonEnable)
        Assert.True(Ui.Get(Function() Main.ButtonEnable.Checked))
        ' the device, started afresh, reports the motor disabled
        Ui.Device("app=1.1", "openloop=1")
        Ui.Click(Main.ButtonInfo)
        Assert.True(Ui.Get(Function() Main.ButtonDisable.Checked))
    End Sub

    <Fact>
    Sub J14_Resolution()
        OpenLoopBoard()
        ' The resolution buttons act as a group, so whichever one was pressed last is the one
        ' checked.
        Ui.Click(Main.ButtonAB5)
        Assert.True(Ui.Get(Function() Main.ButtonAB5.Checked))
        Ui.Click(Main.ButtonAB1)
        Assert.True(Ui.Get(Function() Main.ButtonAB1.Checked))
    End Sub

    <Fact>
    Sub J15_SetFrequency()
        OpenLoopBoard()
        Ui.Enter(Main.TextBoxFrequency, "080")
        ' The leading zero of "080" is gone once the entry is taken.
        Assert.Equal("80", Ui.Get(Function() Main.TextBoxFrequency.Text))
        ' calibrating at 80 gives the open period 20000 / 80
        Ui.Do(Sub() Main.TextBoxIicParameter.Text = "0")
        Ui.Enter(Main.TextBoxIicCode, "8")
        ' Entering 10 in the read box reads that variable at once, with no button press.
        Ui.Enter(Main.TextBoxReadVar, "10")
        Assert.Equal("250", Ui.Get(Function() Main.TextBoxReadValue.Text))
    End Sub

    <Fact>
    Sub J16_OpenLoopCommandControlsStayInStep()
        OpenLoopBoard()
        ' Setting Value from code raises no Scroll event, so OnScroll is invoked through
        ' reflection to run the handlers a drag would.
        Ui.Do(Sub()
                  Main.TrackBarOpenLoopCommand.Value = 50
                  GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.TrackBarOpenLoopCommand, New Object() {EventArgs.Empty})
              End Sub)
        ' The slider's value must reach both the open-loop text box and the command box.
        Assert.Equal("50", Ui.Get(Function() Main.TextBoxOpenLoopCommand.Text))
        Assert.Equal("50", Ui.Get(Function() Main.TextBoxCommand.Text))
        ' Entering a value in the text box moves the slider and updates the command box.
        Ui.Enter(Main.TextBoxOpenLoopCommand, "-20")
        Assert.Equal(-20, Ui.Get(Function() Main.TrackBarOpenLoopCommand.Value))
        Assert.Equal("-20", Ui.Get(Function() Main.TextBoxCommand.Text))
        ' Zero resets both the slider and its text box.
        Ui.Click(Main.ButtonOpenLoopCommandZero)
        Assert.Equal(0, Ui.Get(Function() Main.TrackBarOpenLoopCommand.Value))
        Assert.Equal("0", Ui.Get(Function() Main.TextBoxOpenLoopCommand.Text))
    End Sub

    <Fact>
    Sub J17_Shutter()
        Ui.Connect("app=2.4")
        Ui.Click(Main.ButtonShutterClose)
        ' The status box holds the raw code, and the tooltip names the motor position.
        Assert.Equal("21", Ui.Get(Function() Main.TextBoxShutterStatus.Text))
        Assert.Contains("Motor position: Closed", Ui.Get(Function() Main.ToolTip1.GetToolTip(Main.TextBoxShutterStatus)))
        Ui.Click(Main.ButtonShutterLeft)
        Assert.Equal("01", Ui.Get(Function() Main.TextBoxShutterStatus.Text))
        Assert.Contains("Motor position: Open", Ui.Get(Function() Main.ToolTip1.GetToolTip(Main.TextBoxShutterStatus)))
    End Sub

    <Fact>
    Sub J18_OpenCalibrate()
        Ui.Connect("app=2.4")
        Ui.Click(Main.ButtonOpenCalibrate)
        ' 50.0 fits the relation from J15 with the g2 period below: 20000 / 400 = 50.
        Assert.Equal("50.0", Ui.Get(Function() Main.TextBoxOpenFrequency.Text))
        Assert.Contains("Calibrated", Ui.Get(Function() Main.ToolTip1.GetToolTip(Main.TextBoxCalibrationStatus)))
        ' a g2 controller shows the raw period
        Ui.Connect("app=2.4", "version=2.0.0.1")
        Ui.Click(Main.ButtonOpenCalibrate)
        Assert.Equal("400", Ui.Get(Function() Main.TextBoxOpenFrequency.Text))
    End Sub

    <Fact>
    Sub J19_IicCommandSetsTheSerialNumber()
        Ui.Connect("app=2.4")
        ' Code 255 with an eight-digit parameter writes the serial number, which Info then shows.
        Ui.Do(Sub() Main.TextBoxIicParameter.Text = "12345678")
        Ui.Enter(Main.TextBoxIicCode, "255")
        Ui.Click(Main.ButtonInfo)
        Assert.Contains("Controller SN:      12345678", Ui.Info())
        Ui.Do(Sub() Main.TextBoxIicParameter.Text = "1234567")
        ' Seven digits are refused with a box and the serial number stays as it was.
        Ui.Post(Sub() Main.ButtonIicCommand.PerformClick())
        Assert.Equal("SN must include 8 digits!", Ui.Answer())
        Ui.Click(Main.ButtonInfo)
        Assert.Contains("Controller SN:      12345678", Ui.Info())
    End Sub

    <Fact>
    Sub J20_WriteAndReadVariables()
        Ui.Connect("app=2.4")
        Ui.Do(Sub() Main.TextBoxReadVar.Text = "20")
        ' Entering writes -1234 to variable 20; the box is then cleared so only the read can
        ' refill it.
        Ui.Enter(Main.TextBoxReadValue, "-1234")
        Ui.Do(Sub() Main.TextBoxReadValue.Text = "")
        Ui.Click(Main.ButtonReadVar)
        Assert.Equal("-1234", Ui.Get(Function() Main.TextBoxReadValue.Text))
        ' Ctrl + Shift + double click lets the value box be typed in
        Dim p As Drawing.Point = Ui.Get(Function() Main.TextBoxReadValue.PointToScreen(New Drawing.Point(5, 5)))
        ' "--repeat 2" on button 1 gives the double click while Ctrl and Shift are held down.
        Diagnostics.Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " keydown ctrl keydown shift click --repeat 2 1 keyup shift keyup ctrl").WaitForExit()
        Ui.WaitFor(Function() Not Main.TextBoxReadValue.ReadOnly)
        ' a g2 controller reads float variables in hundredths
        Ui.Connect("app=2.4", "version=2.0.0.1")
        Ui.Do(Sub() Main.TextBoxReadVar.Text = "13")
        Ui.Enter(Main.TextBoxReadValue, "-150")
        Ui.Click(Main.ButtonReadVar)
        ' Variable 13 written as -150 reads back as -1.5.
        Assert.Equal("-1.5", Ui.Get(Function() Main.TextBoxReadValue.Text))
        Ui.Do(Sub() Main.TextBoxReadVar.Text = "14")
        Ui.Enter(Main.TextBoxReadValue, "-150")
        Ui.Click(Main.ButtonReadVar)
        ' Variable 14 given the same -150 reads back as 653.86, so the two variables are not
        ' converted alike.
        Assert.Equal("653.86", Ui.Get(Function() Main.TextBoxReadValue.Text))
    End Sub
End Class
