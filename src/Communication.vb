Imports System.IO.Ports

''' <summary>
''' The link to the controller through the serial-to-I2C adapter. The adapter takes three frames
''' on the serial line: "V" asks its own version (4 bytes back), "W" addr count data writes count
''' bytes to the controller at addr, and "R" addr count reads count bytes from it. A controller
''' that is not there gives no answer, so a read ends in a timeout.
''' </summary>
Public Class Communication

    Const NANO_GET_VERSION As Byte = 19
    Const NANO_EXTENDED_COMMAND As Byte = 248
    ''' <summary>
    ''' Byte 0 of a controller's reply echoes the code it executed; this value instead means that
    ''' it refused the command.
    ''' </summary>
    Const REPLY_REFUSED As Byte = &HFF

    Public addr As Byte = &HA4
    Public comname As String = ""

    Private Port As New SerialPort()

    Public Function IsOpen() As Boolean
        Return Port.IsOpen
    End Function

    ''' <summary>
    ''' Closes the port and opens comname again; throws when it cannot be opened.
    ''' </summary>
    Public Sub ReopenPort()
        SyncLock Port
            If Port.IsOpen Then Port.Close()
            Port.PortName = comname
            Port.BaudRate = 115200
            Port.ReadTimeout = 300
            Port.WriteTimeout = 300
            Port.Open()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Fills Version(0..3) with the adapter's own version.
    ''' </summary>
    Public Sub AdapterVersion(ByRef Version() As Byte)
        SyncLock Port
            Send(New Byte() {AscW("V"c)}, 1)
            Receive(Version, 4)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Asks the controller for its version (command 19). Its reply holds the status from byte 0
    ''' to 5, the version from 6 to 9, the serial number from 10 to 13 (high byte first) and the
    ''' application from 14 to 15. Returns the whole reply.
    ''' </summary>
    Public Function ControllerVersion(ByRef Version() As Byte, ByRef SN As UInt32, ByRef Application() As Byte) As Byte()
        Dim Reply(15) As Byte
        ExecuteStandardCommand(NANO_GET_VERSION, 0, 0, Reply, 16, True)
        Array.Copy(Reply, 6, Version, 0, 4)
        SN = (CUInt(Reply(10)) << 24) Or (CUInt(Reply(11)) << 16) Or (CUInt(Reply(12)) << 8) Or Reply(13)
        Application(0) = Reply(14)
        Application(1) = Reply(15)
        Return Reply
    End Function

    ''' <summary>
    ''' Sends command, axis and the parameter (4 bytes, high byte first) to the controller and reads
    ''' ReplyLength bytes of its reply into Reply. With CheckReply a refused command throws.
    ''' </summary>
    Public Sub ExecuteStandardCommand(ByVal command As Byte, ByVal axis As Byte, ByVal parameter As Int32, ByRef Reply() As Byte, ByVal ReplyLength As Byte, ByVal CheckReply As Boolean)
        Dim tx() As Byte = {command, axis, CByte((parameter >> 24) And 255), CByte((parameter >> 16) And 255), CByte((parameter >> 8) And 255), CByte(parameter And 255)}
        SyncLock Port
            Write(tx, 6)
            Read(Reply, ReplyLength)
        End SyncLock
        If CheckReply And Reply(0) = REPLY_REFUSED Then Throw New Exception("Command " & command & " refused by the controller")
    End Sub

    ''' <summary>
    ''' Sends code 248 followed by Count bytes of command and reads ReplyCount bytes of the reply:
    ''' the status at byte 2 and the values, two bytes each, from byte 6.
    ''' </summary>
    Public Sub ExecuteExtendedCommand(ByVal command() As Byte, ByVal Count As Byte, ByRef Reply() As Byte, ByVal ReplyCount As Byte, ByVal CheckReply As Boolean)
        Dim tx(Count) As Byte
        tx(0) = NANO_EXTENDED_COMMAND
        Array.Copy(command, 0, tx, 1, Count)
        SyncLock Port
            Write(tx, Count + 1)
            Read(Reply, ReplyCount)
        End SyncLock
        If CheckReply And Reply(0) = REPLY_REFUSED Then Throw New Exception("Extended command " & command(0) & " refused by the controller")
    End Sub

    ''' <summary>
    ''' Reads the reply to the last command again, as the status of the device.
    ''' </summary>
    Public Sub AskAndReadReply(ByRef Reply() As Byte, ByVal Count As Byte)
        SyncLock Port
            Read(Reply, Count)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes Count bytes of tx to the controller and expects no reply.
    ''' </summary>
    Public Sub SendOnly(ByVal tx() As Byte, ByVal Count As Integer)
        SyncLock Port
            Write(tx, Count)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes raw data that continues the frame begun by SendOnly.
    ''' </summary>
    Public Sub SendDirect(ByVal data() As Byte, ByVal Count As Integer)
        SendOnly(data, Count)
    End Sub

    ''' <summary>
    ''' Writes tx and reads RxCount bytes into rx; returns False instead of throwing.
    ''' </summary>
    Public Function SensAndRecived(ByVal tx() As Byte, ByVal TxCount As Integer, ByRef rx() As Byte, ByVal RxCount As Integer) As Boolean
        Try
            SyncLock Port
                Write(tx, TxCount)
                Read(rx, RxCount)
            End SyncLock
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Write(ByVal data() As Byte, ByVal Count As Integer)
        Dim frame(Count + 2) As Byte
        frame(0) = AscW("W"c)
        frame(1) = addr
        frame(2) = CByte(Count)
        Array.Copy(data, 0, frame, 3, Count)
        Send(frame, Count + 3)
    End Sub

    Private Sub Read(ByRef Reply() As Byte, ByVal Count As Integer)
        Send(New Byte() {AscW("R"c), addr, CByte(Count)}, 3)
        Receive(Reply, Count)
    End Sub

    Private Sub Send(ByVal frame() As Byte, ByVal Count As Integer)
        If Not Port.IsOpen Then Throw New Exception("Port " & comname & " is not open")
        Port.DiscardInBuffer()
        Port.Write(frame, 0, Count)
    End Sub

    Private Sub Receive(ByRef Reply() As Byte, ByVal Count As Integer)
        Dim Got As Integer = 0
        Try
            While Got < Count
                Got += Port.Read(Reply, Got, Count - Got)
            End While
        Catch ex As TimeoutException
            Throw New Exception("No answer from device at address 0x" & Hex(addr))
        End Try
    End Sub

End Class
