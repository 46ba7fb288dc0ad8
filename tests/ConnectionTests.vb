''' <summary>
''' Tests that drive the main window through the Ui helper's Start, Connect, Post and Do calls and
''' check what it shows after start-up, after connecting, on a silent port and after re-reading the
''' device info.
''' </summary>
Public Class ConnectionTests

    <Fact>
    Sub J1_StartLaysOutTheWindowAndOpensTheMonitor()
        Ui.Start()
        Assert.True(Ui.Get(Function() Main.PanelConnect.Visible AndAlso Main.PanelScript.Visible))
        ' sized by the layout to its panels, not the designer's 829 x 753
        Assert.Equal(Ui.Get(Function() Main.Controls.Cast(Of Control).Where(Function(c) c.Visible).Max(Function(c) c.Bottom) + 10), Ui.Get(Function() Main.ClientSize.Height))
        Dim monitor = Ui.Get(Function() Global.NanoCommander.My.MyProject.Forms.FormVarMonitor)
        Assert.True(Ui.Get(Function() monitor.Visible))
        Assert.Equal(4, Ui.Get(Function() monitor.ListView1.Items.Count))
        Assert.Equal("10", Ui.Get(Function() monitor.ListView1.Items(1).Text))
    End Sub

    <Fact>
    Sub J2_ConnectShowsTheDeviceInfo()
        Ui.Connect("adapter=1.2.3.4", "version=1.5.6.7", "sn=42", "app=1.0")
        ' Removing CR and cutting the text at the line that begins with ADC1 keeps only the four
        ' info lines; the serial number 42 is shown padded to eight digits, 00000042.
        Assert.Equal("Adapter version:    1.2.3.4" & vbLf & "Controller version: 1.5.6.7" & vbLf & "Controller SN:      00000042" & vbLf & "Application:        1.0", Ui.Info().Replace(vbCr, "").Split(New String() {vbLf & "ADC1"}, StringSplitOptions.None)(0))
    End Sub

    <Fact>
    Sub J2_APortWhereNothingAnswers()
        Ui.Connect()
        Ui.Post(Sub() Main.ComboBoxPort.SelectedIndex = Main.ComboBoxPort.FindStringExact("/dev/ttyUSB1"))
        Assert.StartsWith("No answer", Ui.Answer())
        Assert.Equal("Adapter not detected", Ui.Info())
    End Sub

    <Fact>
    Sub J3_InfoReadsAgain()
        Ui.Connect()
        Ui.Device("sn=87654321", "version=3.0.0.1")
        ' The values changed after connecting appear only if this click reads the device again.
        Ui.Do(Sub() Main.ButtonInfo.PerformClick())
        Assert.Contains("Controller SN:      87654321", Ui.Info())
        Assert.Contains("Controller version: 3.0.0.1", Ui.Info())
    End Sub
End Class
