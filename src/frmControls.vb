''' <summary>
''' Runs a GPS instrument panel form that shows satellite signal bars, a distance odometer built
''' from digit images, a compass needle and a two-needle altimeter, all read from shared ProjectGen
''' values. Load builds the bar, text box and digit controls at runtime and fixes the bar scale; it
''' must run before Salel and ShowDistans, which index those arrays. InvalidateControls is the
''' refresh path: it updates the bars, digits and coordinate labels at once and invalidates the two
''' picture boxes. Their Paint handlers then rebuild the needle polygons by rotating fixed point
''' sets about centres stored at load. Button1 hands capture and storage to MDIParent1, Button2
''' zeroes the distance, and Closing clears the panel flags.
''' </summary>
Public Class frmControls
    ''' <summary>
    ''' Only slots 0 to 8 are filled: 0-5 show the whole part of the distance, 6 keeps the image set
    ''' at load, and 7-8 show two fractional digits.
    ''' </summary>
    Dim PictureArray(20) As PictureBox ' Create an array of pictureboxes
    ''' <summary>
    ''' These three arrays have nine slots, but Load creates and Salel updates only 0 to 7, one per
    ''' satellite channel.
    ''' </summary>
    Dim PicFonArray(8) As PictureBox
    Dim PicLevelArray(8) As PictureBox
    Dim SatArray(8) As PictureBox
    Dim SatTextArray(8) As TextBox
    Dim IndexArray(8) As Short ' Create an array to hold the dynamic index values

    ''' <summary>
    ''' Equals pi / 180 and turns the needle angles into the radians that Math.Cos and Math.Sin
    ''' expect.
    ''' </summary>
    Private Const RpD = 0.017453292519943295 'rad per degree
    Dim NeedL As Single
    Dim NeedW As Single

    ''' <summary>
    ''' Compass needle points: index 0 is the centre set at load, and 1 to 4 are tip, left side,
    ''' tail and right side, with angles in degrees counted counter-clockwise from the positive x
    ''' axis.
    ''' </summary>
    Dim R(5) As Single
    Dim x(5) As Integer
    Dim y(5) As Integer
    Dim a(5) As Single
    Dim rad(5) As Single ' Angle in rad
    Dim Ang As Single ' Angle in grad
    Dim ashift As Double

    'airspeed
    Dim NeedLAm1 As Single
    ''' <summary>
    ''' In picAltMeter_Paint1 these size the long needle, 60 long and 8 wide, which turns at HASL *
    ''' 3.6 degrees, so one full turn per 100 units.
    ''' </summary>
    Dim NeedWAm1 As Single
    'variom
    Dim NeedLAm2 As Single
    ''' <summary>
    ''' Size of the short needle, 32 by 8, which turns at HASL * 0.36 degrees, so one full turn per
    ''' 1000 units.
    ''' </summary>
    Dim NeedWAm2 As Single
    ''' <summary>
    ''' Long needle points; index 0 also holds the picAltMeter centre that both needles rotate
    ''' around, and the paint code never overwrites it.
    ''' </summary>
    Dim RAm1(5) As Single
    Dim xAm1(5) As Integer
    Dim yAm1(5) As Integer
    Dim aAm1(5) As Single
    Dim radAm1(5) As Single ' Angle in rad
    Dim AngAm1 As Single ' Angle in grad
    Dim ashiftAm1 As Double

    ''' <summary>
    ''' Short needle points, laid out like the Am1 arrays; only indices 1 to 4 are used as corners.
    ''' </summary>
    Dim RAm2(5) As Single
    Dim xAm2(5) As Integer
    Dim yAm2(5) As Integer
    Dim aAm2(5) As Single
    Dim radAm2(5) As Single ' Angle in rad
    Dim AngAm2 As Single ' Angle in grad
    Dim ashiftAm2 As Double

    ''' <summary>
    ''' MaxValLevel is the SNR that fills a bar, LevelH and LevelT are the full bar height and top,
    ''' and LevelCoff is pixels per SNR unit: 57 / 60 = 0.95 with the sizes set at load.
    ''' </summary>
    Dim MaxValLevel As Integer
    Dim LevelH As Integer
    Dim LevelT As Integer
    Dim LevelCoff As Single

    Dim GetFormBitmap As Boolean = False

    ''' <summary>
    ''' Scales each of the eight bars to its SNR while keeping its bottom fixed, and recolours it by
    ''' thirds of the full scale.
    ''' </summary>
    Public Sub Salel()
        ' Any runtime error jumps to the end, so bars already processed keep their new values and
        ' the rest stay as they were.
        On Error GoTo labret
        Dim la As Integer
        Dim lsl As Integer
        Dim MKO As Integer
        Dim lh As Integer

        la = 0
        ' SatSNR and SatInd are read from index 1 to 8, while the controls use la from 0 to 7.
        For ic As Integer = 1 To 8
            ' Example: SNR 30 gives 30 * 0.95 = 28.5, which CInt rounds to the even 28; MKO = 57 -
            ' 28 = 29, so the bar top moves down 29 pixels and its bottom stays at LevelT + 57.
            lh = CInt(ProjectGen.SatSNR(ic) * LevelCoff)
            MKO = LevelH - lh
            lsl = LevelT + MKO
            PicLevelArray(la).Height = lh
            PicLevelArray(la).Top = lsl
            ' With MaxValLevel 60 the cut points are 30 and 15: 30 or more uses image 11, 16 to 29
            ' uses image 13, and 15 or less uses image 12.
            If ProjectGen.SatSNR(ic) >= (MaxValLevel / 2) Then
                PicLevelArray(la).Image = ImageList1.Images.Item(11)
            End If
            If ProjectGen.SatSNR(ic) < (MaxValLevel / 2) And ProjectGen.SatSNR(ic) > (MaxValLevel / 4) Then
                PicLevelArray(la).Image = ImageList1.Images.Item(13)
            End If
            If ProjectGen.SatSNR(ic) <= (MaxValLevel / 4) Then
                PicLevelArray(la).Image = ImageList1.Images.Item(12)
            End If
            SatTextArray(la).Text = ProjectGen.SatInd(ic)
            la = la + 1
        Next

