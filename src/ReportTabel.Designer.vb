<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportTabel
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
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.r2 = New System.Windows.Forms.RadioButton
        Me.r1 = New System.Windows.Forms.RadioButton
        Me.Speed = New System.Windows.Forms.CheckBox
        Me.Distance = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Heading = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Hae = New System.Windows.Forms.CheckBox
        Me.Hasl = New System.Windows.Forms.CheckBox
        Me.North = New System.Windows.Forms.CheckBox
        Me.East = New System.Windows.Forms.CheckBox
        Me.Lon = New System.Windows.Forms.CheckBox
        Me.Lat = New System.Windows.Forms.CheckBox
        Me.ID = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(126, 24)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(41, 20)
        Me.TextBox2.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(50, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(41, 20)
        Me.TextBox1.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(97, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "To:"
        '
        'r2
        '
        Me.r2.AutoSize = True
        Me.r2.Location = New System.Drawing.Point(243, 52)
        Me.r2.Name = "r2"
        Me.r2.Size = New System.Drawing.Size(110, 17)
        Me.r2.TabIndex = 30
        Me.r2.Text = "Selected Records"
        Me.r2.UseVisualStyleBackColor = True
        '
        'r1
        '
        Me.r1.AutoSize = True
        Me.r1.Checked = True
        Me.r1.Location = New System.Drawing.Point(242, 21)
        Me.r1.Name = "r1"
        Me.r1.Size = New System.Drawing.Size(79, 17)
        Me.r1.TabIndex = 29
        Me.r1.TabStop = True
        Me.r1.Text = "All Records"
        Me.r1.UseVisualStyleBackColor = True
        '
        'Speed
        '
        Me.Speed.AutoSize = True
        Me.Speed.Checked = True
        Me.Speed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Speed.Location = New System.Drawing.Point(155, 121)
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(57, 17)
        Me.Speed.TabIndex = 28
        Me.Speed.Text = "Speed"
        Me.Speed.UseVisualStyleBackColor = True
        '
        'Distance
        '
        Me.Distance.AutoSize = True
        Me.Distance.Location = New System.Drawing.Point(155, 98)
        Me.Distance.Name = "Distance"
        Me.Distance.Size = New System.Drawing.Size(68, 17)
        Me.Distance.TabIndex = 27
        Me.Distance.Text = "Distance"
        Me.Distance.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "From:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(242, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(193, 52)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Selected Data"
        '
        'Heading
        '
        Me.Heading.AutoSize = True
        Me.Heading.Location = New System.Drawing.Point(155, 75)
        Me.Heading.Name = "Heading"
        Me.Heading.Size = New System.Drawing.Size(66, 17)
        Me.Heading.TabIndex = 26
        Me.Heading.Text = "Heading"
        Me.Heading.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(243, 133)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(368, 133)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Hae
        '
        Me.Hae.AutoSize = True
        Me.Hae.Location = New System.Drawing.Point(155, 52)
        Me.Hae.Name = "Hae"
        Me.Hae.Size = New System.Drawing.Size(46, 17)
        Me.Hae.TabIndex = 25
        Me.Hae.Text = "Hae"
        Me.Hae.UseVisualStyleBackColor = True
        '
        'Hasl
        '
        Me.Hasl.AutoSize = True
        Me.Hasl.Location = New System.Drawing.Point(155, 29)
        Me.Hasl.Name = "Hasl"
        Me.Hasl.Size = New System.Drawing.Size(47, 17)
        Me.Hasl.TabIndex = 24
        Me.Hasl.Text = "Hasl"
        Me.Hasl.UseVisualStyleBackColor = True
        '
        'North
        '
        Me.North.AutoSize = True
        Me.North.Checked = True
        Me.North.CheckState = System.Windows.Forms.CheckState.Checked
        Me.North.Location = New System.Drawing.Point(17, 121)
        Me.North.Name = "North"
        Me.North.Size = New System.Drawing.Size(66, 17)
        Me.North.TabIndex = 23
        Me.North.Text = "Northing"
        Me.North.UseVisualStyleBackColor = True
        '
        'East
        '
        Me.East.AutoSize = True
        Me.East.Checked = True
        Me.East.CheckState = System.Windows.Forms.CheckState.Checked
        Me.East.Location = New System.Drawing.Point(17, 98)
        Me.East.Name = "East"
        Me.East.Size = New System.Drawing.Size(61, 17)
        Me.East.TabIndex = 22
        Me.East.Text = "Easting"
        Me.East.UseVisualStyleBackColor = True
        '
        'Lon
        '
        Me.Lon.AutoSize = True
        Me.Lon.Checked = True
        Me.Lon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Lon.Location = New System.Drawing.Point(17, 75)
        Me.Lon.Name = "Lon"
        Me.Lon.Size = New System.Drawing.Size(73, 17)
        Me.Lon.TabIndex = 21
        Me.Lon.Text = "Longitude"
        Me.Lon.UseVisualStyleBackColor = True
        '
        'Lat
        '
        Me.Lat.AutoSize = True
        Me.Lat.Checked = True
        Me.Lat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Lat.Location = New System.Drawing.Point(17, 52)
        Me.Lat.Name = "Lat"
        Me.Lat.Size = New System.Drawing.Size(64, 17)
        Me.Lat.TabIndex = 20
        Me.Lat.Text = "Latitude"
        Me.Lat.UseVisualStyleBackColor = True
        '
        'ID
        '
        Me.ID.AutoSize = True
        Me.ID.Checked = True
        Me.ID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ID.Location = New System.Drawing.Point(17, 29)
        Me.ID.Name = "ID"
        Me.ID.Size = New System.Drawing.Size(37, 17)
        Me.ID.TabIndex = 19
        Me.ID.Text = "ID"
        Me.ID.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Select Options to new HTML tabelfile"
        '
        'ReportTabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 166)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.r2)
        Me.Controls.Add(Me.r1)
        Me.Controls.Add(Me.Speed)
        Me.Controls.Add(Me.Distance)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Heading)
        Me.Controls.Add(Me.Hae)
        Me.Controls.Add(Me.Hasl)
        Me.Controls.Add(Me.North)
        Me.Controls.Add(Me.East)
        Me.Controls.Add(Me.Lon)
        Me.Controls.Add(Me.Lat)
        Me.Controls.Add(Me.ID)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportTabel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print DataGrid"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents r2 As System.Windows.Forms.RadioButton
    Friend WithEvents r1 As System.Windows.Forms.RadioButton
    Friend WithEvents Speed As System.Windows.Forms.CheckBox
    Friend WithEvents Distance As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Heading As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Hae As System.Windows.Forms.CheckBox
    Friend WithEvents Hasl As System.Windows.Forms.CheckBox
    Friend WithEvents North As System.Windows.Forms.CheckBox
    Friend WithEvents East As System.Windows.Forms.CheckBox
    Friend WithEvents Lon As System.Windows.Forms.CheckBox
    Friend WithEvents Lat As System.Windows.Forms.CheckBox
    Friend WithEvents ID As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
