<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControls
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControls))
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.lblHASL = New System.Windows.Forms.Label
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblNorth = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblMF = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.picFon = New System.Windows.Forms.PictureBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblSp = New System.Windows.Forms.Label
        Me.picCompas = New System.Windows.Forms.PictureBox
        Me.picAltMeter = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblEst = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLon = New System.Windows.Forms.Label
        Me.AGauge1 = New AGauge.AGauge
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblLat = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.picFon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAltMeter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 14)
        Me.Label10.TabIndex = 189
        Me.Label10.Text = "HASL"
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.White
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.ForeColor = System.Drawing.Color.Brown
        Me.lblSpeed.Location = New System.Drawing.Point(105, 95)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(78, 17)
        Me.lblSpeed.TabIndex = 186
        Me.lblSpeed.Text = "0"
        '
        'lblHASL
        '
        Me.lblHASL.BackColor = System.Drawing.Color.White
        Me.lblHASL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHASL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHASL.ForeColor = System.Drawing.Color.Brown
        Me.lblHASL.Location = New System.Drawing.Point(6, 95)
        Me.lblHASL.Name = "lblHASL"
        Me.lblHASL.Size = New System.Drawing.Size(78, 17)
        Me.lblHASL.TabIndex = 185
        Me.lblHASL.Text = "0"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "numero_uno.png")
        Me.ImageList2.Images.SetKeyName(1, "numero_dos.png")
        Me.ImageList2.Images.SetKeyName(2, "numero_tres.png")
        Me.ImageList2.Images.SetKeyName(3, "numero_cuatro.png")
        Me.ImageList2.Images.SetKeyName(4, "numero_cinco.png")
        Me.ImageList2.Images.SetKeyName(5, "numero_seis.png")
        Me.ImageList2.Images.SetKeyName(6, "numero_siete.png")
        Me.ImageList2.Images.SetKeyName(7, "numero_ocho.png")
        Me.ImageList2.Images.SetKeyName(8, "numero_nueve.png")
        Me.ImageList2.Images.SetKeyName(9, "numero_diez.png")
        Me.ImageList2.Images.SetKeyName(10, "numero_once.png")
        Me.ImageList2.Images.SetKeyName(11, "numero_doce.png")
        Me.ImageList2.Images.SetKeyName(12, "numero_trece.png")
        Me.ImageList2.Images.SetKeyName(13, "numero_catorce.png")
        Me.ImageList2.Images.SetKeyName(14, "numero_quince.png")
        Me.ImageList2.Images.SetKeyName(15, "numero_diez y seis.png")
        Me.ImageList2.Images.SetKeyName(16, "numero_diez y siete.png")
        Me.ImageList2.Images.SetKeyName(17, "numero_diez y ocho.png")
        Me.ImageList2.Images.SetKeyName(18, "numero_diez y nueve.png")
        Me.ImageList2.Images.SetKeyName(19, "number_veinte.png")
        Me.ImageList2.Images.SetKeyName(20, "number_veintiuno.png")
        Me.ImageList2.Images.SetKeyName(21, "number_veintidos.png")
        Me.ImageList2.Images.SetKeyName(22, "number_veintitres.png")
        Me.ImageList2.Images.SetKeyName(23, "number_veinticuatro.png")
        '
        'lblNorth
        '
        Me.lblNorth.BackColor = System.Drawing.Color.White
        Me.lblNorth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNorth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorth.ForeColor = System.Drawing.Color.Brown
        Me.lblNorth.Location = New System.Drawing.Point(107, 61)
        Me.lblNorth.Name = "lblNorth"
        Me.lblNorth.Size = New System.Drawing.Size(78, 17)
        Me.lblNorth.TabIndex = 184
        Me.lblNorth.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(104, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 14)
        Me.Label4.TabIndex = 183
        Me.Label4.Text = "Northing (X)"
        '
        'lblMF
        '
        Me.lblMF.AutoSize = True
        Me.lblMF.BackColor = System.Drawing.SystemColors.Control
        Me.lblMF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMF.Location = New System.Drawing.Point(37, 78)
        Me.lblMF.Name = "lblMF"
        Me.lblMF.Size = New System.Drawing.Size(29, 14)
        Me.lblMF.TabIndex = 185
        Me.lblMF.Text = "(m.)"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Navy
        Me.TextBox1.Location = New System.Drawing.Point(403, 390)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(23, 20)
        Me.TextBox1.TabIndex = 198
        Me.TextBox1.Text = "1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'picFon
        '
        Me.picFon.BackColor = System.Drawing.Color.DarkGray
        Me.picFon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFon.Location = New System.Drawing.Point(2, 330)
        Me.picFon.Name = "picFon"
        Me.picFon.Size = New System.Drawing.Size(24, 61)
        Me.picFon.TabIndex = 197
        Me.picFon.TabStop = False
        Me.picFon.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(216, 351)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 28)
        Me.Button2.TabIndex = 196
        Me.Button2.Text = "Reset"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblSp
        '
        Me.lblSp.AutoSize = True
        Me.lblSp.BackColor = System.Drawing.SystemColors.Control
        Me.lblSp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSp.Location = New System.Drawing.Point(147, 78)
        Me.lblSp.Name = "lblSp"
        Me.lblSp.Size = New System.Drawing.Size(29, 14)
        Me.lblSp.TabIndex = 191
        Me.lblSp.Text = "(m.)"
        '
        'picCompas
        '
        Me.picCompas.BackgroundImage = My.Resources.Resources.compass_dial
        Me.picCompas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picCompas.Location = New System.Drawing.Point(216, 169)
        Me.picCompas.Name = "picCompas"
        Me.picCompas.Size = New System.Drawing.Size(143, 137)
        Me.picCompas.TabIndex = 194
        Me.picCompas.TabStop = False
        '
        'picAltMeter
        '
        Me.picAltMeter.BackgroundImage = My.Resources.Resources.altimeter_dial
        Me.picAltMeter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picAltMeter.Location = New System.Drawing.Point(214, 17)
        Me.picAltMeter.Name = "picAltMeter"
        Me.picAltMeter.Size = New System.Drawing.Size(145, 145)
        Me.picAltMeter.TabIndex = 193
        Me.picAltMeter.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(104, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 14)
        Me.Label5.TabIndex = 190
        Me.Label5.Text = "Speed"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(276, 351)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 28)
        Me.Button1.TabIndex = 191
        Me.Button1.Text = "Marker"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(74, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 14)
        Me.Label8.TabIndex = 192
        Me.Label8.Text = "km/h"
        '
        'lblEst
        '
        Me.lblEst.BackColor = System.Drawing.Color.White
        Me.lblEst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEst.ForeColor = System.Drawing.Color.Brown
        Me.lblEst.Location = New System.Drawing.Point(5, 61)
        Me.lblEst.Name = "lblEst"
        Me.lblEst.Size = New System.Drawing.Size(78, 17)
        Me.lblEst.TabIndex = 182
        Me.lblEst.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 14)
        Me.Label3.TabIndex = 181
        Me.Label3.Text = "Easting (Y)"
        '
        'lblLon
        '
        Me.lblLon.BackColor = System.Drawing.Color.White
        Me.lblLon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLon.ForeColor = System.Drawing.Color.Brown
        Me.lblLon.Location = New System.Drawing.Point(107, 29)
        Me.lblLon.Name = "lblLon"
        Me.lblLon.Size = New System.Drawing.Size(78, 17)
        Me.lblLon.TabIndex = 180
        Me.lblLon.Text = "0"
        '
        'AGauge1
        '
        Me.AGauge1.BackColor = System.Drawing.SystemColors.Control
        Me.AGauge1.BackgroundImage = My.Resources.Resources.panel
        Me.AGauge1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.AGauge1.BaseArcColor = System.Drawing.Color.Orange
        Me.AGauge1.BaseArcRadius = 68
        Me.AGauge1.BaseArcStart = 135
        Me.AGauge1.BaseArcSweep = 270
        Me.AGauge1.BaseArcWidth = 2
        Me.AGauge1.Cap_Idx = CType(1, Byte)
        Me.AGauge1.CapColors = New System.Drawing.Color() {System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black}
        Me.AGauge1.CapPosition = New System.Drawing.Point(70, 150)
        Me.AGauge1.CapsPosition = New System.Drawing.Point() {New System.Drawing.Point(10, 10), New System.Drawing.Point(70, 150), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10)}
        Me.AGauge1.CapsText = New String() {"", "", "", "", ""}
        Me.AGauge1.CapText = ""
        Me.AGauge1.Center = New System.Drawing.Point(86, 86)
        Me.AGauge1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AGauge1.Location = New System.Drawing.Point(2, 4)
        Me.AGauge1.MaxValue = 240.0!
        Me.AGauge1.MinValue = 0.0!
        Me.AGauge1.Name = "AGauge1"
        Me.AGauge1.NeedleColor1 = AGauge.AGauge.NeedleColorEnum.Red
        Me.AGauge1.NeedleColor2 = System.Drawing.Color.DarkRed
        Me.AGauge1.NeedleRadius = 55
        Me.AGauge1.NeedleType = 0
        Me.AGauge1.NeedleWidth = 2
        Me.AGauge1.Range_Idx = CType(1, Byte)
        Me.AGauge1.RangeColor = System.Drawing.Color.Red
        Me.AGauge1.RangeEnabled = False
        Me.AGauge1.RangeEndValue = 400.0!
        Me.AGauge1.RangeInnerRadius = 50
        Me.AGauge1.RangeOuterRadius = 60
        Me.AGauge1.RangesColor = New System.Drawing.Color() {System.Drawing.Color.LightGreen, System.Drawing.Color.Red, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control}
        Me.AGauge1.RangesEnabled = New Boolean() {False, False, False, False, False}
        Me.AGauge1.RangesEndValue = New Single() {240.0!, 400.0!, 0.0!, 0.0!, 0.0!}
        Me.AGauge1.RangesInnerRadius = New Integer() {70, 50, 70, 70, 70}
        Me.AGauge1.RangesOuterRadius = New Integer() {80, 60, 80, 80, 80}
        Me.AGauge1.RangesStartValue = New Single() {0.0!, 300.0!, 0.0!, 0.0!, 0.0!}
        Me.AGauge1.RangeStartValue = 300.0!
        Me.AGauge1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AGauge1.ScaleLinesInterColor = System.Drawing.Color.Orange
        Me.AGauge1.ScaleLinesInterInnerRadius = 63
        Me.AGauge1.ScaleLinesInterOuterRadius = 68
        Me.AGauge1.ScaleLinesInterWidth = 1
        Me.AGauge1.ScaleLinesMajorColor = System.Drawing.Color.Orange
        Me.AGauge1.ScaleLinesMajorInnerRadius = 68
        Me.AGauge1.ScaleLinesMajorOuterRadius = 60
        Me.AGauge1.ScaleLinesMajorStepValue = 20.0!
        Me.AGauge1.ScaleLinesMajorWidth = 2
        Me.AGauge1.ScaleLinesMinorColor = System.Drawing.Color.Gold
        Me.AGauge1.ScaleLinesMinorInnerRadius = 65
        Me.AGauge1.ScaleLinesMinorNumOf = 9
        Me.AGauge1.ScaleLinesMinorOuterRadius = 68
        Me.AGauge1.ScaleLinesMinorWidth = 1
        Me.AGauge1.ScaleNumbersColor = System.Drawing.Color.Black
        Me.AGauge1.ScaleNumbersFormat = Nothing
        Me.AGauge1.ScaleNumbersRadius = 80
        Me.AGauge1.ScaleNumbersRotation = 0
        Me.AGauge1.ScaleNumbersStartScaleLine = 0
        Me.AGauge1.ScaleNumbersStepScaleLines = 1
        Me.AGauge1.Size = New System.Drawing.Size(182, 171)
        Me.AGauge1.TabIndex = 190
        Me.AGauge1.TabStop = False
        Me.AGauge1.Text = "FDR"
        Me.AGauge1.Value = 0.0!
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "0.png")
        Me.ImageList1.Images.SetKeyName(1, "1.png")
        Me.ImageList1.Images.SetKeyName(2, "2.png")
        Me.ImageList1.Images.SetKeyName(3, "3.png")
        Me.ImageList1.Images.SetKeyName(4, "4.png")
        Me.ImageList1.Images.SetKeyName(5, "5.png")
        Me.ImageList1.Images.SetKeyName(6, "6.png")
        Me.ImageList1.Images.SetKeyName(7, "7.png")
        Me.ImageList1.Images.SetKeyName(8, "8.png")
        Me.ImageList1.Images.SetKeyName(9, "9.png")
        Me.ImageList1.Images.SetKeyName(10, "comma.png")
        Me.ImageList1.Images.SetKeyName(11, "levelGreen.bmp")
        Me.ImageList1.Images.SetKeyName(12, "levelRed.bmp")
        Me.ImageList1.Images.SetKeyName(13, "levelYellow.bmp")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSp)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblMF)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblSpeed)
        Me.GroupBox2.Controls.Add(Me.lblHASL)
        Me.GroupBox2.Controls.Add(Me.lblNorth)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblEst)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblLon)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblLat)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 205)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(191, 119)
        Me.GroupBox2.TabIndex = 195
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(104, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 14)
        Me.Label2.TabIndex = 179
        Me.Label2.Text = "Longitude"
        '
        'lblLat
        '
        Me.lblLat.BackColor = System.Drawing.Color.White
        Me.lblLat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLat.ForeColor = System.Drawing.Color.Brown
        Me.lblLat.Location = New System.Drawing.Point(6, 29)
        Me.lblLat.Name = "lblLat"
        Me.lblLat.Size = New System.Drawing.Size(78, 17)
        Me.lblLat.TabIndex = 178
        Me.lblLat.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 14)
        Me.Label1.TabIndex = 176
        Me.Label1.Text = "Latitude"
        '
        'frmControls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(363, 420)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.picFon)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.picCompas)
        Me.Controls.Add(Me.picAltMeter)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.AGauge1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(371, 454)
        Me.Name = "frmControls"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Instrument Rack"
        CType(Me.picFon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAltMeter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblHASL As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents lblNorth As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblMF As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents picFon As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblSp As System.Windows.Forms.Label
    Friend WithEvents picCompas As System.Windows.Forms.PictureBox
    Friend WithEvents picAltMeter As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblEst As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLon As System.Windows.Forms.Label
    Friend WithEvents AGauge1 As AGauge.AGauge
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLat As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
