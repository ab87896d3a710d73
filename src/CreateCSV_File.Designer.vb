<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateCSV_File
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ID = New System.Windows.Forms.CheckBox
        Me.Lat = New System.Windows.Forms.CheckBox
        Me.Lon = New System.Windows.Forms.CheckBox
        Me.East = New System.Windows.Forms.CheckBox
        Me.North = New System.Windows.Forms.CheckBox
        Me.Hasl = New System.Windows.Forms.CheckBox
        Me.Hae = New System.Windows.Forms.CheckBox
        Me.Heading = New System.Windows.Forms.CheckBox
        Me.Distance = New System.Windows.Forms.CheckBox
        Me.Speed = New System.Windows.Forms.CheckBox
        Me.r1 = New System.Windows.Forms.RadioButton
        Me.r2 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(372, 169)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select Options to new CSV file"
        '
        'ID
        '
        Me.ID.AutoSize = True
        Me.ID.Checked = True
        Me.ID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ID.Location = New System.Drawing.Point(16, 34)
        Me.ID.Name = "ID"
        Me.ID.Size = New System.Drawing.Size(37, 17)
        Me.ID.TabIndex = 2
        Me.ID.Text = "ID"
        Me.ID.UseVisualStyleBackColor = True
        '
        'Lat
        '
        Me.Lat.AutoSize = True
        Me.Lat.Checked = True
        Me.Lat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Lat.Location = New System.Drawing.Point(16, 57)
        Me.Lat.Name = "Lat"
        Me.Lat.Size = New System.Drawing.Size(64, 17)
        Me.Lat.TabIndex = 3
        Me.Lat.Text = "Latitude"
        Me.Lat.UseVisualStyleBackColor = True
        '
        'Lon
        '
        Me.Lon.AutoSize = True
        Me.Lon.Checked = True
        Me.Lon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Lon.Location = New System.Drawing.Point(16, 80)
        Me.Lon.Name = "Lon"
        Me.Lon.Size = New System.Drawing.Size(73, 17)
        Me.Lon.TabIndex = 4
        Me.Lon.Text = "Longitude"
        Me.Lon.UseVisualStyleBackColor = True
        '
        'East
        '
        Me.East.AutoSize = True
        Me.East.Checked = True
        Me.East.CheckState = System.Windows.Forms.CheckState.Checked
        Me.East.Location = New System.Drawing.Point(16, 103)
        Me.East.Name = "East"
        Me.East.Size = New System.Drawing.Size(61, 17)
        Me.East.TabIndex = 5
        Me.East.Text = "Easting"
        Me.East.UseVisualStyleBackColor = True
        '
        'North
        '
        Me.North.AutoSize = True
        Me.North.Checked = True
        Me.North.CheckState = System.Windows.Forms.CheckState.Checked
        Me.North.Location = New System.Drawing.Point(16, 126)
        Me.North.Name = "North"
        Me.North.Size = New System.Drawing.Size(66, 17)
        Me.North.TabIndex = 6
        Me.North.Text = "Northing"
        Me.North.UseVisualStyleBackColor = True
        '
        'Hasl
        '
        Me.Hasl.AutoSize = True
        Me.Hasl.Location = New System.Drawing.Point(154, 34)
        Me.Hasl.Name = "Hasl"
        Me.Hasl.Size = New System.Drawing.Size(47, 17)
        Me.Hasl.TabIndex = 7
        Me.Hasl.Text = "Hasl"
        Me.Hasl.UseVisualStyleBackColor = True
        '
        'Hae
        '
        Me.Hae.AutoSize = True
        Me.Hae.Location = New System.Drawing.Point(154, 57)
        Me.Hae.Name = "Hae"
        Me.Hae.Size = New System.Drawing.Size(46, 17)
        Me.Hae.TabIndex = 8
        Me.Hae.Text = "Hae"
        Me.Hae.UseVisualStyleBackColor = True
        '
        'Heading
        '
        Me.Heading.AutoSize = True
        Me.Heading.Location = New System.Drawing.Point(154, 80)
        Me.Heading.Name = "Heading"
        Me.Heading.Size = New System.Drawing.Size(66, 17)
        Me.Heading.TabIndex = 9
        Me.Heading.Text = "Heading"
        Me.Heading.UseVisualStyleBackColor = True
        '
        'Distance
        '
        Me.Distance.AutoSize = True
        Me.Distance.Location = New System.Drawing.Point(154, 103)
        Me.Distance.Name = "Distance"
        Me.Distance.Size = New System.Drawing.Size(68, 17)
        Me.Distance.TabIndex = 10
        Me.Distance.Text = "Distance"
        Me.Distance.UseVisualStyleBackColor = True
        '
        'Speed
        '
        Me.Speed.AutoSize = True
        Me.Speed.Checked = True
        Me.Speed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Speed.Location = New System.Drawing.Point(154, 126)
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(57, 17)
        Me.Speed.TabIndex = 11
        Me.Speed.Text = "Speed"
        Me.Speed.UseVisualStyleBackColor = True
        '
        'r1
        '
        Me.r1.AutoSize = True
        Me.r1.Checked = True
        Me.r1.Location = New System.Drawing.Point(322, 37)
        Me.r1.Name = "r1"
        Me.r1.Size = New System.Drawing.Size(79, 17)
        Me.r1.TabIndex = 12
        Me.r1.TabStop = True
        Me.r1.Text = "All Records"
        Me.r1.UseVisualStyleBackColor = True
        '
        'r2
        '
        Me.r2.AutoSize = True
        Me.r2.Location = New System.Drawing.Point(323, 68)
        Me.r2.Name = "r2"
        Me.r2.Size = New System.Drawing.Size(110, 17)
        Me.r2.TabIndex = 13
        Me.r2.Text = "Selected Records"
        Me.r2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(322, 91)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(193, 52)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Selected Data"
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "From:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(12, 175)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(203, 20)
        Me.TextBox3.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "FileName"
        '
        'CreateCSV_File
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(530, 210)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.r2)
        Me.Controls.Add(Me.r1)
        Me.Controls.Add(Me.Speed)
        Me.Controls.Add(Me.Distance)
        Me.Controls.Add(Me.Heading)
        Me.Controls.Add(Me.Hae)
        Me.Controls.Add(Me.Hasl)
        Me.Controls.Add(Me.North)
        Me.Controls.Add(Me.East)
        Me.Controls.Add(Me.Lon)
        Me.Controls.Add(Me.Lat)
        Me.Controls.Add(Me.ID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateCSV_File"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CSV file creator"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.CheckBox
    Friend WithEvents Lat As System.Windows.Forms.CheckBox
    Friend WithEvents Lon As System.Windows.Forms.CheckBox
    Friend WithEvents East As System.Windows.Forms.CheckBox
    Friend WithEvents North As System.Windows.Forms.CheckBox
    Friend WithEvents Hasl As System.Windows.Forms.CheckBox
    Friend WithEvents Hae As System.Windows.Forms.CheckBox
    Friend WithEvents Heading As System.Windows.Forms.CheckBox
    Friend WithEvents Distance As System.Windows.Forms.CheckBox
    Friend WithEvents Speed As System.Windows.Forms.CheckBox
    Friend WithEvents r1 As System.Windows.Forms.RadioButton
    Friend WithEvents r2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
