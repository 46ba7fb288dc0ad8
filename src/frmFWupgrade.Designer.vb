<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWupgrade
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.btnStartUpgrade = New System.Windows.Forms.Button()
        Me.lblBoloStatus = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblVerionInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Enabled = False
        Me.btnSelectFile.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectFile.Location = New System.Drawing.Point(12, 74)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(114, 40)
        Me.btnSelectFile.TabIndex = 1
        Me.btnSelectFile.Text = "Browse"
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(11, 118)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(527, 20)
        Me.txtFilePath.TabIndex = 2
        '
        'btnStartUpgrade
        '
        Me.btnStartUpgrade.Enabled = False
        Me.btnStartUpgrade.FlatAppearance.BorderColor = System.Drawing.Color.Lime
        Me.btnStartUpgrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartUpgrade.Location = New System.Drawing.Point(12, 144)
        Me.btnStartUpgrade.Name = "btnStartUpgrade"
        Me.btnStartUpgrade.Size = New System.Drawing.Size(115, 40)
        Me.btnStartUpgrade.TabIndex = 3
        Me.btnStartUpgrade.Text = "Upgrade FW"
        Me.btnStartUpgrade.UseVisualStyleBackColor = True
        '
        'lblBoloStatus
        '
        Me.lblBoloStatus.AutoSize = True
        Me.lblBoloStatus.Location = New System.Drawing.Point(144, 158)
        Me.lblBoloStatus.Name = "lblBoloStatus"
        Me.lblBoloStatus.Size = New System.Drawing.Size(145, 13)
        Me.lblBoloStatus.TabIndex = 4
        Me.lblBoloStatus.Text = "Select FW bin file to dowload"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 190)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(527, 23)
        Me.ProgressBar1.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(406, 236)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(115, 40)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblVerionInfo
        '
        Me.lblVerionInfo.AutoSize = True
        Me.lblVerionInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblVerionInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVerionInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblVerionInfo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblVerionInfo.Location = New System.Drawing.Point(12, 46)
        Me.lblVerionInfo.Name = "lblVerionInfo"
        Me.lblVerionInfo.Size = New System.Drawing.Size(55, 16)
        Me.lblVerionInfo.TabIndex = 7
        Me.lblVerionInfo.Text = "Label1"
        '
        'frmFWupgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 295)
        Me.Controls.Add(Me.lblVerionInfo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblBoloStatus)
        Me.Controls.Add(Me.btnStartUpgrade)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.btnSelectFile)
        Me.Name = "frmFWupgrade"
        Me.Text = "FW upgrade"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelectFile As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnStartUpgrade As System.Windows.Forms.Button
    Friend WithEvents lblBoloStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblVerionInfo As System.Windows.Forms.Label
End Class
