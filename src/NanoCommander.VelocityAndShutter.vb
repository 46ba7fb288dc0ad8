' Runs shutter velocity tests against the motor controller, logs their results and handles a set
' of form controls for logging, layout, raw commands, calibration and shutter moves. The button
' handlers pick one of two test routines by comparing RequiredApplication with "2.4". Each routine
' sends commands through ExecuteStandardCommand and ExecuteExtendedCommand and works out a
' frequency and a velocity from fixed offsets in the reply. It then updates the text boxes when
' called from the UI thread, writes one log line and appends a row to VelTestResults.
' VelocityTestAnalysis scans those rows against the criterion controls, and the logging button
' owns the LogFile writer that the tests write to.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading

Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a period from the first reply and sets the command to Pwm percent of it, so Pwm=50
    ''' with a period of 400 sends 200. It then reads a second period and moves to 180 for positive
    ''' Pwm or 0 otherwise.
    ''' </summary>
    Private Sub VelocityTest(ByVal Pwm As Double, Optional ByVal FromThread As Boolean = False)
        Dim CMD_GetPwm() As Byte = {&H42, &H0, &H1, &HA, &HC}
        Dim CMD_GetPwmResp(16) As Byte

        ' WriteLog is saved here, held False during the test and restored at the end, so the
        ' summary line is written only if logging was on when the test began.
        Dim WriteLogTmp As Boolean = WriteLog
        Dim StartTime, EndTime As DateTime
        Dim period As Int16, PeriodVelOpen, PeriodVelClose, VelocityClose As Double
        WriteLog = False

        StartTime = DateTime.Now

        ExecuteExtendedCommand(CMD_GetPwm, 5, CMD_GetPwmResp, 16, FromThread)
        ' The Int16 at offset &HA of the first reply is the basis for both the command scaling and
        ' the logged frequency.
        PeriodVelOpen = CommToInt16(CMD_GetPwmResp, &HA)
        'Close
        ExecuteStandardCommand(NANO_LIMIT_TIME, 0, 100, FromThread)
        'Loosen the shutter
        ExecuteStandardCommand(NANO_CMND_SETCMND, 0, Pwm / 100 * PeriodVelOpen, FromThread)
        'Monitor velocity
        ExecuteExtendedCommand(CMD_GetPwm, 5, CMD_GetPwmResp, 16, FromThread)
        ' The Int16 at offset &HC of the second reply is the period that the velocity is later
        ' derived from.
        period = CommToInt16(CMD_GetPwmResp, &HC)
        ' MOVETO always passes True as its last argument, whatever the caller gave, and any
        ' exception from it turns the result into "No motion".
        Try
            'Open
            ExecuteStandardCommand(NANO_CMND_MOVETO, 0, IIf(Pwm > 0, 180, 0), True)
        Catch ex As Exception
            period = 0
        End Try
        EndTime = DateTime.Now

        ' Example: a PeriodVelOpen of 400 gives 20000 / 400 = 50.0.
        PeriodVelClose = (20000 / PeriodVelOpen)

        Dim LogText As String
        LogText = FormatTime(StartTime, EndTime)

        ' The column widths here match the header line written by ButtonLog_Click.
        LogText = LogText & "Velocity test".PadRight(54) & Format(PeriodVelClose, "#0.0").PadLeft(10) & Format(Pwm, "").PadLeft(5)
        Dim sVelocityClose As String
        If period > 0 Then
            ' Example: a period of 150 gives 300 / 150 * 10 = 20.0. A period of zero or less
            ' records -1.
            VelocityClose = 300 / period * 10
            sVelocityClose = Format(VelocityClose, "F")
            LogText = LogText & Format(VelocityClose, "#0.0").PadLeft(9)
        Else
            VelocityClose = -1
            sVelocityClose = "No motion"
            LogText = LogText & "  No motion"
        End If

        ' Form controls may only be touched from the UI thread, so a call from a worker thread
        ' skips the display.
        If FromThread = False Then
            TextBoxPosition.Text = CommToInt16(CMD_GetPwmResp, 2).ToString
            TextBoxAdc.Text = CMD_GetPwmResp(4)
            TextBoxVelocity.Text = sVelocityClose
        End If

        If WriteLogTmp And EnableLog Then
            LogFile.WriteLine(LogText)
        End If
        ' Column 0 holds the frequency, column 1 the Pwm and column 2 the velocity. Once 2000 rows
        ' are stored, further results are not recorded.
        If NVelTests < 2000 Then
            VelTestResults(NVelTests, 0) = PeriodVelClose
            VelTestResults(NVelTests, 1) = Pwm
            VelTestResults(NVelTests, 2) = VelocityClose
            NVelTests += 1
        End If

        WriteLog = WriteLogTmp
    End Sub
    ''' <summary>
    ''' Sets the command to Pwm percent of 30000, so Pwm=-50 sends -15000. It waits 50 ms, then
    ''' polls the status until the move is over and reads the period and times from that last reply.
    ''' </summary>
    Private Sub Edge2sVelocityTest(ByVal Pwm As Double, Optional ByVal FromThread As Boolean = False)
        Dim CMD_GetStatus() As Byte = {&H42, &HA, &HC, &HD}
        Dim CMD_GetStatusResp(16) As Byte

        Dim WriteLogTmp As Boolean = WriteLog
        Dim StartTime, EndTime As DateTime
        Dim Period, time, shuttertime As Int16, PeriodVelClose, shutterVelocity As Double, sShutterVelocity As String, sShutterTime As String
        WriteLog = False

        StartTime = DateTime.Now

        'Open
        ExecuteStandardCommand(NANO_CMND_SETCMND, 0, Pwm / 100 * 30000, FromThread)
        Thread.Sleep(50)

        ' In the bit terms used by GenMotorStatusToolTip, the loop repeats while the motor reports
        ' Moving (&H02) and its position is still unknown (&H01 clear). It stops as soon as either
        ' changes.
        Do
            ExecuteExtendedCommand(CMD_GetStatus, 4, CMD_GetStatusResp, 16, FromThread)
        Loop While (CMD_GetStatusResp(2) And 2) <> 0 And (CMD_GetStatusResp(2) And 1) = 0

        EndTime = DateTime.Now

        ' Offsets 6, 8 and &HA of the final status reply hold the period, the blade time and the
        ' shutter time.
        Period = CommToInt16(CMD_GetStatusResp, 6)
        PeriodVelClose = 20000 / Period

        Dim LogText As String
        LogText = FormatTime(StartTime, EndTime)

        time = CommToInt16(CMD_GetStatusResp, &H8)
        shuttertime = CommToInt16(CMD_GetStatusResp, &HA)

        LogText = LogText & "Velocity test".PadRight(41) & Format(shuttertime, "").PadLeft(9) & Format(PeriodVelClose, "#0.0").PadLeft(14) & Format(Pwm, "").PadLeft(5)
        ' Example: time=70 is shown as 7.0. The velocity is 14 / (70 * 0.0001) = 2000.0. A time of
        ' zero or less records -1.
        If time > 0 Then
            'velocity for 1.4mm shutter blade
            shutterVelocity = 14 / (time * 0.0001)
            sShutterVelocity = Format(shutterVelocity, "F")
            sShutterTime = Format(time * 0.1, "F1")
            LogText = LogText & Format(time * 0.1, "#0.0").PadLeft(9) & Format(shutterVelocity, "#0.0").PadLeft(9)
        Else
            shutterVelocity = -1
            sShutterVelocity = "Motion failed"
            sShutterTime = "Motion failed"
            LogText = LogText & "  Motion failed"
        End If

        If FromThread = False Then
            TextBoxPosition.Text = CommToInt16(CMD_GetStatusResp, 2).ToString
            TextBoxAdc.Text = CMD_GetStatusResp(4)
            TextBoxVelocity.Text = sShutterTime
        End If

        If WriteLogTmp And EnableLog Then
            LogFile.WriteLine(LogText)
        End If
        If NVelTests < 2000 Then
            VelTestResults(NVelTests, 0) = PeriodVelClose
            VelTestResults(NVelTests, 1) = Pwm
            VelTestResults(NVelTests, 2) = shutterVelocity
            NVelTests += 1
        End If

        WriteLog = WriteLogTmp
    End Sub
    ''' <summary>
    ''' Walks the stored rows in order and groups consecutive rows with the same frequency, clearing
    ''' the flags whenever the frequency changes. A group passes once it has +Pwm1 and -Pwm1 meeting
    ''' Velocity1, and +Pwm2 and -Pwm2 meeting Velocity2. Example: with criteria 30/20 and 60/35,
    ''' the rows (50,30,25), (50,-30,22), (50,60,40) and (50,-60,41) pass on the fourth row.
    ''' </summary>
    Private Function VelocityTestAnalysis() As Boolean
        Dim last As Double = 0
        Dim passed(4) As Boolean

        For i As Integer = 0 To NVelTests - 1
            If VelTestResults(i, 0) <> last Then
                Array.Clear(passed, 0, 4)
                last = VelTestResults(i, 0)
            End If
            ' Pwm values are matched by exact equality, so a row counts only if its Pwm equals the
            ' criterion exactly.
            If VelTestResults(i, 1) = NumericCriterionPwm1.Value And VelTestResults(i, 2) >= NumericCriterionVelocity1.Value Then
                passed(0) = True
            End If
            If VelTestResults(i, 1) = -NumericCriterionPwm1.Value And VelTestResults(i, 2) >= NumericCriterionVelocity1.Value Then
                passed(1) = True
            End If
            If VelTestResults(i, 1) = NumericCriterionPwm2.Value And VelTestResults(i, 2) >= NumericCriterionVelocity2.Value Then
                passed(2) = True
            End If
            If VelTestResults(i, 1) = -NumericCriterionPwm2.Value And VelTestResults(i, 2) >= NumericCriterionVelocity2.Value Then
                passed(3) = True
            End If

            If passed(0) And passed(1) And passed(2) And passed(3) Then
                If WriteLog And EnableLog Then
                    LogFile.WriteLine("---- Test passed")
                End If
                Return True
            End If
        Next
        If WriteLog And EnableLog Then
            LogFile.WriteLine("---- Test failed")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Resetting NVelTests makes a manual test start a fresh result table.
    ''' </summary>
    Private Sub ButtonTestPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTestPlus.Click
        NVelTests = 0
        If RequiredApplication = "2.4" Then
            Edge2sVelocityTest(NumericUpDownPwm.Value)
        Else
            VelocityTest(NumericUpDownPwm.Value)
        End If
    End Sub

    Private Sub ButtonTestMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTestMinus.Click
        NVelTests = 0
        If RequiredApplication = "2.4" Then
            Edge2sVelocityTest(-NumericUpDownPwm.Value)
        Else
            VelocityTest(-NumericUpDownPwm.Value)
        End If
    End Sub

    Private Sub ButtonBrowseLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseLog.Click
        If OpenFileDialogLog.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxLog.Text = OpenFileDialogLog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Toggles logging. For an existing file, Yes overwrites it, No appends to it and Cancel
    ''' aborts. If the file cannot be opened, WriteLog stays False and nothing else changes.
    ''' </summary>
    Private Sub ButtonLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLog.Click
        If WriteLog = False Then
            Dim appendToLogFile As Boolean = False
            If IO.File.Exists(TextBoxLog.Text) Then
                Dim res As Windows.Forms.DialogResult = MessageBox.Show("File already exists. Overwrite?" & vbNewLine & "(If you answer No, new records will be appended to existing file", "", Windows.Forms.MessageBoxButtons.YesNoCancel)
                If res = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf res = Windows.Forms.DialogResult.No Then
                    appendToLogFile = True
                End If
            End If
            Try
                LogFile = New StreamWriter(TextBoxLog.Text, appendToLogFile)
            Catch ex As Exception
                MessageBox.Show("Cannot open file", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            WriteLog = True
            ButtonLog.Text = "Stop Logging"
            ButtonLog.ForeColor = Color.Red
            LogFile.WriteLine("Logging start: " & System.DateTime.Now.ToString)
            ' ReadInfo runs with WriteLog already True, between the start line and the column
            ' header.
            ReadInfo()
            LogFile.WriteLine("    Motor SN  Time         Duration I2C Command                    Axis Parameter Position ADC Frequency  PWM Time (ms)  Velocity")
        Else
            ' Stopping writes an end line, closes the writer and clears it, so the next start
            ' opens a new StreamWriter.
            LogFile.WriteLine("Logging end: " & System.DateTime.Now.ToString)
            LogFile.Close()
            LogFile = Nothing
            WriteLog = False
            ButtonLog.Text = "Start Logging"
            ButtonLog.ForeColor = Color.Black
        End If
    End Sub

    Private Sub ManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualToolStripMenuItem.Click
        If ManualToolStripMenuItem.Checked Then
            ' Shrinks the client area to end below the criterion panel when the item is checked,
            ' or extends it down to the script panel otherwise.
            Me.SetClientSizeCore(PanelConnect.Right + 10, PanelCriterion.Bottom + 10)
        Else
            Me.SetClientSizeCore(PanelConnect.Right + 10, PanelScript.Bottom + 10)
        End If
    End Sub

    Private Sub ButtonCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCommand.Click
        ' Splits the text on spaces into at most 10 parts. Blank input does nothing, and any part
        ' that is not an integer shows an error.
        Dim c() As String = TextBoxCommand.Text.Split(" ", 10, StringSplitOptions.RemoveEmptyEntries)
        If c.Length = 0 Then
            Exit Sub
        End If
        Dim cmd(10) As Integer

        Try
            For i As Integer = 0 To c.Length - 1
                cmd(i) = CInt(c(i))
            Next
        Catch ex As Exception
            MessageBox.Show("Invalid command")
            Exit Sub
        End Try

        ' Only one or two numbers are sent: the first is the command and the second the parameter,
        ' which defaults to 0, always on axis 0. Longer input is parsed but not sent.
        If c.Length <= 2 Then
            If c.Length = 1 Then
                cmd(1) = 0
            End If
            ExecuteStandardCommand(cmd(0), 0, cmd(1), False)
        End If
    End Sub

    Private Sub ContextMenuStrip1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click
    End Sub

    ''' <summary>
    ''' The menu is rebuilt on each opening and lists LayoutSections only while Ctrl is held.
    ''' Otherwise it opens empty.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ContextMenuStrip1.Items.Clear()
        If (Control.ModifierKeys And Keys.Control) <> 0 Then
            For Each l As String In LayoutSections
                ContextMenuStrip1.Items.Add(l)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The clicked item's text becomes CurrentLayout before LayoutDialog runs.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        CurrentLayout = e.ClickedItem.Text
        LayoutDialog()
    End Sub

    Private Sub ButtonOpenCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenCalibrate.Click
        Dim CMD_CalibrateShutterCmd() As Byte = {&H42, &HA}
        Dim ShutterStats(16) As Byte
        Dim openvelocity As Int16

        FormVarMonitor.LogFileAdd(">> Calibrate", True)
        ' The 800 ms pause comes before the calibration statistics are read.
        ExecuteStandardCommand(NANO_CMND_CALIBRATE, axis, 0, False)
        Thread.Sleep(800)

        ExecuteExtendedCommand(CMD_CalibrateShutterCmd, 2, ShutterStats, 10, False)

        ' Example: a raw value of 400 is shown as 50.0 unless ShowRawFrequency is set, in which
        ' case the raw 400 is shown.
        openvelocity = CommToInt16(ShutterStats, 6)
        If Me.ShowRawFrequency = False Then
            Me.TextBoxOpenFrequency.Text = Format(20000 / openvelocity, "#0.0")
        Else
            Me.TextBoxOpenFrequency.Text = openvelocity.ToString()
        End If

        GenMotorStatusToolTip(ShutterStats(2))
    End Sub

    ''' <summary>
    ''' Decodes the status byte into a tooltip and shows the byte as two hex digits in both status
    ''' boxes. Example: &amp;H13 gives Calibrated, Open and Moving, with the text "13".
    ''' </summary>
    Private Sub GenMotorStatusToolTip(ByVal stat As Byte)
        Dim tooltip As String = ""

        ' With Option Strict Off, any nonzero masked value counts as True.
        If (stat And &H10) Then
            tooltip += "Calibrated" & vbCrLf
        End If

        If (stat And &H1) Then
            If (stat And &H20) Then
                tooltip += "Motor position: Closed" & vbCrLf
            Else
                tooltip += "Motor position: Open" & vbCrLf
            End If
        Else
            tooltip += "Motor position: Unknown" & vbCrLf
        End If

        If (stat And &H2) Then
            tooltip += "Motor status: Moving" & vbCrLf
        Else
            tooltip += "Motor status: Idle" & vbCrLf
        End If

        If (stat And &H4) Then
            tooltip += "Fault: Low Velocity" & vbCrLf
        End If

        If (stat And &H8) Then
            tooltip += "Fault: Timeout" & vbCrLf
        End If

        If (stat And &H40) Then
            tooltip += "Fault: Range" & vbCrLf
        End If

        Me.TextBoxShutterStatus.Text = Format(stat, "X2")
        ToolTip1.SetToolTip(TextBoxShutterStatus, tooltip)
        Me.TextBoxCalibrationStatus.Text = Format(stat, "X2")
        ToolTip1.SetToolTip(TextBoxCalibrationStatus, tooltip)
    End Sub

    Private Sub ButtonShutter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShutterOpen.Click, ButtonShutterClose.Click, ButtonShutterRight.Click, ButtonShutterMiddle.Click, ButtonShutterLeft.Click
        Dim b As Button, param As Integer
        b = sender

        ' Close and Right send 0, Open and Middle send 1, and any other text, such as Left, sends
        ' 2.
        If b.Text = "Close" Or b.Text = "Right" Then
            param = 0
        ElseIf b.Text = "Open" Or b.Text = "Middle" Then
            param = 1
        Else
            param = 2
        End If

        FormVarMonitor.LogFileAdd(">>" & b.Text, True)
        ExecuteStandardCommand(NANO_SET_SHUTTER, axis, param, False)
        Dim ShutterStats(6) As Byte

        ' The status reply is read only when the script worker is idle, 500 ms after the command.
        ' Byte 2 of the reply feeds the tooltip.
        If BackgroundWorkerScript.IsBusy = False Then
            Thread.Sleep(500)
            Comm.AskAndReadReply(ShutterStats, 6)
            GenMotorStatusToolTip(ShutterStats(2))
        End If
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ScanPorts()
    End Sub

    Private Sub TextBoxReadValue_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxReadValue.MouseDoubleClick
        ' Only a double-click with both Shift and Ctrl held toggles the box between read-only and
        ' editable.
        If (Control.ModifierKeys And (Keys.Shift Or Keys.Control)) = (Keys.Shift Or Keys.Control) Then
            TextBoxReadValue.ReadOnly = Not TextBoxReadValue.ReadOnly
        End If
    End Sub

    Private Sub TextBoxReadValue_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxReadValue.MouseClick

    End Sub

    Private Sub btnFwUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFwUpgrade.Click
        frmFWupgrade.Show()
    End Sub

End Class
