<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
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
        Me.components = New System.ComponentModel.Container()
        Me.chKarta = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblDir = New System.Windows.Forms.Label()
        Me.lstVideoSources = New System.Windows.Forms.ListBox()
        Me.cmbSM = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DirectoryBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.cmbGrid = New System.Windows.Forms.ComboBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ddf = New System.Windows.Forms.GroupBox()
        Me.LookForDirectory = New System.Windows.Forms.Button()
        Me.TargetDirectory = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnGE = New System.Windows.Forms.CheckBox()
        Me.ddBaudRate = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddPort = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SP = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        Me.ddf.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'chKarta
        '
        Me.chKarta.AutoSize = True
        Me.chKarta.Location = New System.Drawing.Point(34, 729)
        Me.chKarta.Name = "chKarta"
        Me.chKarta.Size = New System.Drawing.Size(165, 17)
        Me.chKarta.TabIndex = 1
        Me.chKarta.Text = "Use map during datasampling"
        Me.chKarta.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(286, 241)
        Me.Button1.MaximumSize = New System.Drawing.Size(75, 30)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 30)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblDir
        '
        Me.lblDir.AutoSize = True
        Me.lblDir.Location = New System.Drawing.Point(40, 587)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.Size = New System.Drawing.Size(22, 13)
        Me.lblDir.TabIndex = 9
        Me.lblDir.Text = "C:\"
        Me.lblDir.Visible = False
        '
        'lstVideoSources
        '
        Me.lstVideoSources.FormattingEnabled = True
        Me.lstVideoSources.Location = New System.Drawing.Point(28, 591)
        Me.lstVideoSources.Name = "lstVideoSources"
        Me.lstVideoSources.Size = New System.Drawing.Size(421, 43)
        Me.lstVideoSources.TabIndex = 24
        '
        'cmbSM
        '
        Me.cmbSM.AutoCompleteCustomSource.AddRange(New String() {"GPS", "Manual", "Survey Wheel"})
        Me.cmbSM.FormattingEnabled = True
        Me.cmbSM.Location = New System.Drawing.Point(110, 564)
        Me.cmbSM.Name = "cmbSM"
        Me.cmbSM.Size = New System.Drawing.Size(152, 21)
        Me.cmbSM.TabIndex = 18
        Me.cmbSM.Text = "GPS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 564)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Sampling Mode"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(111, 685)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(152, 20)
        Me.TextBox1.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(34, 685)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Project Name"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.label3)
        Me.GroupBox3.Controls.Add(Me.label10)
        Me.GroupBox3.Controls.Add(Me.cmbData)
        Me.GroupBox3.Controls.Add(Me.cmbGrid)
        Me.GroupBox3.Location = New System.Drawing.Point(166, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(191, 149)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Grid"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(20, 75)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(38, 13)
        Me.label3.TabIndex = 11
        Me.label3.Text = "Datum"
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(20, 25)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(26, 13)
        Me.label10.TabIndex = 10
        Me.label10.Text = "Grid"
        '
        'cmbData
        '
        Me.cmbData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbData.FormattingEnabled = True
        Me.cmbData.Location = New System.Drawing.Point(23, 92)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(147, 21)
        Me.cmbData.TabIndex = 8
        '
        'cmbGrid
        '
        Me.cmbGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrid.FormattingEnabled = True
        Me.cmbGrid.Location = New System.Drawing.Point(22, 42)
        Me.cmbGrid.Name = "cmbGrid"
        Me.cmbGrid.Size = New System.Drawing.Size(148, 21)
        Me.cmbGrid.TabIndex = 7
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(325, 767)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.TabIndex = 32
        '
        'ddf
        '
        Me.ddf.Controls.Add(Me.LookForDirectory)
        Me.ddf.Controls.Add(Me.TargetDirectory)
        Me.ddf.Location = New System.Drawing.Point(15, 177)
        Me.ddf.Name = "ddf"
        Me.ddf.Size = New System.Drawing.Size(342, 55)
        Me.ddf.TabIndex = 34
        Me.ddf.TabStop = False
        Me.ddf.Text = "Default Directory"
        '
        'LookForDirectory
        '
        Me.LookForDirectory.Location = New System.Drawing.Point(275, 19)
        Me.LookForDirectory.Name = "LookForDirectory"
        Me.LookForDirectory.Size = New System.Drawing.Size(61, 20)
        Me.LookForDirectory.TabIndex = 12
        Me.LookForDirectory.Text = "Browse..."
        Me.LookForDirectory.UseVisualStyleBackColor = True
        '
        'TargetDirectory
        '
        Me.TargetDirectory.Location = New System.Drawing.Point(16, 19)
        Me.TargetDirectory.Name = "TargetDirectory"
        Me.TargetDirectory.Size = New System.Drawing.Size(253, 20)
        Me.TargetDirectory.TabIndex = 10
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnGE)
        Me.GroupBox4.Controls.Add(Me.ddBaudRate)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.ddPort)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(143, 149)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Port Settings"
        '
        'btnGE
        '
        Me.btnGE.AutoSize = True
        Me.btnGE.Location = New System.Drawing.Point(16, 126)
        Me.btnGE.Name = "btnGE"
        Me.btnGE.Size = New System.Drawing.Size(100, 17)
        Me.btnGE.TabIndex = 4
        Me.btnGE.Text = "Noise reduction"
        Me.btnGE.UseVisualStyleBackColor = True
        '
        'ddBaudRate
        '
        Me.ddBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddBaudRate.Location = New System.Drawing.Point(16, 92)
        Me.ddBaudRate.Name = "ddBaudRate"
        Me.ddBaudRate.Size = New System.Drawing.Size(96, 21)
        Me.ddBaudRate.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Baud rate"
        '
        'ddPort
        '
        Me.ddPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddPort.Location = New System.Drawing.Point(16, 42)
        Me.ddPort.Name = "ddPort"
        Me.ddPort.Size = New System.Drawing.Size(96, 21)
        Me.ddPort.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Serial port"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(203, 241)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 30)
        Me.Button2.TabIndex = 37
        Me.Button2.Text = "Test GPS"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 4000
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(28, 330)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(318, 139)
        Me.TextBox3.TabIndex = 38
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 285)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ddf)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lstVideoSources)
        Me.Controls.Add(Me.cmbSM)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblDir)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chKarta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 800)
        Me.MinimizeBox = False
        Me.Name = "Start"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Settings"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ddf.ResumeLayout(False)
        Me.ddf.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chKarta As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblDir As System.Windows.Forms.Label
    Friend WithEvents lstVideoSources As System.Windows.Forms.ListBox
    Friend WithEvents cmbSM As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DirectoryBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbData As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGrid As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents ddf As System.Windows.Forms.GroupBox
    Friend WithEvents LookForDirectory As System.Windows.Forms.Button
    Friend WithEvents TargetDirectory As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ddBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ddPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnGE As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents SP As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
End Class
