' Event handlers for a form that drives a motor controller over a serial port through Comm,
' ExecuteStandardCommand and ExecuteExtendedCommand. Port and address changes reopen or retarget
' the link and then call ReadInfo. The axis combo box sets the axis byte that the per-axis motor
' commands send. Many text boxes filter keystrokes and act on Enter. The open-loop text box and
' track bar share the ProcessingOpenLoopCommand flag. The logging helpers append fields to
' LogFile, which has to be open before any of them runs.
Imports System.IO.Ports
Imports System.Threading
Imports System.Drawing.Color
Imports System.IO

Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the port list and the Reconnect button. Comm.comname is set before the reopen so
    ''' that ReopenPort uses the newly chosen name. On failure the handler returns before ReadInfo,
    ''' so the stored PortIndex still changes even though no info is read.
    ''' </summary>
    Private Sub ComboBoxPort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPort.SelectedIndexChanged, bReconnect.Click
        ' ReportFailureEnabled takes the value of Initialized, so a selection made before
        ' initialization runs the reopen with failure reporting off.
        ReportFailureEnabled = Initialized
        Comm.comname = ComboBoxPort.Text
        If (Not (PortIndex = ComboBoxPort.SelectedIndex)) Or (sender Is bReconnect) Then   'we only do intense port stuff if port changed (or in reconnect case)
            PortIndex = ComboBoxPort.SelectedIndex
            Try
                Comm.ReopenPort()
            Catch ex As Exception
                ' A port that is still open after the exception gets the adapter message, and a
                ' closed port gets the no-communication message.
                If Comm.IsOpen Then
                    InfoBox.Text = "Adapter not detected"
                Else
                    InfoBox.Text = "No communication"
                End If
                ReportFailure(ex.Message)
                Exit Sub
            End Try
            ReadInfo()
        End If
    End Sub
    Private Sub ButtonInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonInfo.Click
        ReportFailureEnabled = Initialized
        ReadInfo()
    End Sub
    Private Sub ProcessAddress()
        ' Only the low byte counts. For example, "1A4" parses to 0x1A4 and is kept as A4. Text that
        ' is no hex number yet, such as an emptied box, keeps the address.
        Dim Parsed As Integer
        ' The HexNumber style does not accept a "0x" prefix, so the prefix is removed before
        ' parsing.
        If Not Integer.TryParse(ComboBoxAddress.Text.Replace("0x", ""), Globalization.NumberStyles.HexNumber, Nothing, Parsed) Then Exit Sub
        Dim NewAddress As Byte = CByte(Parsed And 255)
        If Not (Comm.addr = NewAddress) Then
            Comm.addr = NewAddress
            ' Zero is not kept as an address. For example, "100" parses to 0x100, its low byte is
            ' 0, and the address becomes A4.
            If (Comm.addr = 0) Then Comm.addr = &HA4
            ' Setting the text raises TextChanged and re-enters this method. The re-parsed value
            ' then equals Comm.addr, so the second pass stops at the comparison. Hex writes
            ' uppercase digits with no leading zero, for example "0x5".
            ComboBoxAddress.Text = "0x" & Hex(Comm.addr)
            ReportFailureEnabled = Initialized
            ReadInfo()
        End If
    End Sub
    Private Sub ComboBoxAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxAddress.KeyPress
        ' Only digits and hex letters reach the box, so "x" cannot be typed and the prefix comes
        ' only from this code or the list. Enter is suppressed too but still applies the address.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (InStr("AaBbCcDdEeFf", e.KeyChar) > 0))
        If (e.KeyChar = ChrW(13)) Then
            ProcessAddress()
        End If
    End Sub
    ''' <summary>
    ''' Every edit is applied at once, so each partial value that parses to a different address
    ''' sends a change and a ReadInfo.
    ''' </summary>
    Private Sub ComboBoxAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAddress.TextChanged
        ProcessAddress()
    End Sub

    Private Sub ComboBoxAddress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAddress.Validating

    End Sub

    Private Sub ComboBoxAxis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAxis.TextChanged
        ' The text is read as decimal and only its low byte is kept. Before Initialized is set,
        ' the handler only stores the axis and does not call UpdateStatus.
        axis = CByte(Convert.ToInt32(ComboBoxAxis.Text, 10) And 255)
        If Initialized Then
            UpdateStatus()
        End If
    End Sub
    ''' <summary>
    ''' Clamps V to ±100 percent, mirrors it into the text box and track bar, and sends V percent of
    ''' the command range as NANO_CMND_SETCMND. For example, V = -40 with a range of 500 sends -200.
    ''' With V = 1 and a range of 150 the product 1.5 goes through CInt's round-half-to-even and
    ''' becomes 2.
    ''' </summary>
    Private Sub ProcessOpenLoopCommand(ByVal V As Integer)
        Dim Range As UInt32
        Dim B() As Byte

        If (V > 100) Then V = 100
        If (V < -100) Then V = -100
        ' The Validating and Scroll handlers check this flag and skip while it is set, so the
        ' control updates below do not call back into this method.
        ProcessingOpenLoopCommand = True
        TextBoxOpenLoopCommand.Text = CStr(V)
        TrackBarOpenLoopCommand.Value = V
        ProcessingOpenLoopCommand = False
        ' ToUInt16 limits the range to 0..65535. Anything under 100 is raised to 100 and written
        ' back to the box.
        Range = Convert.ToUInt16(TextBoxCommandRange.Text)
        If (Range < 100) Then
            Range = 100
            TextBoxCommandRange.Text = CStr(Range)
        End If
        ExecuteStandardCommand(NANO_CMND_SETCMND, axis, CInt(V / 100 * Range), False, B, 0)
    End Sub
    Private Sub TextBoxOpenLoopCommand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxOpenLoopCommand.KeyPress
        ' Digits, signs and control keys such as Backspace and Enter are allowed. Val reads only
        ' the leading number, so "12-3" gives 12 and empty text gives 0.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "+"c) Or (e.KeyChar = "-"c) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            ProcessOpenLoopCommand(CInt(Val(TextBoxOpenLoopCommand.Text)))
        End If
    End Sub

    ''' <summary>
    ''' Validating runs when focus leaves the box, so a typed value is sent even without Enter.
    ''' </summary>
    Private Sub TextBoxOpenLoopCommand_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxOpenLoopCommand.Validating
        If (Not ProcessingOpenLoopCommand) Then
            ProcessOpenLoopCommand(CInt(Val(TextBoxOpenLoopCommand.Text)))
        End If
    End Sub

    Private Sub TrackBarOpenLoopCommand_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarOpenLoopCommand.Scroll
        If (Not ProcessingOpenLoopCommand) Then
            ProcessOpenLoopCommand(TrackBarOpenLoopCommand.Value)
        End If
    End Sub

    Private Sub ButtonOpenLoopCommandZero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenLoopCommandZero.Click
        ProcessOpenLoopCommand(0)
    End Sub

    Private Sub TextBoxCommandRange_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCommandRange.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Both buttons land here, and only ButtonCommander.Checked picks the value: command 21 on axis
    ''' 0 gets 1 when it is checked and 0 otherwise.
    ''' </summary>
    Private Sub ButtonCommander_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCommander.Click, ButtonInputs.Click
        Dim A() As Byte
        If ButtonCommander.Checked Then
            Call ExecuteStandardCommand(21, 0, 1, False, A, 0)
        Else
            Call ExecuteStandardCommand(21, 0, 0, False, A, 0)
        End If
    End Sub

    ''' <summary>
    ''' The value is inverted relative to the check state: a checked ButtonAB1 sends 0, and
    ''' otherwise 1 is sent.
    ''' </summary>
    Private Sub ButtonAB1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAB5.Click, ButtonAB1.Click
        Dim A() As Byte
        If ButtonAB1.Checked Then
            Call ExecuteStandardCommand(22, axis, 0, False, A, 0)
        Else
            Call ExecuteStandardCommand(22, axis, 1, False, A, 0)
        End If
    End Sub

    ''' <summary>
    ''' NANO_CMND_ENABLE_MOTOR gets 1 while ButtonEnable is checked and 0 otherwise, for the current
    ''' axis.
    ''' </summary>
    Private Sub ButtonEnable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEnable.Click, ButtonDisable.Click
        Dim A() As Byte
        If ButtonEnable.Checked Then
            Call ExecuteStandardCommand(NANO_CMND_ENABLE_MOTOR, axis, 1, False, A, 0)
        Else
            Call ExecuteStandardCommand(NANO_CMND_ENABLE_MOTOR, axis, 0, False, A, 0)
        End If
    End Sub
    Private Sub SetFrequency()
        Dim Frequency As UInt32
        Dim B() As Byte
        If Not (IsNumeric(TextBoxFrequency.Text)) Then Exit Sub
        Frequency = Convert.ToUInt16(TextBoxFrequency.Text)
        ' The parsed value is written back, which normalizes text such as "007" to "7".
        TextBoxFrequency.Text = CStr(Frequency)
        Call ExecuteStandardCommand(NANO_CMND_SETFREQ, axis, CInt(Frequency), False, B, 0)
    End Sub
    ''' <summary>
    ''' Code 255 is handled apart from the others. The parameter text is then not rewritten, so
    ''' leading zeros survive the 8-character check. For example, "12345678" is 0x00BC614E and goes
    ''' out as 40 4E 61 BC 00.
    ''' </summary>
    Private Sub IicCommand()
        Dim code As Byte
        Dim param As Integer
        If Not (IsNumeric(TextBoxIicCode.Text)) Then Exit Sub
        code = Convert.ToByte(TextBoxIicCode.Text)
        TextBoxIicCode.Text = CStr(code)
        If (IsNumeric(TextBoxIicParameter.Text)) Then
            param = Convert.ToInt32(TextBoxIicParameter.Text)
        Else
            param = 0
        End If
        ' Any other code is sent as a standard command on axis 0 with the parameter, where a
        ' non-numeric parameter becomes 0.
        If Not (code = 255) Then
            TextBoxIicParameter.Text = CStr(param)
            Dim B() As Byte
            ExecuteStandardCommand(code, 0, param, False, B, 0)
        Else
            If TextBoxIicParameter.Text.Length = 8 Then
                Dim SNReply(16) As Byte
                ' The parameter's four bytes follow the 0x40 command byte, lowest byte first.
                Dim SNCommand() As Byte = {&H40, CByte(param And 255), CByte((param >> 8) And 255), CByte((param >> 16) And 255), CByte((param >> 24) And 255)}
                ExecuteExtendedCommand(SNCommand, 5, SNReply, 10, False)
            Else
                MessageBox.Show("SN must include 8 digits!", "SN Length", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If
    End Sub
    Private Sub ButtonIicCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonIicCommand.Click
        IicCommand()
    End Sub
    Private Sub TextBoxIicCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxIicCode.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            IicCommand()
        End If
    End Sub

    Private Sub TextBoxIicParameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxIicParameter.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "+"c) Or (e.KeyChar = "-"c) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            ' On Enter only the last 8 characters are kept, so "123456789" becomes "23456789"
            ' before the command runs.
            Dim len As Integer = TextBoxIicParameter.Text.Length
            If (len > 8) Then
                TextBoxIicParameter.Text = TextBoxIicParameter.Text.Remove(0, len - 8)
            End If
            IicCommand()
        End If
    End Sub
    ''' <summary>
    ''' Reads a variable by id and shows the value that starts at reply offset 6. When
    ''' ShowRawFrequency is on, ids at or above FloatVariableID are read with 0x45 as a float. Other
    ''' ids are read with 0x42 and then decoded as float100, as real float100 for ids 4 and 13, or
    ''' as Int16.
    ''' </summary>
    Private Sub ButtonReadVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReadVar.Click
        Dim B(1) As Byte
        B(0) = &H42
        If (Not IsNumeric(TextBoxReadVar.Text)) Then Exit Sub
        B(1) = Convert.ToByte(TextBoxReadVar.Text)
        TextBoxReadVar.Text = CStr(B(1))
        Dim Reply(16) As Byte
        If (ShowRawFrequency And (B(1) >= FloatVariableID)) Then
            B(0) = &H45
            ExecuteExtendedCommand(B, 2, Reply, 10, False)
            TextBoxReadValue.Text = CommTofloat(Reply, 6).ToString
        Else
            ExecuteExtendedCommand(B, 2, Reply, 10, False)
            If (ShowRawFrequency And CheckIfVarIsFloat(B(1))) Then
                If ((B(1) = 4) Or (B(1) = 13)) Then
                    TextBoxReadValue.Text = CommToRealfloat100(Reply, 6).ToString
                Else
                    TextBoxReadValue.Text = CommTofloat100(Reply, 6).ToString
                End If

            Else
                TextBoxReadValue.Text = CommToInt16(Reply, 6).ToString
            End If
        End If
    End Sub
    Private Sub TextBoxReadVar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxReadVar.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            ButtonReadVar_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Only the low 16 bits of val are sent, low byte first. For example, 70000 (0x11170) goes out
    ''' as 70 11, which is 4464.
    ''' </summary>
    Private Sub SetVariable(ByVal var As Byte, ByVal val As Integer)
        Dim B() As Byte = {&H43, var, CByte(val And 255), CByte((val >> 8) And 255)}
        Dim reply(16) As Byte
        ExecuteExtendedCommand(B, 4, reply, 10, False)
    End Sub
    Private Sub SetFloatVariable(ByVal var As Byte, ByVal Fval As Single)
        Dim temp() As Byte = BitConverter.GetBytes(Fval)
        ' The four bytes come from BitConverter and so follow the machine's byte order.
        Dim B() As Byte = {&H44, var, temp(0), temp(1), temp(2), temp(3)}
        Dim reply(16) As Byte
        ExecuteExtendedCommand(B, 6, reply, 10, False)
    End Sub
    ''' <summary>
    ''' On Enter, the id from TextBoxReadVar and this box's value are written through SetVariable,
    ''' so the write is always the 16-bit integer form.
    ''' </summary>
    Private Sub TextBoxReadValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxReadValue.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "+"c) Or (e.KeyChar = "-"c) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            If (IsNumeric(TextBoxReadVar.Text) And IsNumeric(TextBoxReadValue.Text)) Then
                Dim var As Byte = Convert.ToByte(TextBoxReadVar.Text)
                TextBoxReadVar.Text = CStr(var)
                Dim val As Integer = Convert.ToInt32(TextBoxReadValue.Text)
                TextBoxReadValue.Text = CStr(val)
                SetVariable(var, val)
            End If
        End If
    End Sub
    Private Sub ButtonSetFrequency_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSetFrequency.Click
        SetFrequency()
    End Sub
    Private Sub TextBoxFrequency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxFrequency.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
        If (e.KeyChar = ChrW(13)) Then
            SetFrequency()
        End If
    End Sub
    Private Sub ButtonBrowseScript_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBrowseScript.Click
        If OpenFileDialogScript.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxScript.Text = OpenFileDialogScript.FileName
        End If
    End Sub

    ''' <summary>
    ''' Button21 shares this handler. When the worker is idle, every line of the script file goes to
    ''' the worker at once. While it runs, the same button requests cancellation.
    ''' </summary>
    Private Sub ButtonScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonScript.Click, Button21.Click
        Dim file() As String
        If (Not BackgroundWorkerScript.IsBusy) Then
            Try
                file = IO.File.ReadAllLines(TextBoxScript.Text)
            Catch
                MessageBox.Show("Cannot open file", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            BackgroundWorkerScript.RunWorkerAsync(file)
            ButtonScript.Text = "Cancel"
            ButtonScript.ForeColor = Red
            TextBoxLoopCount.BackColor = SystemColors.Control
        Else
            ' CancelAsync only flags the request, and the worker has to notice it. The log is
            ' ended with a line break and closed here on the UI thread.
            BackgroundWorkerScript.CancelAsync()
            If Not LogFile Is Nothing Then
                LogFile.WriteLine()
                LogFile.Close()
                LogFile = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' With ScriptWriteAsLine set, each field takes its own line and addComma is ignored. Otherwise
    ''' fields are joined by commas, and addComma = False leaves no comma after a row's last field.
    ''' </summary>
    Private Sub LogFileWrite(ByVal str As String, Optional ByVal addComma As Boolean = True)

        If ScriptWriteAsLine Then
            LogFile.WriteLine(str)
        Else
            If addComma Then
                LogFile.Write(str & ",")
            Else
                LogFile.Write(str)
            End If

        End If
    End Sub

    Private Sub LogIterationNumber(Optional ByVal addComma As Boolean = True)
        Dim iterationNumber As UInteger = 0
        Dim oldSerialNumber As String = ""
        ' Asks until the answer rounds to a nonzero number. Cancel, text that does not parse and
        ' "0.4" all give 0 and ask again, while "2.5" rounds to 2.
        Do While (iterationNumber = 0)
            Dim str As String = InputBox("Iteration number", , "1")
            Dim toConvDbl As Double = iterationNumber
            Double.TryParse(str, toConvDbl)
            iterationNumber = CUInt(toConvDbl)
        Loop

        ' The old serial number is asked for only from iteration 2 on. Otherwise an empty field is
        ' written, so the row always has two fields here.
        If (iterationNumber > 1) Then
            oldSerialNumber = InputBox("Enter old serial number", , "")
        End If

        LogFileWrite(iterationNumber.ToString, True)
        LogFileWrite(oldSerialNumber, addComma)

    End Sub

    Private Sub LogBasicCardInfo(Optional ByVal addComma As Boolean = True)
        Dim reply As Byte()
        Dim serialNumber As UInteger
        Dim firmwareVersion(2) As Byte
        ' Comm.ControllerVersion fills serialNumber and the ControllerVersion array that the
        ' version field below is built from.
        reply = Comm.ControllerVersion(ControllerVersion, serialNumber, firmwareVersion)
        ' The serial number is zero-padded to 8 digits, for example 1234 becomes "00001234".
        Dim toLog As String = serialNumber.ToString("D8")
        LogFileWrite(toLog, True)
        ' In a custom format, "/" and ":" are replaced by the current culture's date and time
        ' separators.
        toLog = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
        LogFileWrite(toLog, True)
        toLog = Format(ControllerVersion(0)) + "." + Format(ControllerVersion(1)) + "." + Format(ControllerVersion(2)) + "." + Format(ControllerVersion(3))
        LogFileWrite(toLog, addComma)
    End Sub


    ''' <summary>
    ''' Writes two fixed "2" fields with no device access.
    ''' </summary>
    Private Sub ForceMeasurementTest(Optional ByVal addComma As Boolean = True)

        LogFileWrite("2", True)
        LogFileWrite("2", addComma)
    End Sub

    Private Sub CurrentMeasurementTest(Optional ByVal addComma As Boolean = True)
        Dim idleCurrent As Double = 0
        Dim activeCurrent As Double = 0
        MessageBox.Show("Connect to scope", "Instructions", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Each round toggles the shutter 15 times with 200 ms in each state, about 6 s, and then
        ' asks for the active current. An entry of 0 or one that does not parse repeats the round.
        Do While (activeCurrent = 0)

            For I As Integer = 1 To 15
                Dim B() As Byte = Nothing
                Call ExecuteStandardCommand(NANO_SET_SHUTTER, axis, 1, False, B, 0)
                System.Threading.Thread.Sleep(200)
                B = Nothing
                Call ExecuteStandardCommand(NANO_SET_SHUTTER, axis, 0, False, B, 0)
                System.Threading.Thread.Sleep(200)

            Next

            Double.TryParse(InputBox("Active current (0 = retry)", "Insert value of", "0.0"), activeCurrent)
        Loop

        MessageBox.Show("Unplug shutter", "Instructions", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The idle current is asked for once, and text that does not parse is logged as 0.
        Double.TryParse(InputBox("Idle current", "Insert value of", "0.0"), idleCurrent)

        ' Invariant culture keeps the decimal point as ".", so a decimal comma cannot split the
        ' comma-separated field.
        LogFileWrite(activeCurrent.ToString(Globalization.CultureInfo.InvariantCulture), True)
        LogFileWrite(idleCurrent.ToString(Globalization.CultureInfo.InvariantCulture), addComma)
    End Sub

    ''' <summary>
    ''' Writes one fixed "2" field.
    ''' </summary>
    Private Sub AngleMeasurementTest(Optional ByVal addComma As Boolean = True)

        LogFileWrite("2", addComma)
    End Sub

    ''' <summary>
    ''' Writes one fixed "2" field, the same as AngleMeasurementTest.
    ''' </summary>
    Private Sub BladeStraightnessTest(Optional ByVal addComma As Boolean = True)
        LogFileWrite("2", addComma)
    End Sub
End Class
