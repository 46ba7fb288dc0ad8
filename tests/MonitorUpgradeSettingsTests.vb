''' <summary>
''' Checks the variable monitor, the firmware upgrade form and the main window's saved settings,
''' driven through Ui on the window thread. Both forms are the default instances from
''' My.MyProject.Forms, fetched with Ui.Get so that they are created on that thread. Each test
''' instance writes its preset and firmware files into its own temporary directory. Sampling and
''' upgrade connect to the device first, while the preset and settings tests only start the window.
''' </summary>
Public Class MonitorUpgradeSettingsTests

    ''' <summary>
    ''' A hyphen-free GUID keeps the directory apart from other runs; it is created for each
    ''' instance the test runner makes.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "monitor" & Guid.NewGuid().ToString("N"))).FullName

    Private Function Monitor() As Global.NanoCommander.FormVarMonitor
        ' The default instance is fetched on the window thread, so a form created by this access
        ' belongs to that thread.
        Return Ui.Get(Function() Global.NanoCommander.My.MyProject.Forms.FormVarMonitor)
    End Function

    <Fact>
    Sub J22_PresetLoadsIntoTheList()
        Ui.Start()
        Dim m = Monitor()
        Dim file As String = IO.Path.Combine(Dir, "preset.nvf")
        ' The list is expected to skip comment and blank lines and to allow spaces around "=" and
        ' at the start, which leaves two entries.
        IO.File.WriteAllLines(file, {"; a comment", "", "20 = Speed", "  12=Period"})
        Ui.Post(Sub() m.ButtonBrowseVarList.PerformClick())
        Ui.Answer(Input:=file)
        Ui.WaitFor(Function() m.ListView1.Items.Count = 2)
        ' Each item's text is the variable number and its first subitem is the name, in file
        ' order.
        Assert.Equal("20 Speed 12 Period", Ui.Get(Function() String.Join(" ", m.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text))))
        ' the shipped preset again
        Ui.Post(Sub() m.ButtonBrowseVarList.PerformClick())
        ' The var_list.nvf beside the test binaries is expected to give four entries.
        Ui.Answer(Input:=IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "var_list.nvf"))
        Ui.WaitFor(Function() m.ListView1.Items.Count = 4)
    End Sub

    <Fact>
    Sub J23_SamplingShowsAndLogsTheVariables()
        Ui.Connect("app=2.4")
        Dim m = Monitor()
        ' The log is written under the program's start-up folder with the name from the box, so
        ' any old file is removed first.
        Dim log As String = IO.Path.Combine(Application.StartupPath, "VarSamples.log")
        IO.File.Delete(log)
        Ui.Do(Sub()
                  m.cbLogging.Checked = True
                  m.cbRender.Checked = True
                  m.TextBoxLogFilename.Text = "VarSamples.log"
              End Sub)
        Ui.Click(m.bStartSample)
        ' While running, the button reads Stop sampling followed by a period in ms in brackets;
        ' "[[]" matches a literal bracket in Like.
        Ui.WaitFor(Function() m.bStartSample.Text Like "Stop sampling [[]*ms]")
        Ui.WaitFor(Function() m.ListView1.Items(0).SubItems(2).Text = "512")
        ' The third column of each row holds the latest sampled value.
        Assert.Equal("512 400 0 0", Ui.Get(Function() String.Join(" ", m.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))))
        ' the list the worker samples stays while it runs
        Assert.False(Ui.Get(Function() m.ButtonBrowseVarList.Enabled))
        ' Commands sent from the main window during sampling must appear in the log as marker
        ' lines with empty value columns.
        Ui.Click(Main.ButtonShutterClose)
        Ui.Click(Main.ButtonOpenCalibrate)
        Ui.Click(m.bStartSample)
        ' The half-second pause gives the end line time to reach the file before it is read.
        Threading.Thread.Sleep(500)
        Dim lines() As String = IO.File.ReadAllLines(log)
        Assert.StartsWith(">> Logging start: ", lines(0))
        Assert.Equal("//;//;4;10;12;13;", lines(1))
        Assert.Equal("Elapsed ms;Status;ADC;Open period;Period;Shutter time;", lines(2))
        ' A row holds elapsed ms, status and the four values, each followed by a semicolon; the
        ' last row shows status 49 after close and calibrate.
        Assert.Matches("^\d+;0;512;400;0;0;0;$", lines(3))
        Assert.Contains(";;;;;;;>>Close", lines)
        Assert.Contains(";;;;;;;>> Calibrate", lines)
        Assert.Matches("^\d+;49;512;400;0;0;0;$", lines(lines.Length - 2))
        Assert.StartsWith(">> Logging end: ", lines.Last())
        ' a lost link stops sampling
        Ui.Do(Sub() m.cbLogging.Checked = False)
        Ui.Click(m.bStartSample)
        ' Stop and at once Start again: Start comes back when the worker's last pass has ended
        Ui.Do(Sub()
                  ' Both clicks run inside one call on the window thread, so Start is pressed
                  ' before the worker's last pass can end.
                  m.bStartSample.PerformClick()
                  m.bStartSample.PerformClick()
              End Sub)
        ' Start stays disabled until the worker has finished, so the wait is on Enabled.
        Ui.WaitFor(Function() m.bStartSample.Enabled)
        Ui.Click(m.bStartSample)
        Ui.WaitFor(Function() m.bStartSample.Text Like "Stop sampling [[]*ms]")
        ' Moving the device to 0x70 leaves nothing answering at 0xA4, and the running sampler must
        ' end with the error text.
        Ui.Device("address=70")
        Ui.WaitFor(Function() m.bStartSample.Text = "Start sampling [Error!]")
    End Sub

    Private Sub OpenUpgrade(ByVal bin As String)
        ' Opens the upgrade form and answers its file dialog with the given path.
        Ui.Click(Main.btnFwUpgrade)
        Dim f = Ui.Get(Function() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade)
        Ui.Post(Sub() f.btnSelectFile.PerformClick())
        Ui.Answer(Input:=bin)
    End Sub

    <Fact>
    Sub J24_FirmwareUpgrade()
        ' A 2.x controller with application 2.4 makes the upgrade button visible.
        Ui.Connect("version=2.0.1.5", "app=2.4")
        Assert.True(Ui.Get(Function() Main.btnFwUpgrade.Visible))
        Dim bin As String = IO.Path.Combine(Dir, "RS08g2_test.bin")
        ' 130 bytes of a fixed pattern; a name containing RS08g2 is accepted here, while
        ' RS08_test.bin is refused further down.
        IO.File.WriteAllBytes(bin, Enumerable.Range(0, 130).Select(Function(i) CByte(i * 7 And 255)).ToArray())
        OpenUpgrade(bin)
        Dim f = Ui.Get(Function() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade)
        ' The test waits for Start to become enabled once the chosen file has been taken.
        Ui.WaitFor(Function() f.btnStartUpgrade.Enabled)
        Ui.Click(f.btnStartUpgrade)
        Assert.Equal("Successfully completed", Ui.Get(Function() f.lblBoloStatus.Text))
        Assert.Equal("Updated to RS08g2 FW: 2.0.1.5", Ui.Get(Function() f.lblVerionInfo.Text))
        ' the file changes after it was chosen: the device's CRC differs
        Ui.Click(f.btnClose)
        OpenUpgrade(bin)
        f = Ui.Get(Function() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade)
        Ui.WaitFor(Function() f.btnStartUpgrade.Enabled)
        IO.File.WriteAllBytes(bin, Enumerable.Range(0, 130).Select(Function(i) CByte(i)).ToArray())
        Ui.Click(f.btnStartUpgrade)
        Assert.Equal("Failed on Bolo crc response!", Ui.Get(Function() f.lblBoloStatus.Text))
        ' a name that is not the device's
        Ui.Click(f.btnClose)
        Dim other As String = IO.Path.Combine(Dir, "RS08_test.bin")
        IO.File.WriteAllBytes(other, {1, 2, 3})
        OpenUpgrade(other)
        Assert.Equal("File name not match to device!", Ui.Answer())
        ' The message box must be gone before the form is closed on the window thread.
        Ui.WaitFor(Function() Ui.Box() Is Nothing)
        Ui.Do(Sub() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade.Close())
        ' a controller of another major version
        Ui.Connect("version=3.0.0.1", "app=2.4")
        ' Show is posted because the version check opens its box while the form is loading.
        Ui.Post(Sub() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade.Show())
        Assert.Equal("Device is not g2!", Ui.Answer())
        Ui.Do(Sub() Global.NanoCommander.My.MyProject.Forms.frmFWupgrade.Close())
    End Sub

    <Fact>
    Sub J25_SettingsComeBackOnTheNextStart()
        Ui.Start()
        ' The device answers at A6, the address the first window chooses.
        Ui.Device("address=A6")
        ' Builds a new main window rather than the default one and fills every field the test
        ' expects to come back.
        Dim start As Func(Of String, String, String, String, Global.NanoCommander.NanoCommander) =
            Function(address, script, log, section)
                Dim f As New Global.NanoCommander.NanoCommander()
                f.Show()
                f.ComboBoxPort.SelectedIndex = f.ComboBoxPort.FindStringExact("/dev/ttyUSB0")
                f.ComboBoxAddress.SelectedIndex = f.ComboBoxAddress.FindStringExact(address)
                f.ComboBoxAxis.SelectedIndex = 1
                f.TextBoxScript.Text = script
                f.TextBoxLog.Text = log
                f.TextBoxSection.Text = section
                Return f
            End Function
        ' DoAnswering presses OK on any box raised while the window opens or closes; the close
        ' saves the settings.
        Ui.DoAnswering(Sub() start("0xA6", "/tmp/s.txt", "/tmp/l.log", "007").Close())
        ' A second new window, shown and closed on the window thread, reads back what the first
        ' one left.
        Dim shown As String = Ui.Get(Function()
                                         Dim f As New Global.NanoCommander.NanoCommander()
                                         f.Show()
                                         Dim s As String = String.Join(" ", {f.ComboBoxPort.Text, f.ComboBoxAddress.Text, f.ComboBoxAxis.Text, f.TextBoxScript.Text, f.TextBoxLog.Text, f.TextBoxSection.Text})
                                         f.Close()
                                         Return s
                                     End Function)
        Assert.Equal("/dev/ttyUSB0 0xA6 0 /tmp/s.txt /tmp/l.log 007", shown)
        ' the settings a first start has
        Ui.DoAnswering(Sub() start("0xA4", "", "", "001").Close())
    End Sub
End Class
