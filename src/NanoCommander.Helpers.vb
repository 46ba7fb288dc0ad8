' Hands stored controller details (the raw-frequency flag, version bytes, serial number and I2C
' address) back to callers through return values or ByRef parameters, and shows failure messages
' while reporting is enabled.
Partial Public Class NanoCommander
    Inherits System.Windows.Forms.Form

    Function GetRS08g2() As Boolean
        Return ShowRawFrequency
    End Function

    ''' <summary>
    ''' Version needs at least four elements, or writing its elements throws.
    ''' </summary>
    Sub GetControllerVersion(ByRef Version() As Byte, ByRef SN As UInt32, ByRef Application() As Byte)
        Version(0) = ControllerVersion(0)
        Version(1) = ControllerVersion(1)
        Version(2) = ControllerVersion(2)
        Version(3) = ControllerVersion(3)
        SN = Serial
    End Sub

    Sub SelectI2CAdd(ByRef Add As Byte)
        Add = Comm.addr
    End Sub

    Private Sub ReportFailure(ByVal Message As String)
        If ReportFailureEnabled Then
            MessageBox.Show(Message)
            ' Once the link is closed, this disables reporting, so a run of failed calls shows one
            ' message instead of one per call.
            ReportFailureEnabled = Comm.IsOpen()
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
