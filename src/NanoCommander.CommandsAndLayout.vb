' Drives a serial-connected controller from the form and lays the form out from named sections of
' a layout table. Big-endian reply bytes are decoded into numbers, and standard and extended
' commands are sent through Comm with one shared error policy: a message box on the UI path, a
' rethrow when FromThread is set. ProcessReply turns each reply into control states. ReadLayout
' must fill the layout arrays before ValidateCurrentLayout, GetLayoutItem and LayoutDialog run,
' which is the order NanoCommander_Load uses. ReadInfo identifies the hardware and may switch
' layouts through LayoutByApplication.
Imports System.IO

Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    Public Function CommToInt16(ByRef Reply() As Byte, ByVal Ind As Byte) As Int16
        ' Decodes a signed big-endian 16-bit value: the high byte's top bit weighs -32768. Bytes
        ' FF FE give -32768 + 32512 + 254 = -2.
        Return -((Reply(Ind) And &H80) << 8) + ((Reply(Ind) And &H7F) << 8) + Reply(Ind + 1)
    End Function
    Public Function CommToUInt16(ByRef Reply() As Byte, ByVal Ind As Byte) As UInt16
        ' Both parts of the high byte are added as positive weights, so the result is the plain
        ' unsigned big-endian value. Bytes 80 01 give 32768 + 0 + 1 = 32769.
        Return ((Reply(Ind) And &H80) << 8) + ((Reply(Ind) And &H7F) << 8) + Reply(Ind + 1)
    End Function

    Public Function CommTofloat100(ByRef Reply() As Byte, ByVal Ind As Byte) As Single
        Dim v As UInt16
        Dim f As Single

        ' Unsigned big-endian value scaled down by 100. Bytes 04 D2 give 1234, returned as 12.34.
        v = Reply(Ind) * 256 + Reply(Ind + 1)
        f = v
        f /= 100
        Return f
    End Function

    Public Function CommToRealfloat100(ByRef Reply() As Byte, ByVal Ind As Byte) As Single
        Dim v As Int16
        Dim f As Single

        ' Same signed decoding as CommToInt16 before scaling. Bytes FF 9C give -100, returned as
        ' -1.00.
        v = -((Reply(Ind) And &H80) << 8) + ((Reply(Ind) And &H7F) << 8) + Reply(Ind + 1)
        f = v
        f /= 100
        Return f
    End Function


    Public Function CommTofloat(ByRef Reply() As Byte, ByVal Ind As Byte) As Single
        ' The two bytes inside each 16-bit half are swapped while the order of the halves is kept,
        ' before BitConverter reads the four bytes in the platform's byte order.
        Dim a(3) As Byte
        a(1) = Reply(Ind)
        a(0) = Reply(Ind + 1)
        a(3) = Reply(Ind + 2)
        a(2) = Reply(Ind + 3)
        CommTofloat = BitConverter.ToSingle(a, 0)
    End Function

    Private Function CheckIfVarIsFloat(ByVal param As Integer) As Boolean
        ' Linear search, so the result is True when param appears anywhere in VaribaleInFloat.
        For Each v In VaribaleInFloat
            If v = param Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function FormatTime(ByVal StartTime As DateTime, ByVal EndTime As DateTime) As String
        ' Builds the log line prefix: the section text right-aligned in 12 characters, the start
        ' time, the elapsed seconds from ticks (2,500,000 ticks give 0.250), and the controller
        ' address as two hex digits.
        Return TextBoxSection.Text.Trim().PadLeft(12) & "  " & Format(StartTime, "hh:mm:ss.fff ") & "(" & Format((EndTime - StartTime).Ticks / (10 ^ 7), "0.000") & ")  " & Format(Comm.addr, "X2") & "  "
    End Function

    Private Function FormatCommand(ByVal StartTime As DateTime, ByVal EndTime As DateTime, ByVal command As Byte, ByVal axis As Byte, ByVal parameter As Int32) As String
        Dim v As String
        v = FormatTime(StartTime, EndTime)
        ' The command byte indexes the StandardCommands name table. Codes past its end are logged
        ' as invalid instead of raising an index error.
        If command < StandardCommands.Length Then
            v = v & (StandardCommands(command) & "(" & Format(command, "") & ")").PadRight(27)
        Else
            v = v & ("invalid").PadRight(27)
        End If
        ' Fixed widths (27, 4, 10) keep the log columns aligned, so the reply fields appended by
        ' the caller line up.
        v = v & Format(axis, "").PadLeft(4) & Format(parameter, "").PadLeft(10)
        Return v
    End Function

    Private Sub ExecuteStandardCommand(ByVal command As Byte, Optional ByVal axis As Byte = 0, Optional ByVal parameter As Int32 = 0, Optional ByVal FromThread As Boolean = False, Optional ByRef Reply() As Byte = Nothing, Optional ByVal ReplyCount As Byte = 0)
        Dim StartTime As DateTime = DateTime.Now
        Dim EndTime As DateTime
        Dim ReplyLength As Byte
        Try
            ' The local buffer always holds at least the 6 bytes that ProcessReply and the log
            ' read, even when the caller wants fewer or none.
            ReplyLength = 6
            If ReplyCount > 6 Then ReplyLength = ReplyCount
            Dim ActReply(ReplyLength) As Byte

            Comm.ExecuteStandardCommand(command, axis, parameter, ActReply, ReplyLength, True)

            ' Only the first ReplyCount bytes go back to the caller, so the caller's array must
            ' hold at least that many.
            If Reply IsNot Nothing Then Array.Copy(ActReply, Reply, ReplyCount)

            EndTime = DateTime.Now
            ' The position comes from bytes 2-3 and the ADC value from byte 4.
            Dim ReplyPosition As Int16 = CommToInt16(ActReply, 2)
            Dim ReplyAdc As Byte = ActReply(4)
            ' Calls from a worker thread skip ProcessReply because it writes to form controls.
            If Not FromThread Then
                ProcessReply(ActReply)
            End If
            ' Both flags must be set: WriteLog is turned off temporarily by ReadInfo, and
            ' EnableLog is held separately.
            If WriteLog And EnableLog Then
                LogFile.WriteLine(FormatCommand(StartTime, EndTime, command, axis, parameter) & Format(ReplyPosition, "").PadLeft(9) & Format(ReplyAdc, "").PadLeft(4))
            End If
        Catch ex As Exception
            EndTime = DateTime.Now

            If WriteLog And EnableLog Then
                LogFile.WriteLine(FormatCommand(StartTime, EndTime, command, axis, parameter) & ex.Message)
            End If

            ' On the UI path the error ends here after a message box. A thread caller gets the
            ' exception back and must handle it itself.
            If Not FromThread Then
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Throw (ex)
            End If

        End Try
    End Sub

    'process open loop or closed loop fdb
    Private Sub ProcessReply(ByVal Reply() As Byte)
        ' In open-loop mode, byte 5 is read as a status bit field and bytes 2-3 as the command
        ' input. Otherwise, bytes 2-3 are the position and byte 4 the ADC value.
        If OpenLoopFeedback Then
            'check enabled
            Dim status As Byte = Reply(5)

            If PanelControl.Visible Then
                ' The enable, resolution and command panels are usable only when the status
                ' reports the commander as the control source, not the inputs.
                ButtonCommander.Checked = (status And STATUS_CONTROL_SOURCE) <> 0
                ButtonInputs.Checked = Not ButtonCommander.Checked
                PanelEnable.Enabled = ButtonCommander.Checked
                PanelResolution.Enabled = ButtonCommander.Checked
                PanelCommand.Enabled = ButtonCommander.Checked
            End If
            ' The enable bit tested depends on the current axis through STATUS_ENABLE.
            ButtonEnable.Checked = (status And STATUS_ENABLE(axis)) <> 0
            ButtonDisable.Checked = Not ButtonEnable.Checked

            If PanelResolution.Visible Then
                ButtonAB5.Checked = (status And STATUS_RESOLUTION) <> 0
                ButtonAB1.Checked = Not ButtonAB5.Checked
            End If

            'open loop input
            Dim CommandValue As Integer = Reply(3) + Reply(2) * 256
            ' Reinterprets the unsigned big-endian value as signed. 65535 becomes -1.
            If CommandValue > 32767 Then CommandValue -= 65536
            Dim CommandRange As UInt32
            ' Convert.ToUInt16 throws if the box does not hold a whole number from 0 to 65535. A
            ' range below 100 is raised to 100 and written back to the box.
            CommandRange = Convert.ToUInt16(TextBoxCommandRange.Text)
            If CommandRange < 100 Then
                CommandRange = 100
                TextBoxCommandRange.Text = CommandRange
            End If
            ' Converts the command to a percentage of the range. With raw 15000 and range 30000,
            ' the result is 50. The division is done in floating point before the result is stored
            ' as an Integer.
            CommandValue = (CommandValue / CommandRange) * 100

            ' Clamping keeps the value within the track bar's -100 to 100 span. Values outside it
            ' would make the Value assignment throw.
            If CommandValue > 100 Then CommandValue = 100
            If CommandValue < -100 Then CommandValue = -100

            TrackBarOpenLoopCommand.Value = CommandValue

            TextBoxCommand.Text = CommandValue

        Else
            Dim pos As Int16 = CommToInt16(Reply, 2)
            Dim adc As Byte = Reply(4)

            TextBoxPosition.Text = pos.ToString()
            TextBoxAdc.Text = adc.ToString()
        End If

    End Sub

    Private Sub UpdateStatus()
        Dim Reply(5) As Byte
        Try
            ' Requests a 6-byte status reply without sending a command, then shows it through
            ' ProcessReply.
            Comm.AskAndReadReply(Reply, 6)
            ProcessReply(Reply)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub ExecuteExtendedCommand(ByVal command() As Byte, ByVal Count As Byte, Optional ByRef Reply() As Byte = Nothing, Optional ByVal ReplyCount As Byte = 0, Optional ByVal FromThread As Boolean = False)
        Try
            ' A thin wrapper over Comm that keeps the same error policy as ExecuteStandardCommand.
            ' No log line is written for extended commands.
            Comm.ExecuteExtendedCommand(command, Count, Reply, ReplyCount, True)
        Catch ex As Exception
            If Not FromThread Then
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Throw (ex)
            End If

        End Try

    End Sub

    Private Sub NanoCommander_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' These keys must match the GetSetting calls in NanoCommander_Load.
        SaveSetting("NanoCommander", "Startup", "Layout", CurrentLayout)
        ' Each value is stored as text under the Startup section and read back with the same key
        ' at load.
        SaveSetting("NanoCommander", "Startup", "Port", ComboBoxPort.Text)
        SaveSetting("NanoCommander", "Startup", "Address", ComboBoxAddress.Text)
        SaveSetting("NanoCommander", "Startup", "Axis", ComboBoxAxis.Text)
        SaveSetting("NanoCommander", "Startup", "ScriptOpenDialog", OpenFileDialogScript.FileName)
        SaveSetting("NanoCommander", "Startup", "ScriptFile", TextBoxScript.Text)
        SaveSetting("NanoCommander", "Startup", "LogOpenDialog", OpenFileDialogLog.FileName)
        SaveSetting("NanoCommander", "Startup", "LogFile", TextBoxLog.Text)
        SaveSetting("NanoCommander", "Startup", "LogSection", TextBoxSection.Text)
    End Sub

    Private Function ScanPorts() As Integer
        Dim i As Integer
        ' Holds one report line per port. It is sized from the port list as it stands before the
        ' scan starts.
        Dim ReportStr(ComboBoxPort.Items.Count - 1) As String
        Dim ReturnStr As String
        Dim FirstOk As Integer
        Dim result As Integer

        FirstOk = 0

        Dim Tempinitialized As Boolean
        ' Initialized is cleared while each port is selected in turn and restored afterward, so
        ' code that checks it sees the scan's selection changes as happening before
        ' initialization.
        Tempinitialized = Initialized
        Initialized = False
        For i = 0 To ComboBoxPort.Items.Count - 1
            Me.ComboBoxPort.SelectedIndex = i
            Comm.comname = ComboBoxPort.Text
            ReportStr(i) = ComboBoxPort.Text & " art"
            result = CheckCommunication()
            If (result = 0) Then
                ReportStr(i) = ComboBoxPort.Text & " - NM Controller detected"
                ' Overwritten on every success, so the function returns the index of the last port
                ' that answered, or 0 when none answered.
                FirstOk = i
            Else
                ReportStr(i) = ComboBoxPort.Text & " - none"
            End If
        Next
        ReturnStr = ""
        For i = 0 To ComboBoxPort.Items.Count - 1
            ReturnStr = ReturnStr & ReportStr(i) & vbCrLf
        Next
        MessageBox.Show(ReturnStr, "Ports Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Initialized = Tempinitialized

        Return FirstOk
    End Function

    Private Sub NanoCommander_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FirstOk As Integer

        Me.ContextMenuStrip1.Items.Clear()

        ' The layout table must be loaded before the saved layout name can be checked against it
        ' and the form arranged.
        ReadLayout()

        CurrentLayout = GetSetting("NanoCommander", "Startup", "Layout")
        ValidateCurrentLayout()

        LayoutDialog()
        Dim String1 As String

        FormVarMonitor.Visible = True
        ' Restores the saved port only if that port name still exists on the machine.
        If (My.Computer.Ports.SerialPortNames.Count > 0) Then
            For Each port As String In My.Computer.Ports.SerialPortNames
                Me.ComboBoxPort.Items.Add(port)
            Next
            String1 = GetSetting("NanoCommander", "Startup", "Port")
            Dim FoundInd As Integer
            FoundInd = Me.ComboBoxPort.FindStringExact(String1)
            If (FoundInd >= 0) Then Me.ComboBoxPort.SelectedIndex = FoundInd
        End If

        Dim ScanFlag As Boolean
        ScanFlag = False
        FirstOk = 0
        If ScanFlag Then
            FirstOk = ScanPorts()
        End If
        ' A zero result leaves the restored selection untouched, because 0 also stands for "no
        ' port answered".
        If (FirstOk <> 0) Then Me.ComboBoxPort.SelectedIndex = FirstOk

        ' If nothing is saved, "A4" is used; if the saved text is not in the list, the selection
        ' is left unchanged.
        String1 = GetSetting("NanoCommander", "Startup", "Address", "A4")
        Dim FoundInd1 As Integer
        FoundInd1 = Me.ComboBoxAddress.FindStringExact(String1)
        If (FoundInd1 >= 0) Then Me.ComboBoxAddress.SelectedIndex = FoundInd1

        Me.ComboBoxAxis.SelectedIndex = 0

        Me.OpenFileDialogScript.FileName = GetSetting("NanoCommander", "Startup", "ScriptOpenDialog", "")
        Me.TextBoxScript.Text = GetSetting("NanoCommander", "Startup", "ScriptFile", "")
        Me.OpenFileDialogLog.FileName = GetSetting("NanoCommander", "Startup", "LogOpenDialog", "")
        Me.TextBoxLog.Text = GetSetting("NanoCommander", "Startup", "LogFile")
        Me.TextBoxSection.Text = GetSetting("NanoCommander", "Startup", "LogSection", "001")

        ' Set last, so handlers that check Initialized ignore the selection changes made during
        ' loading.
        Initialized = True

    End Sub

    Private Function CheckCommunication() As Integer
        Dim Status As Integer

        Status = 0
        Try
            ' Result codes: 0 means the port reopened and the adapter answered. 3 or 4 mean the
            ' reopen failed, with the port still open or closed. 1 or 2 mean the adapter did not
            ' answer, with the port open or closed.
            Comm.ReopenPort()
        Catch ex As Exception
            If (Comm.IsOpen) Then
                Status = 3
            Else
                Status = 4
            End If
        End Try
        If (Status = 0) Then

            Try
                ' The adapter is queried only when the reopen succeeded, so the two kinds of
                ' failure get different codes.
                Comm.AdapterVersion(AdapterVersion)
            Catch ex As Exception
                If (Comm.IsOpen) Then
                    Status = 1
                Else
                    Status = 2
                End If
            End Try

        End If
        Return Status
    End Function

    Private Function ReadAdc(Optional ByVal RenderToolTip As Boolean = False) As Single
        Dim cmd(3) As Byte
        ' Holds 17 bytes while 16 are requested, and the value is read from bytes 6-7.
        Dim Reply(16) As Byte

        cmd(0) = &H42
        cmd(1) = &H4
        cmd(2) = &H4
        cmd(3) = &H4
        ExecuteExtendedCommand(cmd, 4, Reply, 16)
        If RenderToolTip Then
            ' Byte 2 of the reply is passed on to build the motor status tooltip.
            GenMotorStatusToolTip(Reply(2))
        End If
        ' Controllers flagged as 8-bit by ReadInfo give a single byte. Others give a signed 16-bit
        ' value, scaled by 100 when ShowRawFrequency is set.
        If ADC8Bit Then
            ReadAdc = Reply(6)
        Else
            If ShowRawFrequency Then
                ReadAdc = CommToRealfloat100(Reply, 6)
            Else
                ReadAdc = CommToInt16(Reply, 6)
            End If
        End If
    End Function

    Private Sub ReadInfo()
        Dim OldEnableLog As Boolean
        OldEnableLog = Me.WriteLog
        Dim LogStr As String

        ' Logging of the individual commands is switched off during the query, so a single summary
        ' line is written instead. Every exit path restores the saved flag.
        Me.WriteLog = False

        Try
            Comm.AdapterVersion(AdapterVersion)
        Catch ex As Exception
            ' The same open/closed test as CheckCommunication tells "no adapter" apart from "no
            ' port".
            If (Comm.IsOpen) Then
                Me.InfoBox.Text = "Adapter not detected"
                If (OldEnableLog And EnableLog) Then LogFile.WriteLine("Adapter not detected")
            Else
                Me.InfoBox.Text = "No communication"
                If (OldEnableLog And EnableLog) Then LogFile.WriteLine("No communication")
            End If
            ReportFailure(ex.Message)
            Me.WriteLog = OldEnableLog
            Exit Sub
        End Try

        Dim VersionStr As String

        VersionStr = Format(AdapterVersion(0), "") & "." & Format(AdapterVersion(1), "") & "." & Format(AdapterVersion(2), "") & "." & Format(AdapterVersion(3), "")
        LogStr = "Adapter: " & VersionStr

        InfoBox.Text = "Adapter version:    " & VersionStr

        Dim Reply() As Byte
        Dim AppVersion() As Byte

        ReDim AppVersion(2)
        Try
            Reply = Comm.ControllerVersion(ControllerVersion, Serial, AppVersion)
        Catch ex As Exception
            InfoBox.Text = InfoBox.Text + vbCrLf & "Controller not detected"
            If (OldEnableLog And EnableLog) Then LogFile.WriteLine(LogStr & "  Controller not detected")
            ReportFailure(ex.Message)
            Me.WriteLog = OldEnableLog
            Exit Sub
        End Try

        VersionStr = Format(ControllerVersion(0), "") & "." & Format(ControllerVersion(1), "") & "." & Format(ControllerVersion(2), "") & "." & Format(ControllerVersion(3), "")
        ADC8Bit = False
        If (VersionStr = "1.1.1.1") Then ADC8Bit = True

        LogStr = LogStr & "  Controller: " & VersionStr
        InfoBox.Text = InfoBox.Text + vbCrLf & "Controller version: " & VersionStr
        ' The serial number is zero-padded to 8 digits.
        VersionStr = Serial.ToString("D8")
        LogStr = LogStr & "  SN: " & VersionStr
        InfoBox.Text = InfoBox.Text + vbCrLf & "Controller SN:      " & VersionStr

        ' Application is a member of this class holding the text "major.minor".
        ' LayoutByApplication uses it as a key.
        Application = Format(AppVersion(0), "") & "." & Format(AppVersion(1), "")
        LogStr = LogStr & "  Application: " & Application
        InfoBox.Text = InfoBox.Text + vbCrLf & "Application:        " & Application

        ' Controller major version 2 switches to raw frequency display and a command range of 100
        ' and shows the firmware upgrade button. Version 3 uses range 100, and all other versions
        ' use 30000.
        If (ControllerVersion(0) = 2) Then
            ShowRawFrequency = True
            TextBoxCommandRange.Text = "100"
            btnFwUpgrade.Visible = True
            btnFwUpgrade.Enabled = True
        Else
            ShowRawFrequency = False
            If (ControllerVersion(0) = 3) Then
                TextBoxCommandRange.Text = "100"
            Else
                TextBoxCommandRange.Text = "30000"
            End If
            btnFwUpgrade.Visible = False
            btnFwUpgrade.Enabled = False
        End If
        ' The reply returned with the controller version uses the same layout as a standard reply:
        ' position in bytes 2-3 and ADC values in bytes 4-5.
        Me.TextBoxPosition.Text = CommToInt16(Reply, 2).ToString
        Me.TextBoxAdc.Text = Reply(4).ToString

        If DisplayAdcs Then Me.InfoBox.Text = Me.InfoBox.Text & vbCrLf & "ADC1: " & Reply(4).ToString & "  ADC2: " & Reply(5).ToString & "  "

        If DisplayPosition Then Me.InfoBox.Text = Me.InfoBox.Text & "Pos: " & Me.TextBoxPosition.Text
        If DisplayAdcsFeedback Then
            Dim v As Single
            v = ReadAdc(True)
            Me.InfoBox.Text = Me.InfoBox.Text & vbCrLf & "ADC1: " & v.ToString
            Dim ind As Integer
            ' Finds the last "ADC1: " in the box, the one just added, and colors 10 characters from
            ' there when the reading is zero.
            ind = Me.InfoBox.Text.LastIndexOf("ADC1: ")
            If (v = 0) Then
                Me.InfoBox.SelectionStart = ind
                ' Ten characters covers "ADC1: 0" and a few more. The caret and color are then
                ' reset to the end of the text, so later appended text is not red.
                Me.InfoBox.SelectionLength = 10
                Me.InfoBox.SelectionColor = Color.Red
                Me.InfoBox.SelectionStart = Me.InfoBox.TextLength
                Me.InfoBox.SelectionColor = Me.InfoBox.ForeColor
            End If
        End If


        If (OldEnableLog And EnableLog) Then LogFile.WriteLine(LogStr)
        Me.WriteLog = OldEnableLog

        ' ProcessReply runs before the layout may change, so it updates the controls of the layout
        ' that was active when the reply arrived.
        ProcessReply(Reply)
        LayoutByApplication()
    End Sub

    Private Function FindControl(ByVal Container As Control, ByVal ControlName As String) As Control 'recursive function to find control by name

        ' Depth-first search that also checks the container itself. It returns the first match in
        ' control order, or Nothing.
        If Container.Name = ControlName Then
            Return Container
        End If

        For Each c As Control In Container.Controls
            Dim Found As Control

            Found = FindControl(c, ControlName)
            If Found IsNot Nothing Then
                Return Found
            End If
        Next

        Return Nothing
    End Function

    Private Sub ReadLayout()
        Dim FileName As String
        ' Fully qualified because this class has its own member named Application.
        FileName = System.Windows.Forms.Application.StartupPath & "\Layout.txt"
        Dim File() As String
        Dim Section As List(Of String)
        Dim SectionInds As List(Of Integer)
        Dim Keys As List(Of String)
        Dim Vals As List(Of String)

        If My.Computer.FileSystem.FileExists(FileName) Then
            File = System.IO.File.ReadAllLines(FileName)
        Else
            Dim rm As New System.Resources.ResourceManager("NanoCommander.Resources", System.Reflection.Assembly.GetExecutingAssembly())
            Dim LayoutStr As String
            LayoutStr = rm.GetString("Layout")
            ' The embedded layout text is split on CR only. The LF left at the start of each line
            ' is removed by the Trim below.
            File = LayoutStr.Split(New Char() {ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
        End If
        Section = New List(Of String)
        SectionInds = New List(Of Integer)
        Keys = New List(Of String)
        Vals = New List(Of String)
        For i As Integer = 0 To File.Length - 1
            Dim s As String
            s = File(i).Trim
            If s.Length = 0 Then Continue For
            If s(0) = ";" Then Continue For
            ' Any malformed line throws a bare exception, which aborts loading the whole table.
            If s.Length < 2 Then Throw New Exception ' bad file
            If s(0) = "[" Then
                If s(s.Length - 1) = "]" Then
                    Section.Add(s.Substring(1, s.Length - 2).ToLower)
                    ' Records where this section's keys begin in Keys. A section ends where the
                    ' next one begins. For example, "[Basic]" followed by "Topology=2,1" gives
                    ' section "basic" with start index 0, key "topology" and value "2,1".
                    SectionInds.Add(Keys.Count)
                Else
                    Throw New Exception
                End If
            Else
                Dim Eq As Integer
                Eq = s.IndexOf("=")
                If Eq < 1 Then Throw New Exception
                ' Keys and section names are stored lowercased for case-insensitive lookup, while
                ' values keep their case.
                Keys.Add(s.Substring(0, Eq).Trim.ToLower)
                Vals.Add(s.Substring(Eq + 1).Trim)
            End If
        Next
        LayoutSections = Section.ToArray
        LayoutSectionInds = SectionInds.ToArray
        LayoutKeys = Keys.ToArray
        LayoutVals = Vals.ToArray
    End Sub

    Sub ValidateCurrentLayout()
        CurrentLayoutNum = Array.IndexOf(LayoutSections, CurrentLayout.ToLower)
        ' An unknown or empty saved name falls back to the first section in the table.
        If CurrentLayoutNum < 0 Then
            CurrentLayoutNum = 0
            CurrentLayout = LayoutSections(CurrentLayoutNum)
        End If
    End Sub

    Public Function GetLayoutItem(ByVal Section As String, ByVal Key As String, Optional ByVal Def As String = "") As String
        Dim SectionInd As Integer

        SectionInd = CurrentLayoutNum
        ' Fast path for the current layout. This exact comparison only matches a lowercase name,
        ' and any other spelling goes through the lowercased search.
        If LayoutSections(SectionInd) <> Section Then
            SectionInd = Array.IndexOf(LayoutSections, Section.ToLower)
            If SectionInd < 0 Then Return Def
        End If
        Dim EndInd As Integer
        If SectionInd < LayoutSections.Length - 1 Then
            EndInd = LayoutSectionInds(SectionInd + 1)
        Else
            EndInd = LayoutKeys.Length
        End If
        Dim ValInd As Integer
        ' Searches only the key range of that section. With section starts 0 and 5 and 9 keys in
        ' total, section 1 covers indices 5 to 8, a count of 4.
        ValInd = Array.IndexOf(LayoutKeys, Key.ToLower, LayoutSectionInds(SectionInd), EndInd - LayoutSectionInds(SectionInd))
        If (ValInd < 0) Then Return Def
        Return LayoutVals(ValInd)
    End Function

    'reads by key from already loaded file
    Public Function GetByKey(ByVal File() As String, ByVal Section As String, ByVal Key As String, Optional ByVal Def As String = "") As String
        For i As Integer = 0 To File.Length - 1
            Dim s As String = File(i)
            If s.Length = 0 Then Continue For
            ' Works on raw lines with no trimming. A header matches without regard to case, and
            ' the search of that section stops at the next line that starts with "[".
            If s(0) = "[" And s(s.Length - 1) = "]" And s.Substring(1, s.Length - 2).ToLower = Section.ToLower Then

                For j As Integer = i + 1 To File.Length - 1
                    s = File(j)
                    If s.Length = 0 Then Continue For
                    If s(0) = "[" Then
                        Return Def
                    End If
                    Dim SplitStr() As String
                    SplitStr = s.Split("="c)
                    If (SplitStr(0).Trim.ToLower = Key.ToLower) Then
                        ' Returns only the text between the first and second "=", so a value that
                        ' itself contains "=" is cut short.
                        Return IIf(SplitStr.Length > 1, SplitStr(1).Trim, "")
                    End If
                Next
            End If
        Next
        Return Def
    End Function

    Private Sub LayoutByApplication()
        Dim NewLayout As String
        ' The Remap settings can send an application string to a different layout name. Without an
        ' entry, the application string itself is used as the layout name.
        NewLayout = GetSetting("NanoCommander", "Remap", Application, Application)
        ' Nothing changes when the current layout already names this application, or has no
        ' Application entry, since the default then equals NewLayout.
        If GetLayoutItem(CurrentLayout, "Application", NewLayout) = NewLayout Then Exit Sub
        CurrentLayout = NewLayout
        ValidateCurrentLayout()
        LayoutDialog()
    End Sub

    Private Sub LayoutDialog()
        Try
            For Each c As Control In Me.Controls
                ' Every top-level control is hidden first. Only panels named in the layout are
                ' shown again.
                c.Visible = False
            Next

            SettingFile = System.Windows.Forms.Application.StartupPath & "\Lay.out"
            RequiredApplication = GetLayoutItem(CurrentLayout, "Application")

            Dim strTopology() As String
            ' Topology(0) is the number of panels stacked in each column (Sx), and Topology(1) is
            ' the number of columns (Sy). The default "1,1" gives a single panel.
            strTopology = GetLayoutItem(CurrentLayout, "Topology", "1,1").Split(New Char() {","c})

            Dim Topology() As Integer
            Topology = Array.ConvertAll(strTopology, New Converter(Of String, Integer)(AddressOf Convert.ToInt32))

            Dim left As Integer
            Dim top As Integer
            Dim right As Integer
            Dim maxtop As Integer

            left = 5 'start left
            maxtop = 0

            For Sy As Integer = 0 To Topology(1) - 1
                Dim PanelsInColumn As New List(Of Control)

                top = 5 'start top
                right = 0

                For Sx As Integer = 0 To Topology(0) - 1
                    Dim p As String
                    p = "Panel_" & Sx.ToString & "_" & Sy.ToString
                    Dim pstr() As String
                    ' Each Panel_Sx_Sy entry is "PanelName" or "PanelName,SubpanelSet,Count". The
                    ' third field triggers the sub-panel pass.
                    pstr = GetLayoutItem(CurrentLayout, p).Split(New Char() {","c})

                    Dim MainPanel As Panel
                    ' The Controls collection is looked up by name and gives Nothing for a missing
                    ' name, which is then turned into the layout error.
                    MainPanel = Me.Controls(pstr(0))
                    If MainPanel Is Nothing Then Throw New Exception
                    MainPanel.Left = left
                    MainPanel.Top = top
                    If pstr.Length > 2 Then 'sub panels
                        For Each c As Control In MainPanel.Controls
                            c.Visible = False
                        Next
                        Dim SPinColumn As List(Of Control)

                        SPinColumn = New List(Of Control)
                        Dim SPtop As Integer
                        Dim SPright As Integer

                        SPtop = 0
                        SPright = 0
                        For Spy As Integer = 0 To Convert.ToInt32(pstr(2)) - 1

                            Dim spstr() As String
                            p = "Subpanel_" & pstr(1) & "_" & Spy.ToString
                            spstr = GetLayoutItem(CurrentLayout, p).Split(New Char() {","c})

                            Dim sp As Control
                            sp = MainPanel.Controls(spstr(0))
                            If sp Is Nothing Then Throw New Exception
                            sp.Dock = DockStyle.Top
                            ' With top docking, bringing each sub-panel to the front docks it
                            ' after those before it, so sub-panels stack downward in the listed
                            ' order.
                            sp.BringToFront()
                            If sp.Width > SPright Then SPright = sp.Width
                            sp.Visible = True
                            SPtop = sp.Bottom - 1
                        Next

                        ' The panel's height is cut to one pixel short of the last sub-panel's
                        ' bottom, and its width is left as it was.
                        MainPanel.ClientSize = New Size(MainPanel.ClientSize.Width, SPtop)
                    End If
                    top = MainPanel.Bottom
                    If MainPanel.Width > right Then right = MainPanel.Width
                    PanelsInColumn.Add(MainPanel)
                Next

                For Each MainPanel As Control In PanelsInColumn
                    ' All panels in a column are widened to the widest one before being shown, and
                    ' the next column starts at that width.
                    MainPanel.Width = right
                    MainPanel.Visible = True
                Next

                If top > maxtop Then maxtop = top
                left += right

            Next

            ' Adds a 10-pixel margin to the right and bottom of the furthest column and lowest
            ' panel.
            Me.SetClientSizeCore(left + 10, maxtop + 10)

            Dim a() As String

            a = GetLayoutItem(CurrentLayout, "SetText", "").Split(New Char() {","c})
            If a.Length >= 2 Then
                ' SetText and Enable hold name/value pairs. Enable values are converted to Boolean
                ' from their text.
                For i As Integer = 0 To a.Length - 1 Step 2
                    FindControl(Me, a(i)).Text = a(i + 1)
                Next
            End If

            a = GetLayoutItem(CurrentLayout, "Enable", "").Split(New Char() {","c})
            If a.Length >= 2 Then
                For i As Integer = 0 To a.Length - 1 Step 2
                    FindControl(Me, a(i)).Enabled = a(i + 1)
                Next
            End If

            ' These flags are converted from text, so "0" gives False and a nonzero number gives
            ' True.
            OpenLoopFeedback = GetLayoutItem(CurrentLayout, "OpenLoopFeedback", "0")
            DisplayAdcs = GetLayoutItem(CurrentLayout, "DisplayAdcs", "0")
            DisplayPosition = GetLayoutItem(CurrentLayout, "DisplayPosition", "0")
            DisplayAdcsFeedback = GetLayoutItem(CurrentLayout, "DisplayAdcsFeedback", "0")

        Catch ex As Exception
            ' Any failure above ends with this one message and leaves the form partly arranged.
            MessageBox.Show("Layout error. Incorrect version of layout file?")
        End Try
    End Sub

    Private Sub ComboBoxPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPort.DropDown
        Dim ActSelect As String
        ActSelect = ComboBoxPort.Text
        Me.ComboBoxPort.Items.Clear()
        For Each port As String In My.Computer.Ports.SerialPortNames
            Me.ComboBoxPort.Items.Add(port)
        Next
        ' Rebuilds the list each time it opens, so ports added or removed since loading are shown.
        ' If the previous port is gone, the index becomes -1 and the selection is cleared.
        Me.ComboBoxPort.SelectedIndex = Me.ComboBoxPort.FindStringExact(ActSelect)
    End Sub
End Class
