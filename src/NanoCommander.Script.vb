' Runs a text script on a BackgroundWorker thread, one line at a time, turning each line into
' device commands sent through Comm, ExecuteStandardCommand and ExecuteExtendedCommand. DoWork
' reads an optional "#hex" address word and an optional "$port" word from each line. It sends
' names found in StandardCommands directly and handles the other commands itself: repeat loops, a
' while condition on a device variable, script variables, log files and test routines. Each line
' reports the loop counters and line number to ProgressChanged, and any error is rethrown with the
' line number for RunWorkerCompleted to show. Comm.addr is put back to its starting value after
' each handled line and on error, and a log file the script opened is closed when DoWork ends. Two
' button handlers send single graduate and calibrate commands.
Imports System.IO
Imports System.ComponentModel

Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Script worker body; e.Argument must be the script as an array of lines. The addresses, loop
    ''' stack and while state live in locals, so they last only for this run; LogFile, EnableLog and
    ''' ScriptWriteAsLine are form members and are visible to the UI thread and to later runs.
    ''' </summary>
    Private Sub BackgroundWorkerScript_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerScript.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim script As String() = e.Argument
        ' Port used when a line has no "$n" word; only the axis command changes it, and that
        ' command accepts nothing but 0.
        Dim defaultPort As Byte = 0
        Dim port As Byte
        ' Address in use when the script started; it is written back after each handled line and
        ' in the Catch block, so the script does not leave the form pointed at another device.
        Dim origaddr As Byte = Comm.addr
        ' Address used by lines that have no "#" prefix; a line holding only "#hex" changes it for
        ' all later lines.
        Dim newaddr As Byte = origaddr
        Dim axis As Byte = 0
        ' Slots 0 to 9 form a stack of repeat counters, where 0 means free and the innermost loop
        ' is the last non-zero slot. Slot 10 holds the current line number for progress reports.
        Dim loopCount As Int64() = New Int64(10) {}
        ' First body line (zero-based script index) of the loop in the matching loopCount slot,
        ' which endrepeat jumps back to.
        Dim loopLineNo As Int64() = New Int64(10) {}
        ' For whilevar, slot 0 is the index to jump back to, slot 1 the device variable number and
        ' slot 2 the compare limit.
        Dim ifPars As Int64() = New Int64(3) {}
        Dim varPars As Int64() = New Int64(2) {}
        Dim compare As String = ""
        ' While state: 0 means no active while, 1 means the condition was false and lines are
        ' skipped up to endwhile, and 2 means the condition was true and endwhile jumps back to
        ' re-test. Only one state exists, so while blocks cannot nest.
        Dim whileCondFailed As Int16 = 0
        Dim lineNo As Int64 = 0
        ' Name of the log file this run opened; it drives extapp and the cleanup in Finally, and
        ' logclose does not clear it.
        Dim logFileName As String = ""

        ' Ten Int16 script variables, filled by getvar and read by repeatvar and commandvar; an
        ' index outside 0 to 9 raises an error that ends the script.
        Dim ScriptVar(9) As Int16


        NVelTests = 0

        Try
            ' Stops at the end of the script or when cancellation is requested; cancellation is
            ' checked only between lines, so a long delay or test still runs to its end.
            While lineNo < script.Length And Not worker.CancellationPending
                ' Blank lines and lines starting with an apostrophe count as comments and are
                ' skipped at the Else branch, which only advances the index.
                If script(lineNo).Length > 0 And Not script(lineNo).StartsWith("'") Then
                    ' The line is broken into at most ten parts, with empty entries dropped.
                    Dim words As New List(Of String)(script(lineNo).Split("", 10, StringSplitOptions.RemoveEmptyEntries))
                    ' lineNo moves to the next index before the line runs, so from here it is the
                    ' one-based number of the current line. That is why the log command reads
                    ' script(lineNo - 1) and why the error text shows the line number the user
                    ' sees.
                    lineNo += 1
                    loopCount(10) = lineNo
                    ' A clone is sent because the UI thread reads the array later while this
                    ' thread keeps changing loopCount.
                    worker.ReportProgress(0, loopCount.Clone())
                    If words.Count > 0 Then
                        ' "#" followed by hex digits sets the device address; only the low byte is
                        ' kept, so "#1FF" gives 0xFF. Example: "#0B" alone on a line makes 0x0B
                        ' the address for all following lines, while "#0B stop" sends only that
                        ' one line to 0x0B.
                        If words(0)(0) = "#"c Then
                            Comm.addr = CByte(Convert.ToInt32(words(0).Substring(1), 16) And 255)
                            words.RemoveAt(0)
                            If words.Count = 0 Then newaddr = Comm.addr
                        Else
                            Comm.addr = newaddr
                        End If


                        If words.Count > 0 Then
                            port = defaultPort
                            If words.Count >= 2 Then
                                ' A second word starting with "$" picks the port for this line
                                ' only, and it is removed so that argument counts below do not
                                ' include it.
                                If words(1)(0) = "$"c Then
                                    port = CByte(words(1).Substring(1))
                                    words.RemoveAt(1)
                                End If
                            End If

                            Dim command As String = words(0).ToLower()
                            ' Every command whose name contains "log", "whilevar" or "extapp" is
                            ' exempt, because those take file names, text or compare signs; all
                            ' other commands must have only numeric arguments.
                            If Not command.Contains("log") And Not command.Contains("whilevar") And Not command.Contains("extapp") Then
                                For i As Integer = 1 To words.Count - 1
                                    If Not IsNumeric(words(i)) Then
                                        Throw New ArgumentException("Argument should be a number")
                                    End If
                                Next
                            End If

                            ' Skipped lines have still had their address prefix and numeric
                            ' arguments checked above, so a malformed line inside a false while
                            ' block still stops the script. Skipping ends at the first command
                            ' whose name contains "endwhile".
                            If whileCondFailed = 1 And Not command.Contains("endwhile") Then
                                Continue While
                            End If

                            Dim index As UInt32

                            ' Linear search of the standard command names; when nothing matches,
                            ' the For loop leaves index equal to the array length, which the test
                            ' below reads as not found.
                            For index = 0 To CUInt(StandardCommands.Length - 1)
                                If command = StandardCommands(index) Then Exit For
                            Next

                            If index < CUInt(StandardCommands.Length) Then
                                Dim value As Integer

                                ' Standard commands take at most one value, and a missing value is
                                ' sent as 0. Example: "move 500" sends value 500, and "stop" sends
                                ' 0.
                                If words.Count = 2 Then
                                    value = CInt(words(1))
                                ElseIf words.Count = 1 Then
                                    value = 0
                                Else
                                    Throw New ArgumentException("Wrong number of arguments")
                                End If


                                ExecuteStandardCommand(CByte(index), port, value, True, Nothing, 0)
                            Else
                                Select Case command
                                    Case "logopen"
                                        If LogFile IsNot Nothing Then Throw New ArgumentException("Logfile already open!")

                                        If words.Count < 2 Then Throw New ArgumentException("At least one paramter needed (File name)")
                                        Dim temp As String = words(1)
                                        ' "#userinput" and "#sninput" ask the user for a name,
                                        ' with the date or Serial as the default, and an empty
                                        ' answer stops the script. "#date" and "#sn" use those
                                        ' values directly, and any other word is used as the name
                                        ' with "&" characters removed.
                                        If words(1).ToLower() = "#userinput" Then
                                            temp = InputBox("Enter log file name", "Enter log file name", Now.ToString("ddMMyy") + ".log")
                                            If temp.Length = 0 Then Throw New ArgumentException("Logfile already open!")
                                        ElseIf words(1).ToLower() = "#sninput" Then
                                            temp = InputBox("Enter log file name", "Enter log file name", Format(Serial, ""))
                                            If temp.Length = 0 Then Throw New ArgumentException("Logfile already open!")
                                        ElseIf words(1).ToLower() = "#date" Then
                                            temp = Now.ToString("ddMMyy")
                                        ElseIf words(1).ToLower() = "#sn" Then
                                            temp = Format(Serial, "")
                                        Else
                                            If temp.Contains("&") And temp.Length > 1 Then temp = temp.Replace("&", "")
                                        End If

                                        ' The third word is a set of flags tested in a fixed order
                                        ' (n, then d, then h, then csv), whatever their order in
                                        ' the word. Example: "logopen run nh" gives
                                        ' "run_<serial>_<HHmm>.log".
                                        If words.Count > 2 Then
                                            If words(2).Contains("n") Then
                                                temp = temp & "_" & Format(Serial, "")
                                            End If
                                            If words(2).Contains("d") Then
                                                temp = temp & "_" & Now.ToString("ddMMyy")
                                            End If
                                            If words(2).Contains("h") Then
                                                temp = temp & "_" & Now.ToString("HHmm")
                                            End If
                                            If words(2).Contains("csv") Then
                                                temp = temp & ".csv"
                                            End If
                                        End If

                                        ' Add a .log if a file extension is not already there
                                        If Not temp.Contains(".log") And Not temp.Contains(".csv") Then
                                            temp = temp & ".log"
                                        End If

                                        logFileName = temp
                                        ' The file is opened in append mode, so running the same
                                        ' script again adds to an existing file of that name.
                                        LogFile = New StreamWriter(temp, True)
                                    Case "logclose"
                                        If LogFile Is Nothing Then Throw New ArgumentException("Logfile is already closed!")
                                        LogFile.WriteLine()
                                        LogFile.Close()
                                        LogFile = Nothing
                                    Case "log"
                                        If LogFile Is Nothing Then Throw New ArgumentException("Logfile is closed!")


                                        ' The log text is taken from the raw line after "log ", so
                                        ' spacing and non-numeric text survive. The text is then
                                        ' split on braces, so "T={3} I={7}" becomes "T=", "3", "
                                        ' I=", "7".
                                        Dim start As Integer = script(lineNo - 1L).IndexOf("log ", StringComparison.OrdinalIgnoreCase)
                                        Dim logwords As String() = script(lineNo - 1L).Substring(start + 4).Split(New Char() {"{"c, "}"c}, StringSplitOptions.RemoveEmptyEntries)
                                        Dim logstring As String = ""
                                        Dim resp(16) As Byte
                                        Dim buffer As Byte() = New Byte(5) {CByte(AscW("B")), 0, 0, 0, 0, 0}
                                        Dim varIndex As Integer = 1
                                        Dim singleVar As Integer = 0
                                        Dim suppressEOL As Boolean = False

                                        ' First pass: each numeric piece other than "0" is a
                                        ' device variable number placed in the request after the
                                        ' "B" byte. Up to five are allowed, filling bytes 1 to 5
                                        ' in the order they appear, and unused bytes stay 0.
                                        For i As Integer = 0 To logwords.Length - 1
                                            If IsNumeric(logwords(i)) Then
                                                If logwords(i) = "0" Then
                                                    singleVar = 1
                                                Else
                                                    If varIndex > 5 Then Throw New ArgumentException("Too many vars (> 5)")
                                                    buffer(varIndex) = CByte(logwords(i))
                                                    varIndex += 1
                                                End If
                                            End If
                                        Next

                                        Comm.ExecuteExtendedCommand(buffer, 6, resp, 16, False)

                                        varIndex = 0

                                        ' Second pass: each variable takes the next two-byte reply
                                        ' slot, starting at byte 6 and in the same order as the
                                        ' request. With "T={3} I={7}", var 3 is read at byte 6 and
                                        ' var 7 at byte 8, and the literal text is copied in
                                        ' between.
                                        For i As Integer = 0 To logwords.Length - 1
                                            If IsNumeric(logwords(i)) Then
                                                ' With ADC8Bit set, variable 4 prints only the first
                                                ' byte of its slot, but it still uses up a full
                                                ' slot, so later variables stay aligned.
                                                If CDbl(logwords(i)) = 4 And ADC8Bit Then
                                                    logstring &= resp(6 + varIndex * 2).ToString()
                                                    varIndex += 1
                                                ElseIf logwords(i) = "0" Then
                                                    ' "{0}" is not a variable: it prints reply byte 2 as
                                                    ' two hex digits and does not use a slot.
                                                    logstring = logstring & Format(resp(2), "X2")
                                                Else
                                                    ' In raw frequency mode, variables that
                                                    ' CheckIfVarIsFloat flags are printed as scaled
                                                    ' floats with the invariant culture, so the decimal
                                                    ' mark does not depend on the PC's settings.
                                                    ' Variables 4 and 13 use a different conversion, and
                                                    ' variables 44 and 45 are printed unsigned.
                                                    If ShowRawFrequency And CheckIfVarIsFloat(CInt(logwords(i))) Then
                                                        If CDbl(logwords(i)) = 4 Or CDbl(logwords(i)) = 13 Then
                                                            logstring = logstring & CommToRealfloat100(resp, CByte(6 + varIndex * 2)).ToString(Globalization.CultureInfo.InvariantCulture)
                                                        Else
                                                            logstring = logstring & CommTofloat100(resp, CByte(6 + varIndex * 2)).ToString(Globalization.CultureInfo.InvariantCulture)
                                                        End If
                                                    Else
                                                        If ShowRawFrequency And (CDbl(logwords(i)) = 44 Or CDbl(logwords(i)) = 45) Then
                                                            logstring = logstring & CommToUInt16(resp, CByte(6 + varIndex * 2)).ToString()
                                                        Else
                                                            logstring = logstring & CommToInt16(resp, CByte(6 + varIndex * 2)).ToString()
                                                        End If
                                                    End If
                                                    varIndex += 1
                                                End If
                                            Else
                                                ' The piece "/n" writes a line break and ends the
                                                ' line: any pieces after it are dropped, and
                                                ' LogFileWrite is called with False instead of True.
                                                If logwords(i) = "/n" Then
                                                    logstring = logstring & Environment.NewLine
                                                    suppressEOL = True
                                                    Exit For
                                                Else
                                                    logstring = logstring & logwords(i)
                                                End If
                                            End If
                                        Next
                                        If suppressEOL Then
                                            LogFileWrite(logstring, False)
                                        Else
                                            LogFileWrite(logstring, True)
                                        End If
                                    Case "logfilewriteasline"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' Any argument containing "true", in any case, turns the
                                        ' option on; everything else turns it off.
                                        ScriptWriteAsLine = (words(1).ToLower().Contains("true"))
                                    Case "logiterationnumber"
                                        ' Each of these routines gets True when the line has no
                                        ' argument and False when one is given; the argument's
                                        ' value is never used.
                                        LogIterationNumber(words.Count < 2)
                                    Case "logbasiccardinfo"
                                        LogBasicCardInfo(words.Count < 2)
                                    Case "currentmeasurementtest"
                                        CurrentMeasurementTest(words.Count < 2)
                                    Case "forcemeasurementtest"
                                        ForceMeasurementTest(words.Count < 2)
                                    Case "anglemeasurementtest"
                                        AngleMeasurementTest(words.Count < 2)
                                    Case "bladestraightnesstest"
                                        BladeStraightnessTest(words.Count < 2)
                                    Case "axis"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        If CDbl(words(1)) <> 0 Then Throw New ArgumentException("Wrong argument value")
                                        defaultPort = CByte(words(1))
                                    Case "repeat"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        Dim i As Int64 = 0
                                        ' Finds the first free counter slot. Nesting deeper than
                                        ' ten walks into slot 10, which holds the line number, and
                                        ' then past the array end, which stops the script with an
                                        ' error.
                                        While loopCount(i) > 0
                                            i += 1
                                        End While
                                        ' Pushes the loop onto the first free slot; loopLineNo
                                        ' holds the first body line. A count below 1 counts as 1,
                                        ' since such a slot looks free to endrepeat.
                                        loopCount(i) = Math.Max(CLng(words(1)), 1)
                                        loopLineNo(i) = lineNo
                                    Case "repeatvar"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        Dim i As Int64 = 0
                                        While loopCount(i) > 0
                                            i += 1
                                        End While
                                        Dim loops As Int64 = ScriptVar(Convert.ToInt16(words(1)))
                                        loopCount(i) = Math.Max(loops, 1)
                                        loopLineNo(i) = lineNo
                                    Case "endrepeat"
                                        If words.Count <> 1 Then Throw New ArgumentException("Wrong number of arguments")
                                        Dim i As Int64 = 0
                                        While loopCount(i) > 0
                                            i += 1
                                        End While
                                        i = i - 1L
                                        loopCount(i) -= 1
                                        If loopCount(i) > 0 Then lineNo = loopLineNo(i)
                                    Case "whilevar"
                                        If words.Count <> 4 Then Throw New ArgumentException("Wrong while number of arguments")
                                        ' Syntax is "whilevar <var> <sign> <limit>", where the
                                        ' sign is "<", ">", "=" or "!" (not equal). The variable
                                        ' is read from the device as a signed 16-bit value at
                                        ' reply byte 6.
                                        If words(2) = "<" Or words(2) = ">" Or words(2) = "=" Or words(2) = "!" Then
                                            ifPars(1) = CLng(words(1))
                                            compare = words(2)
                                            ifPars(2) = CLng(words(3))

                                            If IsNumeric(ifPars(1)) And IsNumeric(ifPars(2)) Then
                                                Dim buffer1 As Byte() = New Byte(1) {CByte(AscW("B")), 0}
                                                Dim resp(16) As Byte
                                                buffer1(1) = Convert.ToByte(ifPars(1))
                                                ExecuteExtendedCommand(buffer1, 2, resp, 10, False)
                                                Dim temp As Int16 = CommToInt16(resp, 6)
                                                whileCondFailed = 1
                                                Select Case compare
                                                    Case "<"
                                                        If temp < ifPars(2) Then whileCondFailed = 2
                                                    Case ">"
                                                        If temp > ifPars(2) Then whileCondFailed = 2
                                                    Case "="
                                                        If temp = ifPars(2) Then whileCondFailed = 2
                                                    Case "!"
                                                        If temp <> ifPars(2) Then whileCondFailed = 2
                                                    Case Else
                                                        Throw New InvalidOperationException("Wrong while sign")
                                                End Select
                                                ' If the condition holds, the return index is the
                                                ' whilevar line itself, so endwhile makes the
                                                ' condition be tested again on each pass. If it
                                                ' fails, state 1 makes the main loop skip lines up
                                                ' to endwhile.
                                                If whileCondFailed = 2 Then
                                                    ifPars(0) = lineNo - 1L
                                                Else
                                                    ifPars(0) = 0
                                                End If
                                            Else
                                                Throw New ArgumentException("Wrong while arguments")
                                            End If
                                        Else
                                            Throw New ArgumentException("Wrong while arguments")
                                        End If
                                    Case "endwhile"
                                        ' In state 2 this jumps back to the whilevar line;
                                        ' otherwise it ends the skip and clears the state, so
                                        ' lines after it run normally.
                                        If whileCondFailed = 2 Then
                                            lineNo = ifPars(0)
                                        Else
                                            whileCondFailed = 0
                                        End If
                                    Case "setaddress"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' Errors from the address change itself are ignored. The
                                        ' save command is then sent to the new address, and reply
                                        ' byte 2 equal to 1 counts as failure and is shown to the
                                        ' user without stopping the script.
                                        Try
                                            ExecuteStandardCommand(NANO_CMND_SET_ADDRESS, 0, CInt(words(1)), True, Nothing, 0)
                                        Catch ex As Exception
                                        End Try
                                        Dim savedAddr = Comm.addr
                                        Comm.addr = CByte(words(1))
                                        Dim resp(3) As Byte
                                        ExecuteStandardCommand(NANO_CMND_SAVE_PARAMS, 0, 0, True, resp, 3)
                                        If resp(2) = 1 Then MessageBox.Show("Failed to set new addr", "", MessageBoxButtons.OK)
                                        Comm.addr = savedAddr

                                    ' Raw form "command <number> <port> <value>", for command
                                    ' numbers that have no name in StandardCommands; commandvar
                                    ' takes its value from a script variable instead.
                                    Case "command"
                                        If words.Count <> 4 Then Throw New ArgumentException("Wrong number of arguments")
                                        ExecuteStandardCommand(CByte(words(1)), CByte(words(2)), CInt(words(3)), True, Nothing, 0)
                                    Case "commandvar"
                                        If words.Count <> 4 Then Throw New ArgumentException("Wrong number of arguments")
                                        Dim value As Int64 = ScriptVar(Convert.ToInt16(words(3)))
                                        ExecuteStandardCommand(CByte(words(1)), CByte(words(2)), CInt(value), True, Nothing, 0)
                                    Case "setvar"
                                        If words.Count <> 3 Then Throw New ArgumentException("Wrong number of arguments")
                                        SetVariable(CByte(words(1)), CInt(words(2)))
                                    Case "setfvar"
                                        If words.Count <> 3 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' Float variables are accepted only in raw frequency mode;
                                        ' otherwise the line stops the script.
                                        If ShowRawFrequency = False Then Throw New ArgumentException("Invalid script command")
                                        SetFloatVariable(CByte(words(1)), CSng(words(2)))
                                    Case "enablelog"
                                        ' Stays set after the script ends only until
                                        ' RunWorkerCompleted, which sets it back to True.
                                        EnableLog = True
                                    Case "disablelog"
                                        EnableLog = False
                                    Case "velocitytest"

                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' The percentage must be between -100 and 100. When
                                        ' RequiredApplication is "2.4", the Edge2s variant of the
                                        ' test runs.
                                        If CDbl(words(1)) < -100 Or CDbl(words(1)) > 100 Then Throw New ArgumentException("Wrong argument value")
                                        If RequiredApplication = "2.4" Then
                                            Edge2sVelocityTest(CDbl(words(1)), True)
                                        Else
                                            VelocityTest(CDbl(words(1)), True)
                                        End If

                                    Case "velocitytestanalysis"
                                        ' The result is shown in a message box, and the script
                                        ' goes on whether the test passed or failed.
                                        If VelocityTestAnalysis() Then
                                            MessageBox.Show("Passed", "", MessageBoxButtons.OK)
                                        Else
                                            MessageBox.Show("Failed", "", MessageBoxButtons.OK)
                                        End If


                                    Case "delay"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' Pauses only this worker thread for the given number of
                                        ' milliseconds; cancellation is noticed only after the
                                        ' pause ends.
                                        System.Threading.Thread.Sleep(CInt(words(1)))
                                    Case "extapp"
                                        If words.Count <> 2 Then Throw New ArgumentException("Wrong number of arguments")
                                        ' Starts the given program with the log file name as its
                                        ' argument, and does nothing if this run never opened a
                                        ' log. Because logFileName is not cleared, it also works
                                        ' after logclose.
                                        If logFileName.Length > 0 Then System.Diagnostics.Process.Start(words(1), logFileName)
                                    ' "getvar <var> <slot>" reads a device variable into
                                    ' ScriptVar, for later use by repeatvar and commandvar.
                                    Case "getvar"
                                        If words.Count <> 3 Then Throw New ArgumentException("Wrong number of arguments")
                                        varPars(1) = CLng(words(1))
                                        varPars(2) = CLng(words(2))
                                        If IsNumeric(varPars(1)) And IsNumeric(varPars(2)) Then
                                            Dim buffer1 As Byte() = New Byte(1) {CByte(AscW("B")), 0}
                                            Dim resp(16) As Byte
                                            Dim pos As Int16 = Convert.ToInt16(varPars(2))
                                            buffer1(1) = Convert.ToByte(varPars(1))
                                            ExecuteExtendedCommand(buffer1, 2, resp, 10, False)
                                            ScriptVar(pos) = CommToInt16(resp, 6)
                                        End If
                                    Case Else
                                        Throw New InvalidOperationException("Invalid script command")
                                End Select
                            End If
                        End If
                    End If
                    ' Runs after every handled line, including lines that were only an address
                    ' prefix, but not after lines skipped by a false while.
                    Comm.addr = origaddr
                Else
                    lineNo += 1
                End If
            End While
        Catch ex As Exception
            ' Restores the original address before the error passes to RunWorkerCompleted.
            Comm.addr = origaddr
            Dim msg As String
            If ex.Message(0) = "$"c Then
                msg = ex.Message.Substring(1)
            Else
                msg = "Script error in line " & lineNo.ToString & "." & Environment.NewLine & ex.Message
            End If
            ' The new exception ends DoWork, and BackgroundWorker hands it to RunWorkerCompleted
            ' as e.Error.
            Throw New InvalidExpressionException(msg)
        Finally
            ' Closes the log this run opened, so the file is not left open after the run ends,
            ' fails or is cancelled. The main window's log stays open.
            If logFileName.Length > 0 And LogFile IsNot Nothing Then
                LogFile.WriteLine()
                LogFile.Close()
                LogFile = Nothing
            End If
        End Try

        ' Marks the run as cancelled only when it stopped without an error, since an error leaves
        ' through the Throw above first.
        If worker.CancellationPending Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread with the cloned counters. The current line number goes to one box, and
    ''' the active loop counts go to the other, outer loop first and separated by colons; for
    ''' example, {2, 5, 0, ...} shows "2:5". Slot 0 is shown only if non-zero, and the list stops at
    ''' the first free slot.
    ''' </summary>
    Private Sub BackgroundWorkerScript_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerScript.ProgressChanged
        Dim loopCount As Int64() = CType(e.UserState, Int64())
        TextBoxScriptProgress.Text = loopCount(10).ToString
        Dim active As String = ""
        If loopCount(0) <> 0 Then active = active & loopCount(0).ToString
        Dim i As Int64 = 1
        While loopCount(i) > 0
            active = active & ":" & loopCount(i).ToString
            i += 1
        End While
        TextBoxLoopCount.Text = active
    End Sub

    ''' <summary>
    ''' A run that was cancelled without an error also shows "Finished"; only an exception shows the
    ''' message and the red "Failure". Resetting EnableLog undoes any disablelog the script left in
    ''' effect.
    ''' </summary>
    Private Sub BackgroundWorkerScript_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerScript.RunWorkerCompleted
        If e.Error Is Nothing Then
            TextBoxLoopCount.BackColor = Color.LightGreen
            TextBoxLoopCount.Text = "Finished"
        Else
            MessageBox.Show(e.Error.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBoxLoopCount.BackColor = Color.Red
            TextBoxLoopCount.Text = "Failure"
        End If

        ButtonScript.Text = "Execute"
        ButtonScript.ForeColor = Color.Black
        EnableLog = True

    End Sub

    ''' <summary>
    ''' Uses the axis member visible to the whole form, not the local axis declared inside DoWork,
    ''' which exists only in that method.
    ''' </summary>
    Private Sub ButtonGraduate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGraduate.Click
        ExecuteStandardCommand(NANO_GRADUATE, axis, 0, False, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Sends calibrate to the same axis as the graduate button, with value 0 and no reply buffer.
    ''' </summary>
    Private Sub ButtonCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalibrate.Click
        ExecuteStandardCommand(NANO_CMND_CALIBRATE, axis, 0, False, Nothing, 0)
    End Sub


End Class
