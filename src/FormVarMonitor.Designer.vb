<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVarMonitor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbRender = New System.Windows.Forms.CheckBox
        Me.bStartSample = New System.Windows.Forms.Button
        Me.cbLogging = New System.Windows.Forms.CheckBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.bSelectLogFile = New System.Windows.Forms.Button
        Me.TextBoxLogFilename = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonBrowseVarList = New System.Windows.Forms.Button
        Me.TextBoxVarListFile = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.VarNumber = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.VarName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.VarValue = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.OpenFileDialogVarList = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.bSelectLogFile)
        Me.Panel1.Controls.Add(Me.TextBoxLogFilename)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ButtonBrowseVarList)
        Me.Panel1.Controls.Add(Me.TextBoxVarListFile)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(656, 78)
        Me.Panel1.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbRender)
        Me.GroupBox1.Controls.Add(Me.bStartSample)
        Me.GroupBox1.Controls.Add(Me.cbLogging)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Location = New System.Drawing.Point(403, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 70)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'cbRender
        '
        Me.cbRender.AutoSize = True
        Me.cbRender.Checked = True
        Me.cbRender.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRender.Location = New System.Drawing.Point(133, 22)
        Me.cbRender.Name = "cbRender"
        Me.cbRender.Size = New System.Drawing.Size(61, 17)
        Me.cbRender.TabIndex = 19
        Me.cbRender.Text = "Render"
        Me.cbRender.UseVisualStyleBackColor = True
        '
        'bStartSample
        '
        Me.bStartSample.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bStartSample.Location = New System.Drawing.Point(3, 44)
        Me.bStartSample.Name = "bStartSample"
        Me.bStartSample.Size = New System.Drawing.Size(242, 23)
        Me.bStartSample.TabIndex = 18
        Me.bStartSample.Text = "Start sampling"
        Me.bStartSample.UseVisualStyleBackColor = True
        '
        'cbLogging
        '
        Me.cbLogging.AutoSize = True
        Me.cbLogging.Location = New System.Drawing.Point(196, 22)
        Me.cbLogging.Name = "cbLogging"
        Me.cbLogging.Size = New System.Drawing.Size(44, 17)
        Me.cbLogging.TabIndex = 17
        Me.cbLogging.Text = "Log"
        Me.cbLogging.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(48, 20)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(54, 20)
        Me.NumericUpDown1.TabIndex = 0
        Me.NumericUpDown1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Interval:                    (ms)"
        '
        'bSelectLogFile
        '
        Me.bSelectLogFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bSelectLogFile.Location = New System.Drawing.Point(311, 42)
        Me.bSelectLogFile.Margin = New System.Windows.Forms.Padding(2)
        Me.bSelectLogFile.Name = "bSelectLogFile"
        Me.bSelectLogFile.Size = New System.Drawing.Size(87, 23)
        Me.bSelectLogFile.TabIndex = 19
        Me.bSelectLogFile.Text = "Browse"
        Me.bSelectLogFile.UseVisualStyleBackColor = True
        '
        'TextBoxLogFilename
        '
        Me.TextBoxLogFilename.AcceptsReturn = True
        Me.TextBoxLogFilename.Location = New System.Drawing.Point(62, 44)
        Me.TextBoxLogFilename.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxLogFilename.Name = "TextBoxLogFilename"
        Me.TextBoxLogFilename.Size = New System.Drawing.Size(245, 20)
        Me.TextBoxLogFilename.TabIndex = 17
        Me.TextBoxLogFilename.Text = "VarSamples.log"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 47)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Logfile:"
        '
        'ButtonBrowseVarList
        '
        Me.ButtonBrowseVarList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonBrowseVarList.Location = New System.Drawing.Point(311, 8)
        Me.ButtonBrowseVarList.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonBrowseVarList.Name = "ButtonBrowseVarList"
        Me.ButtonBrowseVarList.Size = New System.Drawing.Size(87, 23)
        Me.ButtonBrowseVarList.TabIndex = 16
        Me.ButtonBrowseVarList.Text = "Browse"
        Me.ButtonBrowseVarList.UseVisualStyleBackColor = True
        '
        'TextBoxVarListFile
        '
        Me.TextBoxVarListFile.AcceptsReturn = True
        Me.TextBoxVarListFile.Location = New System.Drawing.Point(62, 10)
        Me.TextBoxVarListFile.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxVarListFile.Name = "TextBoxVarListFile"
        Me.TextBoxVarListFile.Size = New System.Drawing.Size(245, 20)
        Me.TextBoxVarListFile.TabIndex = 14
        Me.TextBoxVarListFile.Text = "var_list.nvf"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(5, 13)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 17)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Preset:"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.VarNumber, Me.VarName, Me.VarValue})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Location = New System.Drawing.Point(0, 78)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(656, 375)
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'VarNumber
        '
        Me.VarNumber.Text = "VarNumber"
        Me.VarNumber.Width = 50
        '
        'VarName
        '
        Me.VarName.Text = "VarName"
        Me.VarName.Width = 150
        '
        'VarValue
        '
        Me.VarValue.Text = "VarValue"
        Me.VarValue.Width = 200
        '
        'OpenFileDialogVarList
        '
        Me.OpenFileDialogVarList.FileName = "*.nvf"
        Me.OpenFileDialogVarList.RestoreDirectory = True
        Me.OpenFileDialogVarList.Title = "Open Var File"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "log"
        Me.SaveFileDialog1.OverwritePrompt = False
        Me.SaveFileDialog1.Title = "Save sampled data to"
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        '
        'FormVarMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(656, 453)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormVarMonitor"
        Me.Text = "FormVarMonitor"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents VarNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents VarName As System.Windows.Forms.ColumnHeader
    Friend WithEvents VarValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonBrowseVarList As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVarListFile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialogVarList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents bSelectLogFile As System.Windows.Forms.Button
    Friend WithEvents TextBoxLogFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bStartSample As System.Windows.Forms.Button
    Friend WithEvents cbLogging As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cbRender As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
End Class
