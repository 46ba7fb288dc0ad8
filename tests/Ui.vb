<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's main window, the default instance as My.Application makes it, on a thread of
''' its own, as the program does, and lets tests act on it and answer its message boxes.
''' </summary>
Module Ui
    Public Main As Global.NanoCommander.NanoCommander
    Private Changes As Integer

    Sub Start()
        If Main IsNot Nothing Then Return
        Dim ready As New Threading.ManualResetEvent(False)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              ' Opening the display once first, before System.Drawing and Windows
                                              ' Forms do, keeps Mono's own opening from failing now and then.
                                              For i As Integer = 1 To 50
                                                  Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
                                                  If d <> IntPtr.Zero Then
                                                      XCloseDisplay(d)
                                                      Exit For
                                                  End If
                                                  Threading.Thread.Sleep(100)
                                              Next
                                              Main = Global.NanoCommander.My.MyProject.Forms.NanoCommander
                                              AddHandler Main.Shown, Sub() ready.Set()
                                              Application.Run(Main)
                                          Catch ex As Exception
                                              failure = ex
                                              ready.Set()
                                          End Try
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        If Not ready.WaitOne(60000) Then Throw New TimeoutException("the main window did not show")
        If failure IsNot Nothing Then Throw New Exception("the main window failed", failure)
    End Sub

    Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal d As IntPtr) As Integer

    Function [Get](Of T)(ByVal f As Func(Of T)) As T
        Dim r = Main.BeginInvoke(f)
        If Not r.AsyncWaitHandle.WaitOne(30000) Then Throw New TimeoutException("the window is held by: " & Answer())
        Return CType(Main.EndInvoke(r), T)
    End Function

    Sub [Do](ByVal a As Action)
        [Get](Function()
                  a()
                  Return True
              End Function)
    End Sub

    ''' <summary>Starts an action that opens a modal box, without waiting for it.</summary>
    Sub Post(ByVal a As Action)
        Main.BeginInvoke(a)
    End Sub

    ''' <summary>Runs an action that may open message boxes, and answers them OK until it ends.</summary>
    Sub DoAnswering(ByVal a As Action)
        Dim done As Boolean = False
        Post(Sub()
                 a()
                 done = True
             End Sub)
        WaitFor(Function()
                    If Not done AndAlso Box() IsNot Nothing Then Box().DialogResult = DialogResult.OK
                    Return done
                End Function, 60000)
    End Sub

    Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 20000)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While Not [Get](cond)
            If sw.ElapsedMilliseconds > ms Then Throw New TimeoutException("condition not met")
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>The newest modal box.</summary>
    Function Box() As Form
        Box = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal Then Box = f
        Next
    End Function

    ''' <summary>
    ''' Waits for a modal box (message box, input box or file dialog), types Input into it where it
    ''' has a text field, closes it with Result (Open for a file dialog) and returns its text.
    ''' </summary>
    Function Answer(Optional ByVal Result As DialogResult = DialogResult.OK, Optional ByVal Input As String = Nothing) As String
        Dim text As String = Nothing
        Dim answered As Form = Nothing
        WaitFor(Function() Box() IsNot Nothing)
        [Do](Sub()
                 Dim f As Form = Box()
                 answered = f
                 Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                 text = If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text)
                 For Each c As Control In All(f)
                     If Input IsNot Nothing AndAlso c.Visible AndAlso (TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)) Then
                         c.Text = Input
                         Input = Nothing
                     End If
                 Next
                 For Each c As Control In All(f)
                     If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "Open" Then
                         Post(Sub() CType(c, Button).PerformClick())
                         Return
                     End If
                 Next
                 f.DialogResult = Result
             End Sub)
        ' a box stays until it is closed, and a file dialog until its choice is taken, or a box of
        ' the program's opens over it
        WaitFor(Function() Not answered.Visible OrElse Box() IsNot answered)
        Return text
    End Function

    Private Function All(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each child As Control In c.Controls
            l.Add(child)
            l.AddRange(All(child))
        Next
        Return l
    End Function

    ''' <summary>Gives the device stand-in new options; it starts afresh from them.</summary>
    Sub Device(ParamArray options() As String)
        Dim file As String = Environment.GetEnvironmentVariable("STANDIN_OPTIONS")
        IO.File.WriteAllLines(file & ".new", options)
        Changes += 1
        IO.File.SetLastWriteTime(file & ".new", DateTime.Now.AddMinutes(Changes))
        IO.File.Delete(file)
        IO.File.Move(file & ".new", file)
    End Sub

    ''' <summary>Chooses the stand-in's port at address A4 as a user does, after giving it options.</summary>
    Sub Connect(ParamArray options() As String)
        Start()
        Device(options)
        [Do](Sub()
                 Main.ComboBoxAddress.Text = "0xA4"
                 Main.ComboBoxAxis.SelectedIndex = 0
                 Main.ComboBoxPort.SelectedIndex = Main.ComboBoxPort.FindStringExact("/dev/ttyUSB0")
                 Main.bReconnect.PerformClick()
             End Sub)
    End Sub

    Sub Click(ByVal b As Object)
        [Do](Sub() b.PerformClick())
    End Sub

    ''' <summary>Types a character into a control, as its KeyPress handlers see it.</summary>
    Sub Key(ByVal c As Control, ByVal ch As Char)
        [Do](Sub() GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {New KeyPressEventArgs(ch)}))
    End Sub

    Sub Enter(ByVal c As Control, ByVal text As String)
        [Do](Sub() c.Text = text)
        Key(c, ChrW(13))
    End Sub

    Function Info() As String
        Return [Get](Function() Main.InfoBox.Text)
    End Function
End Module
