' Holds the form's shared state: a Communication object, option flags, version buffers, a velocity
' test table and an integer index list. Also holds the constructor, which builds the designer
' controls, and disposal, which releases designer components before base cleanup.
Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    'Serial Port
    Private STATUS_ENABLE As Byte() = {2, &H20}

    Public Comm As New Communication

    'String Tables
    Private StandardCommands As String() = {"invalid", "move", "moveto", "invalid", "home", "invalid", "invalid", "openloop", "calibrate", "sleep", "invalid", "setposition", "setfrequency", "saveparamaters", "restoreparameters", "invalid", "invalid", "enable", "invalid", "getversion", "invalid", "invalid", "invalid", "setshutter", "setiris", "limittime", "setshuttercurrent", "setiriscurrent", "setgain", "setdeadzone", "invalid", "setcalibrationvelocity", "setoffset", "setvelocity", "setled", "setledlevel", "graduate"}
    Private Initialized As Boolean = False
    Private ReportFailureEnabled As Boolean = False

    Private ADC8Bit As Boolean = False
    Private ShowRawFrequency As Boolean = False
    Private EnableLog As Boolean = True
    Private ScriptWriteAsLine As Boolean = False

    ''' <summary>
    ''' VB bounds are inclusive, so this table has 2001 rows of 4 columns.
    ''' </summary>
    Dim VelTestResults(2000, 3) As Double

    ''' <summary>
    ''' Upper bound 4 gives five bytes, indices 0 through 4.
    ''' </summary>
    Dim AdapterVersion(4) As Byte
    Dim ControllerVersion(4) As Byte

    Dim VaribaleInFloat As Integer() = {3, 4, 13, 14, 15, 17, 18, 19, 20, 21}
    Dim FloatVariableID As Integer = 60

    Dim ProcessingOpenLoopCommand As Boolean = False

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components are released only on an explicit dispose, and only
        ' once the designer has created them.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so base form cleanup happens even when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
