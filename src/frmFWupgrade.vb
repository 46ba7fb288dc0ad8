' Runs a firmware upgrade of a controller from a user-chosen .bin file over the Communication
' link. Loading the form reads the controller version and enables file selection only when its
' first version byte is 2. Choosing a file checks its name prefix, stores its path and size, and
' computes a CRC-16 over it; the start button then runs StartProgramSequence. That sequence
' switches the device into its boot loader, erases flash for the file size, streams the file in
' fixed-size packets each checked by an echoed 8-bit sum, has the device echo the file CRC, and
' finally leaves boot mode. binFile, FileSize and CRCregister carry the file-selection results
' into programming, so a file must be chosen first.
Imports System.IO

Public Class frmFWupgrade
    ''' <summary>
    ''' Set only on load when the first version byte is 2; when false, StartProgramSequence skips
    ''' the boot-entry handshake and uses whatever Comm already holds.
    ''' </summary>
    Private DetectAppVersion As Boolean = False
    Public Comm As Communication

    Dim binFile As String
    Dim binFileName As String
    Dim FileSize As UInt32

    ''' <summary>
    ''' CRC-16 of the file bytes (reflected polynomial &amp;HA001, start &amp;HFFFF, no final XOR),
    ''' filled by CalculateCRC16 and sent after the last packet, where the device must echo it back.
    ''' </summary>
    Dim CRCregister As UInt16 = &HFFFF
    Dim crcFW As UInt16 = 0


    ''' <summary>
    ''' Data bytes per packet; StartProgramSequence lowers this field for the final partial packet,
    ''' but the For loop's step was fixed when the loop began, so the loop still advances by 56.
    ''' </summary>
    Dim PacketSize As Long = 56

    ''' <summary>
    ''' Shared by CalculateCRC16 and StartProgramSequence; each opens its own stream on binFile and
    ''' stores it here.
    ''' </summary>
    Private fileStream As FileStream
    Private reader As BinaryReader
    Private CRCreader As BinaryReader

    Dim I2CAddress As Byte
    Private Sub frmFWupgrade_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rx(4) As Byte
        Dim mdSet As UInt32
        Dim Blen(4) As Byte
        ' rx receives the four version bytes shown in the label; rx(0) alone decides whether file
        ' selection is enabled.
        NanoCommander.GetControllerVersion(rx, mdSet, Blen)
        lblVerionInfo.Text = String.Format("Current RS08g2 FW: {0}.{1}.{2}.{3}", rx(0), rx(1), rx(2), rx(3))
        If rx(0) = "2" Then
            btnSelectFile.Enabled = True
            DetectAppVersion = True
        Else
            MessageBox.Show("Device is not g2!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and runs every byte through the bitwise CRC in CRCregister,
    ''' while crcFW is advanced in parallel with a byte-wise 16-bit CRC step.
    ''' </summary>
    Private Sub CalculateCRC16()
        Dim RxBuf() As Byte
        Dim i As Long
        Dim j As Byte
        Dim ch As Byte
        i = 0
        CRCregister = &HFFFF
        crcFW = 0
        fileStream = IO.File.OpenRead(binFile)
        CRCreader = New BinaryReader(fileStream)
        RxBuf = CRCreader.ReadBytes(FileSize)
        For i = 0 To FileSize - 1
            ch = RxBuf(i)
            ' Each byte is XORed into the low byte, then eight right shifts follow, XORing &HA001
            ' whenever the bit shifted out was 1.
            CRCregister = CRCregister Xor ch
            For j = 0 To 7
                If (CRCregister And &H1) Then
                    CRCregister >>= 1
                    CRCregister = CRCregister Xor &HA001
                Else
                    CRCregister >>= 1
                End If
            Next
            crcFW = (crcFW >> 8) Or (crcFW << 8)
            crcFW = crcFW Xor ch
            crcFW = crcFW Xor ((crcFW And 255) >> 4)
            crcFW = crcFW Xor (crcFW << 12)
            crcFW = crcFW Xor ((crcFW And 255) << 5)
        Next
        CRCreader.Close()
        ' Continues crcFW over FileSize Mod 50 bytes of &HFF; a 1010-byte file adds 10 such bytes,
        ' a 1000-byte file none.
        For i = 0 To FileSize Mod 50 - 1
            ch = 255
            crcFW = (crcFW >> 8) Or (crcFW << 8)
            crcFW = crcFW Xor ch

            crcFW = crcFW Xor ((crcFW And 255) >> 4)
            crcFW = crcFW Xor (crcFW << 12)
            crcFW = crcFW Xor ((crcFW And 255) << 5)
        Next
        fileStream.Close()
    End Sub
    ''' <summary>
    ''' Accepts a name whose text before the first underscore is exactly RS08g2: RS08g2_v1.bin
    ''' passes, while RS08g2.bin fails because without an underscore the whole name is the first
    ''' token.
    ''' </summary>
    Private Function VerifyFileNameMatch(ByVal FileName As String) As Boolean
        Dim BinFileNameTokens() As String
        BinFileNameTokens = Split(FileName, "_")
        If BinFileNameTokens(0) = "RS08g2" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Drives the boot-loader protocol step by step and returns False at the first failed or
    ''' mismatching reply, leaving the reason in lblBoloStatus. Commands go out with SendOnly or
    ''' SendDirect, and each check is an F9-prefixed query through SensAndRecived whose reply bytes
    ''' are compared with expected values. The sleeps give the device time to act before each check.
    ''' </summary>
    Private Function StartProgramSequence() As Boolean
        Dim tx() As Byte
        Dim rx(20) As Byte
        Dim i As Long
        Dim i1 As Long
        Dim bHighByte, bLowByte As Byte
        Dim rxP() As Byte
        Dim txP(56) As Byte
        Dim fsCRC As Byte = 0

        ' ----------start from Bolo operations ---------------
        If (DetectAppVersion = True) Then
            Comm = NanoCommander.Comm
            ' The boot-entry command's F9 06 reply must echo &H78 at byte 0 and return &H12 and
            ' &H34 swapped, at bytes 5 and 4.
            tx = {&HFA, &H3, &H78, &H12, &H34}
            Comm.SendOnly(tx, 5)
            Threading.Thread.Sleep(5)
            tx = {&HF9, &H6}
            If (Comm.SensAndRecived(tx, 2, rx, 6) = False) Then 'BootGet command
                lblBoloStatus.Text = "Failed on Bolo command try!"
                lblBoloStatus.Update()
                Return False
            End If
            If ((rx(0) <> &H78) Or (rx(4) <> &H34) Or (rx(5) <> &H12)) Then
                lblBoloStatus.Text = "Failed on Bolo command response!"
                lblBoloStatus.Update()
                Return False
            End If
        End If
        ' Waits for the device to restart into boot mode, then polls its state up to five times
        ' for 23 45 45. A link failure waits 500 ms before the next try, a wrong reply retries at
        ' once, and when no try succeeds the loop ends with i = 5.
        Threading.Thread.Sleep(2000)
        '--------status check for bolo cpu activation-----------------
        For i = 0 To 4
            tx = {&HF9, &H3}
            If (Comm.SensAndRecived(tx, 2, rx, 3) = False) Then
                Threading.Thread.Sleep(500)
            Else
                If ((rx(0) = &H23) And (rx(1) = &H45) And (rx(2) = &H45)) Then Exit For
            End If
        Next
        If (i > 4) Then
            lblBoloStatus.Text = "Failed on Bolo FW operation!"
            lblBoloStatus.Update()
            Return False
        End If
        ' ----------------fun with bolo's protocol FW start operation---------------
        '---------------padding section---------------------------
        Dim bPadding As Int64 = 0
        ' Bytes of &HFF that fill the last packet to full size: a 1000-byte file leaves 1000 Mod
        ' 56 = 48, so bPadding = 8; a multiple of 56 needs none.
        If ((FileSize Mod PacketSize) > 0) Then
            bPadding = PacketSize - FileSize Mod PacketSize
        End If
        '---preperation for bolo command 
        Dim blBinFileSize As Byte = ((&HFF) And (FileSize >> 24))
        Dim bmBinFileSize As Byte = ((&HFF) And (FileSize >> 16))
        Dim bhBinFileSize As Byte = ((&HFF) And (FileSize >> 8))
        Dim blhBinFileSize As Byte = ((&HFF) And (FileSize))
        lblBoloStatus.Text = "Flase Erase"
        lblBoloStatus.Refresh()
        ' The erase command carries FileSize as four bytes, bits 24-31 first; the 3-second wait
        ' lets the erase finish, and the reply must be &H34 plus the lowest two size bytes.
        tx = {&HFA, &H5, &H23, blBinFileSize, bmBinFileSize, bhBinFileSize, blhBinFileSize}
        Comm.SendOnly(tx, 7)
        Threading.Thread.Sleep(3000)
        tx = {&HF9, &H3}      'boot state check command
        If (Comm.SensAndRecived(tx, 2, rx, 3) = False) Then
            lblBoloStatus.Text = "Failed on Bolo activation try!"
            lblBoloStatus.Update()
            Return False
        End If
        If ((rx(0) <> &H34) Or (rx(1) <> bhBinFileSize) Or (rx(2) <> blhBinFileSize)) Then
            lblBoloStatus.Text = "Failed on Bolo activation response!"
            lblBoloStatus.Update()
            Return False
        End If
        '---------preare read bin code to program section--------------------------
        fileStream = IO.File.OpenRead(binFile)
        reader = New BinaryReader(fileStream)
        '-------------progress bar---------
        ProgressBar1.Enabled = True
        ProgressBar1.Visible = True
        ' / divides as floating point and the result is rounded into the integer Maximum: 1000
        ' bytes gives 17.86 + 5, stored as 23.
        ProgressBar1.Maximum = (FileSize / PacketSize) + 5
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1
        '-------------------------
        Dim iCount As Long = 0
        Dim ilowAdd, ihighAdd As Byte
        Dim usCRC As Byte = 0
        Dim bPaddingPacketEn As Boolean = False
        ' Keeps the full size so the length byte stays 5 + 56 = 61 even for the last packet, whose
        ' shorter read plus padding still fills a full packet.
        Dim PacketSizeN As Long = PacketSize
        For i = 0 To FileSize Step PacketSize
            ' Needed because the loop limit is inclusive: for a 112-byte file i also reaches 112,
            ' where no data remains.
            If (i >= FileSize) Then Exit For
            lblBoloStatus.Text = String.Format("Send Data {0} Bytes (Total {1})", i, FileSize)
            lblBoloStatus.Update()
            ' Only the last packet of a file that is not a multiple of 56 is shortened, to
            ' FileSize minus i bytes; a 1000-byte file ends with 48 file bytes followed by 8 bytes
            ' of &HFF from txP.
            If (((i + PacketSize) > FileSize) And (bPadding > 0)) Then
                PacketSize = PacketSize - bPadding
                bPaddingPacketEn = True
                For i1 = 0 To bPadding
                    txP(i1) = &HFF
                Next
            End If
            '----------read bin file bytes section---------------
            rxP = reader.ReadBytes(PacketSize)
            '--------CRC error detaction section-----
            usCRC = 0
            ' usCRC is the packet's byte sum modulo 256, padding included, so each &HFF padding
            ' byte lowers it by 1; data 10 F5 sums to &H105, kept as &H05.
            Dim CRCCheck As UInt16 = 0
            For i1 = 0 To PacketSize - 1
                CRCCheck = usCRC
                CRCCheck += rxP(i1)
                usCRC = Convert.ToByte(&HFF And CRCCheck)
            Next
            If (bPaddingPacketEn = True) Then
                For i1 = 0 To (bPadding - 1)
                    CRCCheck = usCRC
                    CRCCheck += txP(i1)
                    usCRC = Convert.ToByte(&HFF And CRCCheck)
                Next
            End If
            '-------------------------------------
            ilowAdd = (&HFF And (iCount >> 8))
            ihighAdd = (&HFF And (iCount))
            ' i3 counts link failures and i1 counts wrong replies for this packet; both restart at
            ' 0 per packet, and the fifth failure of either kind aborts. Each retry jumps to begin
            ' and resends the same header, data and padding, as rxP is not read again.
            Dim i3 As Long = 0
            i1 = 0
            '----------begin i2C send operation lable
begin:
            '------------tx packet vector----------------
            tx = {&HFA, 5 + PacketSizeN, &H45, &H0, usCRC, ilowAdd, ihighAdd}
            Comm.SendOnly(tx, 7)
            Comm.SendDirect(rxP, PacketSize)
            If (bPaddingPacketEn = True) Then Comm.SendDirect(txP, bPadding)
            Threading.Thread.Sleep(100)
            tx = {&HF9, &H3}      'boot state check command
            If (Comm.SensAndRecived(tx, 2, rx, 3) = False) Then
                i3 = i3 + 1
                If (i3 > 4) Then
                    lblBoloStatus.Text = "Failed on Bolo packets send try!"
                    lblBoloStatus.Update()
                    Return False
                End If
                Threading.Thread.Sleep(100)
                GoTo begin
            End If
            fsCRC = usCRC

            ' A good reply is &H45, 0 and this packet's checksum, confirming the device summed the
            ' same bytes.
            If ((rx(0) <> &H45) Or (rx(1) <> 0) Or (rx(2) <> usCRC)) Then
                i1 = i1 + 1
                If (i1 > 4) Then
                    lblBoloStatus.Text = "Failed on Bolo packets send response!"
                    lblBoloStatus.Update()
                    Return False
                End If
                Threading.Thread.Sleep(100)
                GoTo begin
            End If
            '----------code section end--------
            ProgressBar1.Value = iCount
            iCount = iCount + 1
        Next
        '----------crc send section--------------
        bHighByte = (&HFF And (CRCregister >> 8))
        bLowByte = (&HFF And (CRCregister))
        tx = {&HFA, 5, &H67, &H0, &H0, bHighByte, bLowByte}
        Comm.SendOnly(tx, 7)

        Threading.Thread.Sleep(1000)
        tx = {&HF9, &H3}      'boot state check command
        If (Comm.SensAndRecived(tx, 2, rx, 3) = False) Then
            lblBoloStatus.Text = "Failed on Bolo crc try!"
            lblBoloStatus.Update()
            Return False
        End If
        If ((rx(0) <> &H67) Or (rx(1) <> bHighByte) Or (rx(2) <> bLowByte)) Then
            lblBoloStatus.Text = "Failed on Bolo crc response!"
            lblBoloStatus.Update()
            Return False
        End If
        ProgressBar1.Value = ProgressBar1.Maximum

        tx = {&HFA, 5, &H67, &H0, &H0, &H0, &H0}      'send 0 to end boot mode
        Comm.SendOnly(tx, 7)
        Threading.Thread.Sleep(2000)
        reader.Close()
        fileStream.Close()
        Dim bNewFW(4) As Byte
        Dim bMDev(4) As Byte
        Dim bBLen(2) As Byte
        Dim bNewMD As UInt32
        ' If reading the version after the restart throws, the upgrade still returns True with
        ' only "End" shown; otherwise the label shows the four bytes placed in bMDev.
        Try
            bNewFW = Comm.ControllerVersion(bMDev, bNewMD, bBLen)
        Catch ex As Exception
            lblBoloStatus.Text = "End"
            Return True
        End Try
        lblBoloStatus.Text = "Successfully completed"
        lblBoloStatus.Update()
        lblVerionInfo.Text = String.Format("Updated to RS08g2 FW: {0}.{1}.{2}.{3}", bMDev(0), bMDev(1), bMDev(2), bMDev(3))
        Return True
    End Function

    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        OpenFileDialog1.Filter = "Firmware Files(*.bin)|*.bin"
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub btnStartUpgrade_Click(sender As Object, e As EventArgs) Handles btnStartUpgrade.Click
        ' The sequence runs on the UI thread and blocks message processing, so each control is
        ' repainted with Update before the work starts.
        btnClose.Enabled = False
        btnSelectFile.Enabled = False
        btnStartUpgrade.Enabled = False
        btnClose.Update()
        btnSelectFile.Update()
        btnStartUpgrade.Update()
        NanoCommander.SelectI2CAdd(I2CAddress)
        lblVerionInfo.Text = "Download FW, Please wait"
        lblVerionInfo.Update()
        ' Only Close is enabled again afterwards; file selection and start stay disabled here.
        If (True = StartProgramSequence) Then
        Else
            ' A failed sequence returns with the firmware file still open.
            If reader IsNot Nothing Then reader.Close()
        End If
        lblBoloStatus.Update()
        btnClose.Enabled = True
        btnClose.Update()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Runs when the dialog is confirmed. A zero-length file or a name without the RS08g2 prefix
    ''' leaves the start button untouched, and the CRC is computed now so it is ready before
    ''' programming.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        binFile = OpenFileDialog1.FileName
        If (binFile.Length > 0) Then
            txtFilePath.Text = binFile
            FileSize = FileLen(binFile)
            If (FileSize > 0) Then
                binFileName = Path.GetFileName(binFile)
                If (VerifyFileNameMatch(binFileName) = True) Then
                    CalculateCRC16()
                    btnStartUpgrade.Enabled = True
                    btnStartUpgrade.Update()
                Else
                    MessageBox.Show("File name not match to device!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub


End Class
