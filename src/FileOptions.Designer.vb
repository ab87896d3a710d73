<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileOptions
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chEq = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbTriger = New System.Windows.Forms.ComboBox
        Me.cmbDistInt = New System.Windows.Forms.ComboBox
        Me.cmbTimeInt = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chRadar = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ddf = New System.Windows.Forms.GroupBox
        Me.chRes = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chDrawMap = New System.Windows.Forms.CheckBox
        Me.cmbBoxLL = New System.Windows.Forms.ComboBox
        Me.cmbVelSyst = New System.Windows.Forms.ComboBox
        Me.cmbLengthSyst = New System.Windows.Forms.ComboBox
        Me.chCamera = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbS = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ColorSelector = New System.Windows.Forms.ColorDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.picTextC = New System.Windows.Forms.PictureBox
        Me.picTC = New System.Windows.Forms.PictureBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ColorSelected2 = New System.Windows.Forms.ColorDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ddf.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picTextC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTC, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(186, 378)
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chEq)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbTriger)
        Me.GroupBox1.Controls.Add(Me.cmbDistInt)
        Me.GroupBox1.Controls.Add(Me.cmbTimeInt)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.chRadar)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 118)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'chEq
        '
        Me.chEq.AutoSize = True
        Me.chEq.Location = New System.Drawing.Point(174, 81)
        Me.chEq.Name = "chEq"
        Me.chEq.Size = New System.Drawing.Size(85, 17)
        Me.chEq.TabIndex = 38
        Me.chEq.Text = "Ignore equal"
        Me.chEq.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(285, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "mS"
        '
        'cmbTriger
        '
        Me.cmbTriger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTriger.FormattingEnabled = True
        Me.cmbTriger.Items.AddRange(New Object() {"100", "200", "300", "400", "500"})
        Me.cmbTriger.Location = New System.Drawing.Point(173, 32)
        Me.cmbTriger.Name = "cmbTriger"
        Me.cmbTriger.Size = New System.Drawing.Size(106, 21)
        Me.cmbTriger.TabIndex = 5
        '
        'cmbDistInt
        '
        Me.cmbDistInt.FormattingEnabled = True
        Me.cmbDistInt.Items.AddRange(New Object() {"20", "50", "100", "200", "500", "1000"})
        Me.cmbDistInt.Location = New System.Drawing.Point(13, 79)
        Me.cmbDistInt.Name = "cmbDistInt"
        Me.cmbDistInt.Size = New System.Drawing.Size(93, 21)
        Me.cmbDistInt.TabIndex = 4
        Me.cmbDistInt.Visible = False
        '
        'cmbTimeInt
        '
        Me.cmbTimeInt.FormattingEnabled = True
        Me.cmbTimeInt.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "100", "3600", "7200"})
        Me.cmbTimeInt.Location = New System.Drawing.Point(14, 79)
        Me.cmbTimeInt.Name = "cmbTimeInt"
        Me.cmbTimeInt.Size = New System.Drawing.Size(92, 21)
        Me.cmbTimeInt.TabIndex = 34
        Me.cmbTimeInt.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Sampling Mode"
        '
        'chRadar
        '
        Me.chRadar.AutoSize = True
        Me.chRadar.Location = New System.Drawing.Point(174, 59)
        Me.chRadar.Name = "chRadar"
        Me.chRadar.Size = New System.Drawing.Size(56, 17)
        Me.chRadar.TabIndex = 6
        Me.chRadar.Text = "Active"
        Me.chRadar.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Sampling Interval"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(171, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Trigger Length"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(113, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 9
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteCustomSource.AddRange(New String() {"By Time Interval", "By Distance Interval", "Customer"})
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Time", "Distance", "Custom"})
        Me.ComboBox1.Location = New System.Drawing.Point(14, 35)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(94, 21)
        Me.ComboBox1.TabIndex = 3
        '
        'ddf
        '
        Me.ddf.Controls.Add(Me.chRes)
        Me.ddf.Controls.Add(Me.Label4)
        Me.ddf.Controls.Add(Me.Label3)
        Me.ddf.Controls.Add(Me.Label1)
        Me.ddf.Controls.Add(Me.chDrawMap)
        Me.ddf.Controls.Add(Me.cmbBoxLL)
        Me.ddf.Controls.Add(Me.cmbVelSyst)
        Me.ddf.Controls.Add(Me.cmbLengthSyst)
        Me.ddf.Controls.Add(Me.chCamera)
        Me.ddf.Location = New System.Drawing.Point(10, 238)
        Me.ddf.Name = "ddf"
        Me.ddf.Size = New System.Drawing.Size(328, 133)
        Me.ddf.TabIndex = 35
        Me.ddf.TabStop = False
        '
        'chRes
        '
        Me.chRes.AutoSize = True
        Me.chRes.Location = New System.Drawing.Point(12, 103)
        Me.chRes.Name = "chRes"
        Me.chRes.Size = New System.Drawing.Size(117, 17)
        Me.chRes.TabIndex = 36
        Me.chRes.Text = "Map with Max.Res."
        Me.chRes.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(220, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Coordinates Format"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(113, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Speed Units"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Distance Units"
        '
        'chDrawMap
        '
        Me.chDrawMap.AutoSize = True
        Me.chDrawMap.Location = New System.Drawing.Point(136, 80)
        Me.chDrawMap.Name = "chDrawMap"
        Me.chDrawMap.Size = New System.Drawing.Size(47, 17)
        Me.chDrawMap.TabIndex = 32
        Me.chDrawMap.Text = "Map"
        Me.chDrawMap.UseVisualStyleBackColor = True
        '
        'cmbBoxLL
        '
        Me.cmbBoxLL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxLL.FormattingEnabled = True
        Me.cmbBoxLL.Items.AddRange(New Object() {"dd.dddd", "dd mm ss"})
        Me.cmbBoxLL.Location = New System.Drawing.Point(223, 43)
        Me.cmbBoxLL.Name = "cmbBoxLL"
        Me.cmbBoxLL.Size = New System.Drawing.Size(98, 21)
        Me.cmbBoxLL.TabIndex = 31
        '
        'cmbVelSyst
        '
        Me.cmbVelSyst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVelSyst.FormattingEnabled = True
        Me.cmbVelSyst.Items.AddRange(New Object() {"km/h", "miles/h"})
        Me.cmbVelSyst.Location = New System.Drawing.Point(112, 43)
        Me.cmbVelSyst.Name = "cmbVelSyst"
        Me.cmbVelSyst.Size = New System.Drawing.Size(105, 21)
        Me.cmbVelSyst.TabIndex = 30
        '
        'cmbLengthSyst
        '
        Me.cmbLengthSyst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLengthSyst.FormattingEnabled = True
        Me.cmbLengthSyst.Items.AddRange(New Object() {"meter", "kilometer", "foot", "mile"})
        Me.cmbLengthSyst.Location = New System.Drawing.Point(13, 43)
        Me.cmbLengthSyst.Name = "cmbLengthSyst"
        Me.cmbLengthSyst.Size = New System.Drawing.Size(93, 21)
        Me.cmbLengthSyst.TabIndex = 29
        '
        'chCamera
        '
        Me.chCamera.AutoSize = True
        Me.chCamera.Location = New System.Drawing.Point(13, 80)
        Me.chCamera.Name = "chCamera"
        Me.chCamera.Size = New System.Drawing.Size(116, 17)
        Me.chCamera.TabIndex = 9
        Me.chCamera.Text = "Use Webb Camera"
        Me.chCamera.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbS)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.PictureBox4)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(198, 105)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        '
        'cmbS
        '
        Me.cmbS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbS.FormattingEnabled = True
        Me.cmbS.Items.AddRange(New Object() {"Larger", "Medium", "Smaller", "Smallest"})
        Me.cmbS.Location = New System.Drawing.Point(103, 63)
        Me.cmbS.Name = "cmbS"
        Me.cmbS.Size = New System.Drawing.Size(74, 21)
        Me.cmbS.TabIndex = 37
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1", "2", "3"})
        Me.ComboBox2.Location = New System.Drawing.Point(16, 63)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(69, 21)
        Me.ComboBox2.TabIndex = 21
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(121, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 23)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Color"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Gray
        Me.PictureBox4.Location = New System.Drawing.Point(95, 32)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox4.TabIndex = 17
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Gray
        Me.PictureBox3.Location = New System.Drawing.Point(69, 32)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox3.TabIndex = 13
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Gray
        Me.PictureBox2.Location = New System.Drawing.Point(43, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gray
        Me.PictureBox1.Location = New System.Drawing.Point(17, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.picTextC)
        Me.GroupBox3.Controls.Add(Me.picTC)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Location = New System.Drawing.Point(213, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(122, 103)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Report settings."
        '
        'picTextC
        '
        Me.picTextC.Location = New System.Drawing.Point(91, 56)
        Me.picTextC.Name = "picTextC"
        Me.picTextC.Size = New System.Drawing.Size(24, 19)
        Me.picTextC.TabIndex = 3
        Me.picTextC.TabStop = False
        '
        'picTC
        '
        Me.picTC.Location = New System.Drawing.Point(91, 31)
        Me.picTC.Name = "picTC"
        Me.picTC.Size = New System.Drawing.Size(24, 19)
        Me.picTC.TabIndex = 2
        Me.picTC.TabStop = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(11, 56)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(74, 20)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Text color"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(11, 30)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 20)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Title Color"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FileOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(344, 419)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ddf)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(356, 536)
        Me.MinimizeBox = False
        Me.Name = "FileOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ddf.ResumeLayout(False)
        Me.ddf.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.picTextC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chEq As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTriger As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDistInt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTimeInt As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chRadar As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ddf As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chDrawMap As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBoxLL As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVelSyst As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLengthSyst As System.Windows.Forms.ComboBox
    Friend WithEvents chCamera As System.Windows.Forms.CheckBox
    Friend WithEvents chRes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColorSelector As System.Windows.Forms.ColorDialog
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbS As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ColorSelected2 As System.Windows.Forms.ColorDialog
    Friend WithEvents picTextC As System.Windows.Forms.PictureBox
    Friend WithEvents picTC As System.Windows.Forms.PictureBox

End Class