labret:
    End Sub

    ''' <summary>
    ''' Clears the shared panel flags and switches the parent's toolbar image and menu check to the
    ''' off state, so the parent sees the panel as closed.
    ''' </summary>
    Private Sub frmControlst_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ShowPanel = False
        PanelLoad = False
        MDIParent1.Panel_on.Image = MDIParent1.Panel_off.Image
        MDIParent1.InstrumentRackToolStripMenuItem.Checked = False
    End Sub

    Private Sub frmControls_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Records this form as the selected window (value 3) in the shared SelWind.
        SelWind = 3
    End Sub
    Private Sub frmControls_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CausesValidationChanged
    End Sub
    Private Sub frmControls_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub frmControls_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    Private Sub frmControls_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim xstart As Integer
        Dim ystart As Integer

        ' Pressing Enter on the form runs Button1_Click.
        Me.AcceptButton = Button1


        MaxValLevel = 60

        ' Bars start at x 8, y 334 and advance 24 + 1 pixels each, so their lefts are 8, 33, 58
        ' and so on.
        xstart = 8
        ystart = 334
        For i = 0 To 7


            ' picFon is a designer control used only as a template for border style and back
            ' colour.
            PicFonArray(i) = New PictureBox
            PicFonArray(i).BorderStyle = picFon.BorderStyle
            PicLevelArray(i) = New PictureBox
            SatTextArray(i) = New TextBox

            With PicFonArray(i)
                .Height = 61
                .Width = 24
                .Tag = i
                .Top = ystart
                .Left = xstart
                .Parent = Me
                .SizeMode = PictureBoxSizeMode.Normal
                .BackColor = picFon.BackColor
                .Visible = True
            End With

            With PicLevelArray(i)
                ' The level bar sits inside its background box, inset 2 pixels, giving 57 by 21
                ' pixels when the box is 61 by 24.
                .Height = PicFonArray(i).Height - 4
                .Width = PicFonArray(i).Width - 3
                .Tag = i
                .Top = PicFonArray(i).Top + 2
                .Left = PicFonArray(i).Left + 2
                .Parent = Me
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Visible = True
                .Image = ImageList1.Images.Item(11)
            End With

            With SatTextArray(i)
                .Height = 18
                .Width = 18
                .Tag = i
                ' 395 is the background box bottom, 334 + 61, so each text box sits right under
                ' its bar.
                .Top = 395
                .Left = PicFonArray(i).Left + 2
                .Parent = Me
                .Visible = True
                .Font = TextBox1.Font
                .ForeColor = Color.Navy
                .BackColor = Color.White
                .TextAlign = HorizontalAlignment.Center
                .Text = "0"
            End With

            ' The background box and level bar overlap on the same parent, so the box is sent
            ' behind to keep the bar visible.
            PicFonArray(i).SendToBack()
            xstart = xstart + PicFonArray(i).Width + 1

        Next

        ' Bar 1 is taken as the reference; every bar gets the same height and top, and this must
        ' happen before Salel uses LevelCoff.
        LevelH = PicLevelArray(1).Height
        LevelT = PicLevelArray(1).Top
        LevelCoff = LevelH / MaxValLevel

        Salel()

        ' Length systems 1-2 show metres and 3-4 show feet; any other value leaves the designer
        ' text.
        If ProjectGen.LengthSyst = 1 Or ProjectGen.LengthSyst = 2 Then
            lblMF.Text = "(m.)"
        End If
        If ProjectGen.LengthSyst = 3 Or ProjectGen.LengthSyst = 4 Then
            lblMF.Text = "(foot)"
        End If

        If ProjectGen.VelSyst = 1 Then
            Label8.Text = "km/h"
            lblSp.Text = "(km/h)"
        End If
        If ProjectGen.VelSyst = 2 Then
            Label8.Text = "miles/h"
            lblSp.Text = "(miles/h)"
        End If

        ' Nine 20 by 20 digit boxes at y 185, with lefts 8, 29, 50 and so on.
        xstart = 8

        For i = 0 To 8
            PictureArray(i) = New PictureBox
            With PictureArray(i)
                .Height = 20
                .Width = 20
                .Tag = i
                .BackColor = Color.Thistle
                .Top = 185
                .Left = xstart
                .Parent = Me
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Visible = True

            End With
            xstart = xstart + PictureArray(i).Width + 1
        Next

        For i = 0 To 5
            PictureArray(i).Image = ImageList1.Images.Item(0)
        Next
        ' Slot 6 keeps image 10, because ShowDistans writes only 0 to 5 and 7 to 8 while the whole
        ' part has six digits.
        PictureArray(6).Image = ImageList1.Images.Item(10)
        PictureArray(7).Image = ImageList1.Images.Item(0)
        PictureArray(8).Image = ImageList1.Images.Item(0)

        ' Set only after all controls exist, so code that checks these flags finds the panel
        ' ready.
        PanelLoad = True
        ShowPanel = True

        ' COMPAS

        x(0) = picCompas.Width / 2
        ' The compass centre is stored in x(0), y(0); the paint handler reads it and never
        ' overwrites it.
        y(0) = picCompas.Height / 2
        Ang = ProjectGen.CompasValue

        ' ALTMETER / VARIOMETR

        xAm1(0) = picAltMeter.Width / 2
        ' This single centre serves both altimeter needles.
        yAm1(0) = picAltMeter.Height / 2

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MDIParent1.CheckConnection()
    End Sub

    ''' <summary>
    ''' Shows ProjectGen.Distans as six whole digits and two fractional digits, each digit choosing
    ''' the ImageList1 image of the same number.
    ''' </summary>
    Public Sub ShowDistans()

        ' A failing conversion, such as CInt on the minus sign of a negative distance, ends the
        ' sub with the digits shown so far left as they are.
        On Error GoTo Errsub
        Dim Dis As String
        Dim digit As String
        Dim digits As String
        Dim kl As Integer
        Dim i As Integer
        Dim numb As Single
        Dim numb2 As Single

        Dis = CStr(ProjectGen.Distans)
        digit = CStr(Fix(Dis))
        numb = ProjectGen.Distans
        ' The fraction is truncated, not rounded: 3.0625 gives Truncate(6.25) = 6, padded below to
        ' "06"; 7.5 gives 50.
        numb2 = Math.Truncate((numb - Math.Floor(CDbl(numb))) * 100)
        digits = CStr(numb2)
        If digits.Length <= 1 Then
            digits = "0" + digits
        End If
        ' Left pads with zeros to six characters: 7 becomes "000007", so slots 0-5 show
        ' 0,0,0,0,0,7.
        If digit.Length < 6 Then
            For i = 0 To 6
                digit = "0" + digit
                If digit.Length >= 6 Then
                    Exit For
                End If
            Next
        End If
        For index As Integer = 0 To digit.Length - 1
            c = CInt(digit.Substring(index, 1))
            PictureArray(index).Image = ImageList1.Images.Item(c)
        Next
        ' kl runs 7 then 8, so the two fractional digits land after slot 6.
        kl = 6
        For i = 0 To 1
            kl = kl + 1
            c = CInt(digits.Substring(i, 1))
            PictureArray(kl).Image = ImageList1.Images.Item(c)
        Next
