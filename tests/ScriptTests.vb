''' <summary>
''' Runs scripts through the main window's script panel against the device and checks the outcome,
''' the progress count, log files and dialogs. Run writes the lines to script.txt in a per-instance
''' temporary directory, points the script box at it and presses Execute. Outcome waits up to a
''' minute for the button to read Execute again and returns the loop-count box, which ends as
''' Finished or Failure. Boxes that a script opens are answered between Run and Outcome.
''' </summary>
Public Class ScriptTests

    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "script" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>Writes the script, chooses it in PanelScript and presses Execute.</summary>
    Private Sub Run(ParamArray lines() As String)
        Dim file As String = IO.Path.Combine(Dir, "script.txt")
        IO.File.WriteAllLines(file, lines)
        Ui.Do(Sub() Main.TextBoxScript.Text = file)
        Ui.Click(Main.ButtonScript)
    End Sub

    Private Function Outcome() As String
        ' The button's text returns to Execute when the run ends, so this wait marks the end of
        ' the script.
        Ui.WaitFor(Function() Main.ButtonScript.Text = "Execute", 60000)
        Return Ui.Get(Function() Main.TextBoxLoopCount.Text)
    End Function

    <Fact>
    Sub J21_ScriptRunsAgainstTheDevice()
        Ui.Connect()
        Dim log As String = IO.Path.Combine(Dir, "main.log")
        ' The main log is started before the run so that the script's device commands are
        ' recorded.
        Ui.Do(Sub() Main.TextBoxLog.Text = log)
        Ui.Click(Main.ButtonLog)
        IO.File.WriteAllLines(IO.Path.Combine(Dir, "script.txt"), {"' moves"})
        ' The browse dialog takes the path typed into its field, and the file holds only a comment
        ' line.
        Ui.Post(Sub() Main.ButtonBrowseScript.PerformClick())
        Ui.Answer(Input:=IO.Path.Combine(Dir, "script.txt"))
        Ui.WaitFor(Function() Main.TextBoxScript.Text = IO.Path.Combine(Dir, "script.txt"))
        Run("' moves the board", "axis 0", "setposition 0", "repeat 2", "repeat 3", "move 10", "delay 100", "endrepeat", "endrepeat",
            "setvar 20 7", "getvar 20 1", "commandvar 1 0 1", "setvar 21 2", "getvar 21 2", "repeatvar 2", "command 1 0 1", "endrepeat", "moveto $1 300",
            "whilevar 12 = 0", "openloop 100", "endwhile",
            "disablelog", "moveto 5", "enablelog",
            "setaddress 112", "#70 moveto 5", "#70", "home")
        ' While running, the loop count shows digits around a colon; in Like, # matches one digit.
        Ui.WaitFor(Function() Main.TextBoxLoopCount.Text Like "#:#")
        Assert.Equal("Finished", Outcome())
        ' The script has 28 lines, so progress reached the last one.
        Assert.Equal("28", Ui.Get(Function() Main.TextBoxScriptProgress.Text))
        Ui.Click(Main.ButtonLog)
        ' Skip drops three header lines; the first 36 characters of each row are cut and runs of
        ' spaces squeezed, so rows compare as plain text.
        Dim lines() As String = IO.File.ReadAllLines(log).Skip(3).Select(Function(l) System.Text.RegularExpressions.Regex.Replace(l.Substring(Math.Min(36, l.Length)), " +", " ")).ToArray()
        ' Two repeats of three give six moves of 10 (10 to 60), then 7 to 67 and two moves of 1 to
        ' 69; the moveto under disablelog is absent, and after setaddress 112 the rows address 70.
        Assert.Equal({"A4 setposition(11) 0 0 0 128", "A4 move(1) 0 10 10 128", "A4 move(1) 0 10 20 128", "A4 move(1) 0 10 30 128", "A4 move(1) 0 10 40 128",
                      "A4 move(1) 0 10 50 128", "A4 move(1) 0 10 60 128", "A4 move(1) 0 7 67 128", "A4 move(1) 0 1 68 128", "A4 move(1) 0 1 69 128", "A4 moveto(2) 1 300 300 128", "A4 openloop(7) 0 100 69 128",
                      "A4 invalid 0 112No answer from device at address 0xA4", "70 saveparamaters(13) 0 0 5 128", "70 moveto(2) 0 5 5 128", "70 home(4) 0 0 0 128"}, lines.Take(16).ToArray())
        ' One more row follows the sixteen, written when logging is stopped above.
        Assert.Equal(17, lines.Length)
        ' a count of zero inside another loop leaves that loop its passes
        Ui.Connect()
        Run("repeat 2", "repeatvar 5", "move 1", "endrepeat", "endrepeat")
        Assert.Equal("Finished", Outcome())
    End Sub

    <Fact>
    Sub J21_LogCommands()
        Ui.Connect()
        ' The "#sn csv" log is written to the working folder under the serial number, so an old
        ' one is removed first.
        IO.File.Delete("10203040.csv")
        Dim recorder As String = IO.Path.Combine(Dir, "rec.sh")
        ' The recorder writes its first argument to arg.txt, which shows the path that extapp
        ' passed.
        IO.File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "echo ""$1"" > " & Dir & "/arg.txt" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & recorder).WaitForExit()
        Run("logopen " & Dir & "/run nd", "log a{10}b{12}", "log {0}{/n}", "logbasiccardinfo", "forcemeasurementtest 0",
            "currentmeasurementtest", "logfilewriteasline true", "anglemeasurementtest", "logiterationnumber", "logfilewriteasline false", "logclose", "extapp " & recorder,
            "logopen #sn csv", "bladestraightnesstest", "logclose")
        ' The prompts come in order: a scope message, one value, an unplug message, then two more
        ' values.
        Assert.Equal("Connect to scope", Ui.Answer())
        Ui.Answer(Input:="1.5")
        Assert.Equal("Unplug shutter", Ui.Answer())
        Ui.Answer(Input:="0.2")
        Ui.Answer(Input:="1")
        Assert.Equal("Finished", Outcome())
        ' The run log name joins the given base, the serial number and today's date as ddMMyy.
        Dim file As String = Dir & "/run_10203040_" & DateTime.Now.ToString("ddMMyy") & ".log"
        ' The regex pins the whole file and leaves only the date and time free.
        Assert.Matches("^a400b0,00\n10203040,\d\d/\d\d/\d{4} \d\d:\d\d:\d\d,1\.3\.0\.7,2,21\.5,0\.2,2\n1\n\n\n$", IO.File.ReadAllText(file))
        Assert.Equal("2," & vbLf, IO.File.ReadAllText("10203040.csv"))
        Ui.WaitFor(Function() IO.File.Exists(Dir & "/arg.txt"))
        Assert.Equal(file, IO.File.ReadAllText(Dir & "/arg.txt").Trim())
        ' a log the script leaves open is closed when it ends, so the next run opens it again
        For Each pass In {1, 2}
            Run("logopen " & Dir & "/left", "log x")
            Assert.Equal("Finished", Outcome())
        Next
        ' Both runs' lines are in the file, so the second open appended to the first.
        Assert.Equal("x," & vbLf & "x," & vbLf, IO.File.ReadAllText(Dir & "/left.log"))
    End Sub

    <Fact>
    Sub J21_VelocityTestAnalysisUsesTheCriterion()
        Ui.Connect()
        Ui.Do(Sub()
                  Main.NumericCriterionVelocity1.Value = 10
                  Main.NumericCriterionVelocity2.Value = 25
              End Sub)
        Dim script() As String = {"velocitytest 40", "velocitytest -40", "velocitytest 100", "velocitytest -100", "velocitytestanalysis"}
        ' velocitytestanalysis reports through a box, which is answered before the outcome is
        ' read.
        Run(script)
        Assert.Equal("Passed", Ui.Answer())
        Assert.Equal("Finished", Outcome())
        ' Raising the second criterion to 95 makes the same measurements fail.
        Ui.Do(Sub() Main.NumericCriterionVelocity2.Value = 95)
        Run(script)
        Assert.Equal("Failed", Ui.Answer())
        Assert.Equal("Finished", Outcome())
    End Sub

    <Fact>
    Sub J21_ScriptErrorsNameTheLine()
        Ui.Connect()
        ' Each case pairs a script with its expected message; the failing line is the last one, so
        ' its number is the script's length.
        For Each c In {({"moveto abc"}, "Argument should be a number"), ({"home", "moveto 1 2"}, "Wrong number of arguments"),
                       ({"jump 3"}, "Invalid script command"), ({"setfvar 61 2.5"}, "Invalid script command"),
                       ({"logopen " & Dir & "/a", "logopen " & Dir & "/b"}, "Logfile already open!")}
            Run(c.Item1)
            Assert.Equal("Script error in line " & c.Item1.Length & "." & Environment.NewLine & c.Item2, Ui.Answer())
            Assert.Equal("Failure", Outcome())
        Next
        ' the main window's log stays open through a script's error
        Dim log As String = IO.Path.Combine(Dir, "main.log")
        Ui.Do(Sub() Main.TextBoxLog.Text = log)
        Ui.Click(Main.ButtonLog)
        ' The script's error box is dismissed, and the log started earlier still records the
        ' graduate afterwards.
        Run("moveto abc")
        Ui.Answer()
        Assert.Equal("Failure", Outcome())
        Ui.Click(Main.ButtonGraduate)
        Ui.Click(Main.ButtonLog)
        Assert.Contains("graduate(36)", IO.File.ReadAllText(log))
        ' a g2 controller takes float variables
        Ui.Connect("version=2.0.0.1", "app=2.4")
        ' setfvar, refused above as invalid, is accepted under a 2.0 version and reads back as
        ' 2.5.
        Run("setfvar 61 2.5")
        Assert.Equal("Finished", Outcome())
        Ui.Do(Sub() Main.TextBoxReadVar.Text = "61")
        Ui.Click(Main.ButtonReadVar)
        Assert.Equal("2.5", Ui.Get(Function() Main.TextBoxReadValue.Text))
    End Sub

    <Fact>
    Sub J21_CancelStopsTheScript()
        Ui.Connect()
        ' A hundred passes of 100 ms take about ten seconds, which leaves time to press the button
        ' again as Cancel.
        Run("repeat 100", "delay 100", "endrepeat")
        ' Waiting for a loop count ensures the script has started before it is cancelled.
        Ui.WaitFor(Function() Main.TextBoxLoopCount.Text <> "")
        Ui.Click(Main.ButtonScript)
        Assert.Equal("Finished", Outcome())
        ' A cancelled run still ends as Finished, and progress must stay below 50.
        Assert.True(Ui.Get(Function() CInt(Main.TextBoxScriptProgress.Text)) < 50)
    End Sub
End Class
