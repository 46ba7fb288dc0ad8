' Declares the fields of a partial Windows Forms class: a table of Byte command codes and status
' masks, form-level state for axis, logging, serial number, layout and settings, and WithEvents
' references to the form's controls. Every field here starts at its language default (Nothing, 0
' or False), except PortIndex, which starts at -1. Control and array fields are Nothing until
' assigned, so any method reading them must run only after they are set. The Const and Dim members
' have no access modifier, so they are Private to the class, while the control fields are Friend.
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IContainer field that, like every reference field here, is Nothing until assigned, so check
    ''' it before calling members on it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Constants"
    ''' <summary>
    ''' Each command code is a Byte constant, so it fits in one byte of 0 to 255. The values 1
    ''' through 20 run without gaps, then jump to 23, 24, 25, 31, 36, 59, 248, 64 and 65.
    ''' </summary>
    Const NANO_CMND_MOVE As Byte = 1
    Const NANO_CMND_MOVETO As Byte = 2
    Const NANO_CMND_FREQSEARCH As Byte = 3
    Const NANO_CMND_HOME As Byte = 4
    Const NANO_CMND_DELAY As Byte = 5
    Const NANO_CMND_SETDIR As Byte = 6
    Const NANO_CMND_SETCMND As Byte = 7
    Const NANO_CMND_CALIBRATE As Byte = 8
    Const NANO_CMND_SLEEP As Byte = 9
    Const NANO_CMND_WAKE As Byte = 10
    Const NANO_CMND_SETPOS As Byte = 11
    Const NANO_CMND_SETFREQ As Byte = 12
    Const NANO_CMND_SAVE_PARAMS As Byte = 13
    Const NANO_CMND_RESTORE_PARAMS As Byte = 14
    Const NANO_CMND_SETSOFTHOME As Byte = 15
    Const NANO_CMND_SOFTHOME As Byte = 16
    Const NANO_CMND_ENABLE_MOTOR As Byte = 17
    Const NANO_CMND_DISABLE_MOTOR As Byte = 18
    Const NANO_GET_VERSION As Byte = 19
    Const NANO_SET_DIRECTION As Byte = 20
    ''' <summary>
    ''' No constant here uses 21 or 22. Before reusing a free number, check it against the whole
    ''' list, because two names with one value cannot be told apart by value.
    ''' </summary>
    Const NANO_SET_SHUTTER As Byte = 23
    Const NANO_SET_IRIS As Byte = 24
    Const NANO_LIMIT_TIME As Byte = 25
    Const NANO_SET_CALIBRATIONVELOCITY As Byte = 31
    Const NANO_GRADUATE As Byte = 36
    Const NANO_CMND_SET_ADDRESS As Byte = 59
    ''' <summary>
    ''' 248 is declared between 59 and 64, so the list is not in value order. It is the largest code
    ''' here and still inside the Byte range.
    ''' </summary>
    Const NANO_EXTENDED_COMMAND As Byte = 248
    Const NANO_SET_SERIAL As Byte = 64
    Const NANO_REPORT_VARS_ADDR As Byte = 65
    ''' <summary>
    ''' Each status constant has a single bit set (0x01 and 0x04), so they can be tested or combined
    ''' with And/Or on a status byte without overlapping. Their values equal command codes 1 and 4,
    ''' so a status mask and a command code must not be mixed by value.
    ''' </summary>
    Const STATUS_CONTROL_SOURCE As Byte = 1 '(0x01)
    Const STATUS_RESOLUTION As Byte = 4 '(0x04)
#End Region

#Region "Variables"
    ''' <summary>
    ''' axis is a Byte, so it starts at 0 and cannot hold negative values or values above 255. With
    ''' overflow checks on, converting an out-of-range number to it raises an OverflowException.
    ''' </summary>
    Dim axis As Byte
    ''' <summary>
    ''' WriteLog starts False and LogFile starts as Nothing. Setting the flag does not create the
    ''' writer, so code that writes through LogFile needs a non-Nothing writer first.
    ''' </summary>
    Dim WriteLog As Boolean
    Dim LogFile As System.IO.StreamWriter
    ''' <summary>
    ''' NVelTests starts at 0. Serial is a UInteger, which allows 0 to 4294967295 and no negative
    ''' values.
    ''' </summary>
    Dim NVelTests As Integer
    Dim Serial As UInteger

    'layout:
    Dim Application As String
    ''' <summary>
    ''' These layout arrays are declared without bounds, so each is Nothing, not empty, until it is
    ''' assigned or ReDim'd. Reading Length or indexing before that throws a NullReferenceException.
    ''' </summary>
    Dim LayoutSections() As String
    Dim LayoutSectionInds() As Integer
    Dim LayoutKeys() As String
    Dim LayoutVals() As String
    ''' <summary>
    ''' CurrentLayout starts as Nothing and CurrentLayoutNum starts at 0. Zero is also a valid
    ''' zero-based index, so the number alone cannot show that no layout has been chosen.
    ''' </summary>
    Dim CurrentLayout As String
    Dim CurrentLayoutNum As Integer
    ''' <summary>
    ''' RequiredApplication is Nothing until assigned. Comparing it with = treats Nothing like an
    ''' empty string, but calling instance methods on it throws.
    ''' </summary>
    Dim RequiredApplication As String
    ''' <summary>
    ''' The four display and feedback flags all start False.
    ''' </summary>
    Dim OpenLoopFeedback As Boolean
    Dim DisplayAdcs As Boolean
    Dim DisplayPosition As Boolean
    Dim DisplayAdcsFeedback As Boolean

    'setting file and setting control:
    Dim SettingFile As String
    ''' <summary>
    ''' PortIndex starts at -1, which is not a valid zero-based list index. Code that uses it as an
    ''' index must check for -1 first, or indexing a list with it throws.
    ''' </summary>
    Dim PortIndex As Integer = -1
#End Region

#Region "Controls"
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Friend
    ''' makes each reference visible across the assembly.
    ''' </summary>
    Friend WithEvents ComboBoxPort As System.Windows.Forms.ComboBox
    Friend WithEvents PanelConnect As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAddress As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonInfo As System.Windows.Forms.Button
    Friend WithEvents PanelScript As System.Windows.Forms.Panel
    Friend WithEvents ButtonBrowseScript As System.Windows.Forms.Button
    Friend WithEvents ButtonScript As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxScript As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialogScript As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a thread-pool thread. Controls must not be
    ''' touched from DoWork directly; ReportProgress and RunWorkerCompleted raise their events on
    ''' the thread that started the worker.
    ''' </summary>
    Friend WithEvents BackgroundWorkerScript As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBoxScriptProgress As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPosition As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLoopCount As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A ProgressBar rejects a Value outside Minimum..Maximum with an ArgumentOutOfRangeException,
    ''' so clamp any computed progress before assigning it.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must lie within Minimum..Maximum, or the setter throws.
    ''' Convert it explicitly when passing it into Byte or Integer parameters.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a TrackBar Value outside its Minimum..Maximum range throws. Its value is an
    ''' Integer, so wider command values must be scaled or clamped first.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents ButtonCommander As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonInputs As System.Windows.Forms.RadioButton
    Friend WithEvents PanelResolution As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonAB5 As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonAB1 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelOpenFreq As System.Windows.Forms.Panel
    Friend WithEvents ButtonSetFrequency As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFrequency As System.Windows.Forms.TextBox
    Friend WithEvents PanelCommand As System.Windows.Forms.Panel
    Friend WithEvents ButtonOpenLoopCommandZero As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOpenLoopCommand As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCommandRange As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like TrackBar1, this slider only accepts Integer values inside its own Minimum..Maximum
    ''' range.
    ''' </summary>
    Friend WithEvents TrackBarOpenLoopCommand As System.Windows.Forms.TrackBar
    Friend WithEvents PanelOpenLoop As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelOpenIicCommand As System.Windows.Forms.Panel
    Friend WithEvents ButtonIicCommand As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextBoxIicParameter As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxIicCode As System.Windows.Forms.TextBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents ButtonReadVar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxReadValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxReadVar As System.Windows.Forms.TextBox
    Friend WithEvents PanelOpenCalibrate As System.Windows.Forms.Panel
    Friend WithEvents ButtonOpenCalibrate As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOpenFrequency As System.Windows.Forms.TextBox
    Friend WithEvents PanelShutter As System.Windows.Forms.Panel
    Friend WithEvents ButtonShutterOpen As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShutterStatus As System.Windows.Forms.TextBox
    Friend WithEvents ButtonShutterClose As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCalibrationStatus As System.Windows.Forms.TextBox
    Friend WithEvents PanelThreePositions As System.Windows.Forms.Panel
    Friend WithEvents ButtonShutterRight As System.Windows.Forms.Button
    Friend WithEvents ButtonShutterMiddle As System.Windows.Forms.Button
    Friend WithEvents ButtonShutterLeft As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    ''' <summary>
    ''' A single ToolTip component supplies hover text for many controls, with one entry set per
    ''' control through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents bReconnect As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    ''' <summary>
    ''' A RichTextBox keeps all appended text in memory. Repeated appends make it grow until it is
    ''' cleared.
    ''' </summary>
    Friend WithEvents InfoBox As System.Windows.Forms.RichTextBox
    Friend WithEvents btnFwUpgrade As System.Windows.Forms.Button
#End Region

End Class
