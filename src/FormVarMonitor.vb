Imports System.ComponentModel

Public Class FormVarMonitor

    ' Local variables
    Private LogFile As System.IO.StreamWriter
    Private LoggerStarted As Stopwatch
    Private LocalWatch As Stopwatch
    Private LocalWatchCounter As Integer

    Private GUIUpdateInterval As Integer
    Public BackgroundDelegate As ExecuteCommand
    Public BackgroundDelegateSetListItemValue As SetListItemValue
    Public Comm As Communication
    Private RS08g2 As Boolean

    Public VaribaleInFloat As Integer()

    ' Load Variable List with value and descriptions
    Private Sub LoadVarTable(ByVal filename As String)

        Dim sL() As String

        'Check if filename exists
        If My.Computer.FileSystem.FileExists(filename) Then
            sL = System.IO.File.ReadAllLines(filename)
        Else
            ' A name not found as given is retried relative to the startup folder.
            filename = Application.StartupPath() & "\" & filename
            If My.Computer.FileSystem.FileExists(filename) Then
                sL = System.IO.File.ReadAllLines(filename)
            Else
                Exit Sub
            End If

        End If

        ' The list is cleared only after the file is found, so a missing file keeps the current
        ' table.
        ListView1.Items.Clear()
        For i As Integer = 0 To sL.Length - 1
            Dim s As String
            s = sL(i).Trim()
            'Exclude blank lines and starting with ';' character
            If s.Length = 0 Then Continue For
            If s(0) = ";" Then Continue For

            Dim VarNum As Integer
            Dim VarValue As String
            Dim idx As Integer
            idx = s.IndexOf("=")
            ' A line without "=", or with nothing before it, aborts loading. Rows read before it
            ' remain in the list.
            If idx < 1 Then Throw New Exception
            VarNum = Convert.ToInt32(s.Substring(0, idx).Trim())
            VarValue = s.Substring(idx + 1).Trim()

            ' Column 2 keeps this placeholder until the first sample fills it.
            Dim lvit As New ListViewItem(New String() {VarNum.ToString(), VarValue, "[unkown]"})
            ListView1.Items.Add(lvit)
        Next

    End Sub

    Private Sub ButtonBrowseVarList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseVarList.Click
        If OpenFileDialogVarList.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxVarListFile.Text = OpenFileDialogVarList.FileName
            LoadVarTable(TextBoxVarListFile.Text)
        End If
    End Sub

    Private Sub bSelectLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSelectLogFile.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxLogFilename.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub FormVarMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadVarTable(TextBoxVarListFile.Text)
        ' Places this window 15 px to the right of the main window, top-aligned.
        Me.Left = NanoCommander.Width() + NanoCommander.Left() + 15
        Me.Top = NanoCommander.Top()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        GUIUpdateInterval = NumericUpDown1.Value
    End Sub

    Private Sub LogFileOpen()

        ' Any previous log is closed first. With Log unchecked, no file stays open.
        If Not (LogFile Is Nothing) Then LogFileClose()

        If Not cbLogging.Checked Then Exit Sub

        'Append data to existing file, or overwrite it?
        Dim append As Boolean = False

        ' A bare file name resolves to the startup folder. The box is updated so the user sees the
        ' full path.
        If Not TextBoxLogFilename.Text.Contains("\") Then TextBoxLogFilename.Text = Application.StartupPath() & "\" & TextBoxLogFilename.Text
        If IO.File.Exists(TextBoxLogFilename.Text) Then
            Dim res As DialogResult
            res = MessageBox.Show("File already exists. Overwrite?" & vbCrLf & "(If you answer No, new records will be appended to existing file", "", MessageBoxButtons.YesNoCancel)
            ' Cancel leaves LogFile as Nothing, so sampling runs without a log.
            If (res = Windows.Forms.DialogResult.Cancel) Then Exit Sub
            If (res = Windows.Forms.DialogResult.No) Then append = True
        End If

        Try
            LogFile = New System.IO.StreamWriter(TextBoxLogFilename.Text, append)
        Catch ex As Exception
            MessageBox.Show("Cannot open file", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim s1 As String
        Dim s2 As String
        ' The leading "//;//;" keeps the number row aligned with the "Elapsed ms;Status;" columns
        ' of the name row.
        s1 = "//;//;"   ' special line for variable number
        s2 = "Elapsed ms;Status;"   ' special line for variable name

        For i As Integer = 0 To ListView1.Items.Count - 1
            s1 &= ListView1.Items(i).SubItems(0).Text & ";"
            s2 &= ListView1.Items(i).SubItems(1).Text & ";"
        Next

        LogFile.WriteLine(">> Logging start: " & DateTime.Now.ToString())
        LogFile.WriteLine(s1)
        LogFile.WriteLine(s2)

    End Sub

    Public Sub LogFileAdd(ByVal s As String, Optional ByVal IsComment As Boolean = False)
        If LogFile Is Nothing Then Exit Sub
        If IsComment Then
            'Add comment symbol to make it commented line
            For i As Integer = 1 To ListView1.Items.Count + 3
                ' The comment gets Items.Count + 3 semicolons, so 4 variables give 7. This places
                ' the text past the elapsed, status and variable columns.
                s = ";" & s
            Next
        End If
        ' The sampling worker and the main window's clicks write here at once.
        SyncLock Me
            If LogFile IsNot Nothing Then LogFile.WriteLine(s)
        End SyncLock
    End Sub

    Private Sub LogFileClose()
        If LogFile Is Nothing Then Exit Sub
        SyncLock Me
            LogFile.WriteLine(">> Logging end: " & DateTime.Now.ToString())
            LogFile.Close()
            LogFile = Nothing
        End SyncLock
    End Sub

    'Execute command using communication protocol
    Private Sub ExecuteCommandMethod(ByVal command As Byte(), ByRef data As Byte())

        Try
            NanoCommander.Comm.ExecuteExtendedCommand(command, 6, data, 16, False)
        Catch ex As Exception

        End Try

    End Sub
    ' Proxy function for List item set method
    Private Sub BackgroundDelegateSetListItemValueMethod(ByVal idx As Integer, ByVal value As String)
        ListView1.Items(idx).SubItems(2).Text = value
    End Sub

    'When pressing Start/Stop Sample button
    Private Sub bStartSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStartSample.Click

        ' The button text doubles as the running state. Contains is used because the text gains
        ' suffixes such as "[25ms]" or "[Error!]".
        If bStartSample.Text.Contains("Start sampling") Then

            bStartSample.Text = "Stop sampling"
            'Init counter for average response time
            LocalWatchCounter = 0

            LogFileOpen()   ' Open log file if necessary
            LoggerStarted = Stopwatch.StartNew()   ' re-counting from zero
            LocalWatch = Stopwatch.StartNew()

            'Collect the numbers of the variables
            Dim names As String() = New String(0 To ListView1.Items.Count - 1) {}
            For i As Integer = 0 To names.Length - 1
                names(i) = ListView1.Items(i).SubItems(0).Text
            Next

            ' Bind method to delegate.
            BackgroundDelegate = New ExecuteCommand(AddressOf ExecuteCommandMethod)
            BackgroundDelegateSetListItemValue = New SetListItemValue(AddressOf BackgroundDelegateSetListItemValueMethod)

            Comm = NanoCommander.Comm
            RS08g2 = NanoCommander.GetRS08g2()
            ButtonBrowseVarList.Enabled = False

            ' Run the background routine asyncronously
            BackgroundWorker.RunWorkerAsync(names)
        Else
            ' This only sets the cancel flag. The current pass over all commands still finishes, so
            ' Start waits, and the log stays open, until RunWorkerCompleted.
            BackgroundWorker.CancelAsync()  ' it does not kill immediately background worker will see the "cancel" flag on his turn inidicating that he needs to stop
            bStartSample.Text = "Start sampling"
            bStartSample.Enabled = False
        End If
        ' The log settings stay locked while sampling, because the file is opened only at start.
        cbLogging.Enabled = (bStartSample.Text = "Start sampling")
        TextBoxLogFilename.Enabled = cbLogging.Enabled
        bSelectLogFile.Enabled = cbLogging.Enabled

    End Sub

    ' Convert 2 bytes to Int16.
    Public Function CommToInt16(ByRef Reply() As Byte, ByVal Ind As Byte) As Int16
        ' Sign-extends the high byte, because -(b And 128) + (b And 127) equals b - 256 when bit 7
        ' is set. For example, FF FE gives -1*256 + 254 = -2.
        CommToInt16 = (-(Reply(Ind) And 128) + (Reply(Ind) And 127)) * 256 + Reply(Ind + 1)
    End Function
    ' Convert 2 bytes to UInt16.
    Public Function CommToUInt16(ByRef Reply() As Byte, ByVal Ind As Byte) As UInt16
        Dim Ret As UInt16
        ' Big-endian unsigned. For example, 01 2C gives 1*256 + 44 = 300.
        Ret = (+(Reply(Ind) And 255) * 256) + (Reply(Ind + 1) And 255)
        CommToUInt16 = Ret
    End Function

    ' Convert 2 bytes to float
    Public Function CommTofloat100(ByRef Reply() As Byte, ByVal Ind As Byte) As Single
        Dim Ret As UInt16
        Ret = (+(Reply(Ind) And 255) * 256) + (Reply(Ind + 1) And 255)
        CommTofloat100 = Ret
        ' Fixed point with two decimals. For example, 01 2C gives 300 / 100 = 3.00.
        CommTofloat100 /= 100
    End Function

    ' Check if the variable is float
    ' It doesn't contains all types of floats, as we explicitly limit required registers, which are necessary to read
    Private Function CheckIfVarIsFloat(param As Integer) As Boolean
        ' List of variables, which can contains float values when operating on RS0.8g2
        Dim DecFloat As Integer() = {3, 4, 13, 14, 15, 17, 18, 19, 20, 21}
        For Each i As Integer In DecFloat
            If (i = param) Then Return True
        Next
        Return False
    End Function

    ' Convert 2 bytes to signed float divided by 100
    Public Function CommToRealfloat100(ByRef Reply() As Byte, ByVal Ind As Byte) As Single
        Dim Ret As Int16
        ' Signed fixed point. For example, FF 38 gives -200, which becomes -2.00.
        Ret = (-(Reply(Ind) And 128) + (Reply(Ind) And 127)) * 256 + Reply(Ind + 1)
        CommToRealfloat100 = Ret
        CommToRealfloat100 /= 100
    End Function


    ' Main method to do the job. 
    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork


        ' reference to the BackgroundWorker
        Dim bw As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim data(16) As Byte

        ' get names of variables (first element) for each loop iterration
        Dim names As String() = CType(e.Argument, String())
        ' One read command carries up to five register addresses, so 12 variables need 3 commands
        ' and VarResult gets 15 slots. The slots past the variable count only serve as padding for
        ' the last command.
        Dim Commands As Byte()() = New Byte(Math.Ceiling((names.Length / 5)) - 1)() {}
        Dim VarResult As Integer() = New Integer(Math.Ceiling((names.Length / 5)) * 5 - 1) {}

        ' Init commands
        Dim outmsg As String = ""
        For i As Integer = 0 To Commands.Length - 1
            Commands(i) = New Byte() {&H42, 0, 0, 0, 0, 0}  ' Read multiple non contiguous locations
            ' The last command may be partial. For example, 12 variables give 5, 5 and 2
            ' addresses, and the unused address bytes stay 0.
            Dim maxlocations As Integer = IIf(names.Length - i * 5 > 5, 5, names.Length - i * 5)
            For j As Integer = 1 To maxlocations
                ' Variable numbers must fit in a byte (0–255). Otherwise this conversion throws on
                ' the worker thread before the loop starts.
                Commands(i)(j) = CType(names(i * 5 + j - 1), Byte)      ' Register address
            Next
        Next

        ' Restarted here so that command setup is not counted in the first average.
        LocalWatch.Reset()
        LocalWatch.Start()
        ' Main loop
        While Not (BackgroundWorker.CancellationPending)

            ' When you need to make an invoke to main form, create/add delegate and cord it to the background looping worker, to execute update on the GUI.

            outmsg = ""

            For i As Integer = 0 To Commands.Length - 1

                Try
                    Comm.ExecuteExtendedCommand(Commands(i), 6, data, 16, False)
                Catch ex As Exception
                    ' Progress value 2 means a failed command. The worker stops at the first
                    ' failure instead of retrying.
                    BackgroundWorker.ReportProgress(2)
                    e.Cancel = True
                    Exit Sub
                End Try

                ' Process replies.
                For j As Integer = 0 To 4

                    ' Read data
                    VarResult(i * 5 + j) = CommToInt16(data, 6 + j * 2)

                    ' Each reply value sits at byte 6 + 2*j. Five slots occupy bytes 6 to 15 of
                    ' the 17-byte buffer.
                    Dim param As Byte = Commands(i)(j + 1)

                    If (RS08g2 And CheckIfVarIsFloat(param)) Then
                        ' Of the float registers, only 4 and 13 are decoded as signed. The rest
                        ' are decoded as unsigned, and both are divided by 100.
                        If param = &H4 Or param = &HD Then
                            outmsg &= CommToRealfloat100(data, 6 + j * 2).ToString() & ";"
                        Else
                            outmsg &= CommTofloat100(data, 6 + j * 2).ToString() & ";"
                        End If
                    Else
                        If (RS08g2 And param = &H2C) Then
                            outmsg &= CommToUInt16(data, 6 + j * 2).ToString() & ";"
                        Else
                            outmsg &= VarResult(i * 5 + j).ToString() & ";"
                        End If
                    End If

                Next

            Next

            ' The row layout matches the two header lines from LogFileOpen: elapsed ms, status
            ' byte, then one value per slot. Format "." rounds to whole ms, so 1234.6 becomes
            ' "1235". The status byte comes from the last command's reply.
            outmsg = LoggerStarted.Elapsed.TotalMilliseconds.ToString(".") & ";" & data(2).ToString() & ";" & outmsg

            LogFileAdd(outmsg)  ' Save value into log file

            ' Update GUI at cetain interval
            LocalWatchCounter += 1
            ' LocalWatch is only reset in ProgressChanged. Until the UI handles a report, every
            ' pass that meets the interval reports again.
            If (LocalWatch.Elapsed.TotalMilliseconds >= GUIUpdateInterval) Then BackgroundWorker.ReportProgress(1, VarResult)
        End While

        ' Set the Cancel property to true if the operation was cancelled
        ' during the DoWork event procedure
        ' This is so the RunWorkerCompleted event handler can test for
        ' cancelation.
        If bw.CancellationPending Then
            e.Cancel = True
        End If

    End Sub

    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker.ProgressChanged
        'On error sender.ReportProgress(2)
        'Successfull response sender.ReportProgress(1, "ArrayToSend")

        If e.ProgressPercentage = 1 Then
            If cbRender.Checked Then
                ' Suppresses redraw while every row's value is rewritten.
                ListView1.BeginUpdate()

                Dim data As Integer() = CType(e.UserState(), Integer())
                For i As Integer = 0 To ListView1.Items.Count - 1
                    Me.Invoke(BackgroundDelegateSetListItemValue, New Object() {i, data(i).ToString()})
                Next

                ListView1.EndUpdate()
            End If

            If bStartSample.Text.Contains("Stop sampling") Then
                If (LocalWatchCounter > 0) Then
                    ' Average time per full pass over all commands. For example, 500 ms over 20
                    ' passes shows "25ms".
                    bStartSample.Text = "Stop sampling [" & (LocalWatch.Elapsed.TotalMilliseconds / LocalWatchCounter).ToString(".") & "ms]"
                    LocalWatchCounter = 0
                End If
                LocalWatch.Reset()
                LocalWatch.Start()
            End If

        Else
            'An error has ocurred
            bStartSample.Text = "Start sampling [Error!]"
        End If

    End Sub

    ' The worker has stopped or failed: its last row is in the log, which closes now, and the
    ' variable list it sampled may change again.
    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted
        LogFileClose()
        bStartSample.Enabled = True
        ButtonBrowseVarList.Enabled = True
    End Sub

    ' Delegate to execute command on backgound worker thread
    Delegate Sub ExecuteCommand(ByVal command As Byte(), ByRef data As Byte())
    ' Delegate to modyfy items after sampling in background
    Delegate Sub SetListItemValue(ByVal idx As Integer, ByVal value As String)
End Class