Errsub:
    End Sub

    ''' <summary>
    ''' Scratch field holding the current digit in ShowDistans.
    ''' </summary>
    Dim c As Integer
    ''' <summary>
    ''' Draws a diamond needle: the red triangle of tip and sides points along the heading, and the
    ''' white triangle of tail and sides fills the opposite half.
    ''' </summary>
    Private Sub picCompas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCompas.Paint
        Dim g As Graphics = e.Graphics
        Dim BlueTransBrush = Color.FromArgb(127, 255, 255, 0)
        Dim blackBrush = New SolidBrush(Color.Black)
        Dim beta As Single

        NeedL = 110
        NeedW = 12
        ' The 4-pixel centre dot is drawn first, so the needle polygons paint over it.
        g.FillEllipse(blackBrush, New Rectangle(x(0) - 2, y(0) - 2, 4, 4))

        beta = Math.Asin(0.2 * NeedL / (Math.Pow(((0.2 * NeedL) ^ 2) + ((0.5 * NeedW) ^ 2), 0.5)))
        beta = CSng(beta * (180 / Math.PI))


        a(1) = 90
        ' Points are reset to the unrotated, upward layout on every paint, so the rotation never
        ' builds up from the previous frame.
        x(1) = CInt(x(0))
        y(1) = CInt(y(0) - (NeedL * 0.5)) 'top
        a(2) = 180
        x(2) = CInt(x(0) - (NeedW * 0.5))
        y(2) = CInt(y(0))
        a(3) = 270
        x(3) = CInt(x(0))
        y(3) = CInt(y(0) + (NeedL * 0.5)) 'bottom
        a(4) = 0
        x(4) = CInt(x(0) + (NeedW * 0.5))
        y(4) = CInt(y(0))

        Dim i As Integer
        Dim Ang1 As Integer
        ' Radii come from the unrotated offsets: 55 for tip and tail (NeedL / 2) and 6 for the
        ' sides (NeedW / 2); R(0) is 0.
        For i = 0 To 4
            R(i) = Math.Pow(((x(i) - x(0)) ^ 2) + ((y(i) - y(0)) ^ 2), 0.5)
        Next

        ' Maps a clockwise heading from up onto a math angle: heading 0 gives 450, the same as 90,
        ' so the tip points up.
        Ang1 = 360 - ProjectGen.CompasValue + 90
        ashift = 90 - Ang1

        a(1) = Ang1
        ' Each remaining point turns by the same amount as the tip. Example: heading 90 gives Ang1
        ' 360 and ashift -270, so left becomes 90, tail 180 and right 270, with the tip pointing
        ' right.
        For i = 2 To 4
            a(i) = a(i) - ashift
            If a(i) >= 360 Then
                a(i) = a(i) - 360
            End If
        Next

        For i = 1 To 4
            rad(i) = RpD * a(i)
        Next

        For i = 1 To 4
            x(i) = x(0) + (R(i) * Math.Cos(rad(i)))
            ' Screen y grows downward, so the sine is subtracted to keep angles counter-clockwise.
            y(i) = y(0) - (R(i) * Math.Sin(rad(i)))
        Next

        Dim P0(2) As Point
        P0 = New Point() {New Point(x(1), y(1)), New Point(x(2), y(2)), New Point(x(4), y(4))}
        g.FillPolygon(Brushes.Red, P0)

        Dim P1(2) As Point
        P1 = New Point() {New Point(x(2), y(2)), New Point(x(3), y(3)), New Point(x(4), y(4))}
        g.FillPolygon(Brushes.White, P1)
        g.DrawLine(Pens.Black, x(2), y(2), x(4), y(4))
        blackBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws two needles from the same HASL value, the short one first and the long one over it,
    ''' then a hub over both.
    ''' </summary>
    Private Sub picAltMeter_Paint1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picAltMeter.Paint

        Dim g As Graphics = e.Graphics
        Dim blackBrush = New SolidBrush(Color.Green)
        Dim beta As Single
        Dim Ang1 As Single

        lblHASL.Text = CStr(ProjectGen.HASL)
        ' Example: HASL 250 gives 90 degrees and AngAm2 = 360, so the short needle points right, a
        ' quarter turn.
        Ang1 = CSng(ProjectGen.HASL * 0.36)
        AngAm2 = 360 - Ang1 + 90
        NeedLAm2 = 32
        NeedWAm2 = 8

        beta = Math.Asin(0.2 * NeedLAm2 / (Math.Pow(((0.2 * NeedLAm2) ^ 2) + ((0.5 * NeedWAm2) ^ 2), 0.5)))
        beta = CSng(beta * (180 / Math.PI))
        aAm2(1) = 90
        xAm2(1) = CInt(xAm1(0))
        yAm2(1) = CInt(yAm1(0) - (NeedLAm2 * 0.8)) 'top
        aAm2(2) = 180
        xAm2(2) = CInt(xAm1(0) - (NeedWAm2 * 0.5))
        yAm2(2) = CInt(yAm1(0))
        aAm2(3) = 270
        ' Point 3 equals the centre, so the four-point polygon is a triangle from the hub to a tip
        ' 0.8 * 32 pixels out.
        xAm2(3) = CInt(xAm1(0))
        yAm2(3) = CInt(yAm2(2)) 'bottom
        aAm2(4) = 0
        xAm2(4) = CInt(xAm1(0) + (NeedWAm2 * 0.5))
        yAm2(4) = CInt(yAm1(0))

        Dim i As Integer
        For i = 0 To 4
            RAm2(i) = Math.Pow(((xAm2(i) - xAm1(0)) ^ 2) + ((yAm2(i) - yAm1(0)) ^ 2), 0.5)
        Next

        ashiftAm2 = 90 - AngAm2

        aAm2(1) = AngAm2
        For i = 2 To 4
            ' Only values of 360 or more are wrapped; negative angles are left as they are, since
            ' cosine and sine handle them.
            aAm2(i) = aAm2(i) - ashiftAm2
            If aAm2(i) >= 360 Then
                aAm2(i) = aAm2(i) - 360
            End If
        Next

        For i = 1 To 4
            radAm2(i) = RpD * aAm2(i)
        Next

        For i = 1 To 4
            xAm2(i) = xAm1(0) + (RAm2(i) * Math.Cos(radAm2(i)))
            yAm2(i) = yAm1(0) - (RAm2(i) * Math.Sin(radAm2(i)))
        Next

        Dim P22(3) As Point
        P22 = New Point() {New Point(xAm2(1), yAm2(1)), New Point(xAm2(2), yAm2(2)), New Point(xAm2(3), yAm2(3)), New Point(xAm2(4), yAm2(4))}
        g.FillPolygon(Brushes.Green, P22)
        g.DrawLine(Pens.DarkGray, xAm2(3), yAm2(3), xAm2(1), yAm2(1))
        g.DrawLine(Pens.DarkGray, xAm2(2), yAm2(2), xAm2(1), yAm2(1))
        g.DrawLine(Pens.DarkGray, xAm2(1), yAm2(1), xAm2(4), yAm2(4))


        ' For HASL 250 this is 900 degrees, so AngAm1 = -450 and the long needle points straight
        ' down, half a turn, as 50 of 100 would.
        Ang1 = CSng(ProjectGen.HASL * 3.6)
        AngAm1 = 360 - Ang1 + 90
        NeedLAm1 = 60
        NeedWAm1 = 8

        beta = Math.Asin(0.2 * NeedLAm1 / (Math.Pow(((0.2 * NeedLAm1) ^ 2) + ((0.5 * NeedWAm1) ^ 2), 0.5)))
        beta = CSng(beta * (180 / Math.PI))
        aAm1(1) = 90
        xAm1(1) = CInt(xAm1(0))
        yAm1(1) = CInt(yAm1(0) - (NeedLAm1 * 0.8)) 'top
        aAm1(2) = 180
        xAm1(2) = CInt(xAm1(0) - (NeedWAm1 * 0.5))
        yAm1(2) = CInt(yAm1(0))
        aAm1(3) = 270
        xAm1(3) = CInt(xAm1(0))
        yAm1(3) = CInt(yAm1(2)) 'bottom
        aAm1(4) = 0
        xAm1(4) = CInt(xAm1(0) + (NeedWAm1 * 0.5))
        yAm1(4) = CInt(yAm1(0))


        For i = 0 To 4
            RAm1(i) = Math.Pow(((xAm1(i) - xAm1(0)) ^ 2) + ((yAm1(i) - yAm1(0)) ^ 2), 0.5)
        Next

        ashiftAm1 = 90 - AngAm1

        aAm1(1) = AngAm1
        For i = 2 To 4
            aAm1(i) = aAm1(i) - ashiftAm1
            If aAm1(i) >= 360 Then
                aAm1(i) = aAm1(i) - 360
            End If
        Next

        For i = 1 To 4
            radAm1(i) = RpD * aAm1(i)
        Next

        For i = 1 To 4
            ' Only indices 1 to 4 are written, so xAm1(0), yAm1(0) keep the centre for the next
            ' paint.
            xAm1(i) = xAm1(0) + (RAm1(i) * Math.Cos(radAm1(i)))
            yAm1(i) = yAm1(0) - (RAm1(i) * Math.Sin(radAm1(i)))
        Next

        Dim P12(3) As Point
        P12 = New Point() {New Point(xAm1(1), yAm1(1)), New Point(xAm1(2), yAm1(2)), New Point(xAm1(3), yAm1(3)), New Point(xAm1(4), yAm1(4))}
        g.FillPolygon(Brushes.Green, P12)
        g.DrawLine(Pens.DarkGray, xAm1(3), yAm1(3), xAm1(1), yAm1(1))
        g.DrawLine(Pens.DarkGray, xAm1(2), yAm1(2), xAm1(1), yAm1(1))
        g.DrawLine(Pens.DarkGray, xAm1(1), yAm1(1), xAm1(4), yAm1(4))

        ' The hub is drawn last so it covers both needle roots.
        g.FillEllipse(blackBrush, New Rectangle(xAm1(0) - 8, yAm1(0) - 8, 16, 16))
        g.DrawEllipse(Pens.DarkGray, xAm1(0) - 8, yAm1(0) - 8, 16, 16)
        g.DrawEllipse(Pens.DarkGray, xAm1(0) - 4, yAm1(0) - 4, 8, 8)
        blackBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Bars, digits and labels change at once; the two dials change only when their Paint handlers
    ''' next run and read the current values.
    ''' </summary>
    Public Sub InvalidateControls()
        Salel()
        ShowDistans()
        picCompas.Invalidate()
        picAltMeter.Invalidate()
        lblLat.Text = ProjectGen.GPSLatitude
        lblLon.Text = ProjectGen.GPSLong
        lblEst.Text = CStr(ProjectGen.EastingY)
        lblNorth.Text = CStr(ProjectGen.NorthingX)
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
    End Sub

    Private Sub GeoLevel8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lblNorth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNorth.Click
    End Sub
    Private Sub AGauge1_ValueInRangeChanged(ByVal sender As System.Object, ByVal e As AGauge.AGauge.ValueInRangeChangedEventArgs) Handles AGauge1.ValueInRangeChanged
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ListBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Zeroes all three distance totals and redraws, so every digit shows 0.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ProjectGen.Distans = 0
        ProjectGen.TotalDist_vel = 0
        ProjectGen.Total_distance_in_meters = 0
        ShowDistans()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Nothing is stored unless GPS is connected and measuring has started.
        If ProjectGen.GPSConnected = False Then
            Return
        End If

        If ProjectGen.startD = False Then
            Return
        End If

        If ProjectGen.TimeMetr = 2 Then
            ProjectGen.startD = True
        End If


        ' UsCamera 1 saves a picture, 0 saves without one, and any other value saves nothing.
        If ProjectGen.UsCamera = 1 Then
            MDIParent1.Save_Picture()
        End If

        If ProjectGen.UsCamera = 0 Then
            MDIParent1.SaveToDB_NoCamera()
        End If


        If ProjectGen.UseRadar = 1 Then
            MDIParent1.CheckConnection()
            ' On a connection error radar use is switched off, so later clicks skip the check
            ' until it is turned on again.
            If ProjectGen.ErrorConnection = True Then
                ProjectGen.UseRadar = 0
                MsgBox("Error in connection")
            End If
        End If

        If ProjectGen.ShowGreed = True Then
            frmMain.PopulateDataGridView()
        End If

        If ProjectGen.DrawMap = 1 Then
            ProjectGen.ResizeORLoadMap = False
            Carta.ReCalculateDirectory()
        End If

    End Sub

    Private Sub frmControls_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
    End Sub

    Private Sub frmControls_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    End Sub

    Private Sub frmControls_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover
    End Sub

    ''' <summary>
    ''' When the pointer leaves, map repainting is turned back on and the map picture is invalidated
    ''' if a map is drawn.
    ''' </summary>
    Private Sub frmControls_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ProjectGen.RePaintMap = True
        If DrawMap = 1 Then
            Carta.PictureBox1.Invalidate()
        End If
    End Sub

    Private Sub frmControls_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
    End Sub

    Private Sub frmControls_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Map repainting stays off while the form is being moved.
        ProjectGen.RePaintMap = False

        ' Keeps the form from moving above or left of its container; setting Top or Left raises
        ' Move again, but the value is then 0, so it stops there.
        If Me.Top < 0 Then
            Me.Top = 0
        End If
        If Me.Left < 0 Then
            Me.Left = 0
        End If

    End Sub

    Private Sub frmControls_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub lblLat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLat.Click

    End Sub
End Class
