' Options dialog that copies program-wide settings into its controls on load, lets the user pick a
' map marker style, size, width and colors with live previews, and on OK writes the controls back
' into the shared globals. The marker previews are four picture boxes painted from the shared
' color and width. Clicking one sets TypeM, and ChangX then turns the size choice into that
' style's size values. OK validates the marker interval and trigger value, opens or closes the map
' and camera windows to match their check boxes, and calls three save routines. Cancel only
' closes, so values already changed by the handlers (colors, width, marker style and size,
' interval mode) stay changed.
Imports System.Drawing.Drawing2D
Public Class FileOptions

    ''' <summary>
    ''' Holds the length and speed unit choices (combo index plus one) between reading the combos
    ''' and assigning LengthSyst and VelSyst in OK.
    ''' </summary>
    Dim LengthTemp As Integer
    Dim VelSystTemp As Integer
    Const NotADrive As String = "<Not Selected>"

    ''' <summary>
    ''' FindRes as it was when the dialog loaded; OK compares against it to decide whether the map
    ''' search must run again.
    ''' </summary>
    Dim OldRe As Short
    ''' <summary>
    ''' Set by a marker color change, and makes OK rerun the map search even when FindRes is
    ''' unchanged. Reset to False on load.
    ''' </summary>
    Dim ReDr As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With On Error Resume Next, a runtime error in this handler, such as a failed
        ' text-to-number conversion, moves on to the next statement, so the remaining settings are
        ' still applied and saved.
        On Error Resume Next
        Dim frmCarta As New Form


        ' Combo index plus one: index 0 gives 1 (dd.dddd) and index 1 gives 2 (dd mm ss), the same
        ' codes the Load handler maps back to text.
        LLShow = cmbBoxLL.SelectedIndex + 1


        VelSystTemp = cmbVelSyst.SelectedIndex + 1
        LengthTemp = cmbLengthSyst.SelectedIndex + 1
        ' An empty, zero or negative distance becomes 1 before validation; for example "-5" and ""
        ' both end up as 1.
        If cmbDistInt.Text <= 0 Then cmbDistInt.Text = 1
        If cmbDistInt.Text = "" Then cmbDistInt.Text = 1
        Dim StrMI As String

        ' Index 0 is the time mode. The trimmed text must be numeric to replace BySec; otherwise a
        ' message is shown and the old BySec stays.
        If ComboBox1.SelectedIndex = 0 Then
            If cmbTimeInt.Text = "" Then MsgBox("Wrong Marker Interval input")
            If cmbTimeInt.Text <> "" Then
                StrMI = Trim(cmbTimeInt.Text)
                If IsNumeric(StrMI) Then
                    BySec = cmbTimeInt.Text
                Else
                    MsgBox("Wrong Marker Interval input")
                End If
            End If
        End If

        ' Index 1 is the distance mode, validated the same way into ByMeters. The Custom mode
        ' (index 2) stores no interval here.
        If ComboBox1.SelectedIndex = 1 Then
            If cmbDistInt.Text = "" Then MsgBox("Wrong Marker Interval input")
            If cmbDistInt.Text <> "" Then
                StrMI = Trim(cmbDistInt.Text)
                If IsNumeric(StrMI) Then
                    ByMeters = cmbDistInt.Text
                Else
                    MsgBox("Wrong Marker Interval input")
                End If
            End If
        End If

        If chRadar.Checked = False Then UseRadar = 0
        If chRadar.Checked = True Then UseRadar = 1

        Dim temp As Single
        ' A numeric trigger value is rounded down to a multiple of 4: 210 / 4 = 52.5 is not whole,
        ' so the text becomes 52 * 4 = 208, while 200 / 4 = 50 is kept as is.
        StrMI = Trim(cmbTriger.Text)
        If IsNumeric(StrMI) Then
            temp = Val(cmbTriger.Text) / 4
            If temp <> Int(temp) Then cmbTriger.Text = Int(temp) * 4
        End If

        TrigerValue = cmbTriger.Text
        LengthSyst = LengthTemp
        VelSyst = VelSystTemp
        ' Panel unit labels change only while the panel is showing: speed code 1 is km/h and 2 is
        ' miles/h; length codes 1 and 2 show metres, 3 and 4 show feet.
        If ShowPanel = True Then
            If VelSyst = 1 Then
                frmControls.Label8.Text = "km/h"
                frmControls.lblSp.Text = "(km/h)"
            End If
            If VelSyst = 2 Then
                frmControls.Label8.Text = "miles/h"
                frmControls.lblSp.Text = "(miles/h)"
            End If

            If LengthSyst = 1 Or LengthSyst = 2 Then frmControls.lblMF.Text = "(m.)"
            If LengthSyst = 3 Or LengthSyst = 4 Then frmControls.lblMF.Text = "(foot)"
        End If

        If chEq.Checked = True Then
            Eq = 1
        End If
        If chEq.Checked = False Then Eq = 0

        Dim hh As Single
        ' With the box clear, every OK closes the map window and resets its toolbar image and menu
        ' check.
        If chDrawMap.Checked = False Then
            DrawMap = 0
            MDIParent1.Map_on.Image = MDIParent1.Map_off.Image
            Carta.Close()
            MDIParent1.MapToolStripMenuItem1.Checked = False
        End If

        If chDrawMap.Checked = True Then
            ' The map window is set up only on the off-to-on change; if DrawMap was already 1, the
            ' open map is left as it is.
            If DrawMap = 0 Then
                MDIParent1.Map_on.Image = MDIParent1.Map_on1.Image
                DrawMap = 1
                frmCarta = Carta
                With frmCarta
                    .MdiParent = MDIParent1
                    .Top = 0
                End With
                ' A remembered map name is read directly. With none, FindMap searches, and if that
                ' leaves NorthingX and EastingY both 0, the first map name is used when there is
                ' one.
                If SelectedMapR <> "" Then Carta.ReadSelectedMap()
                If SelectedMapR = "" Then
                    Carta.FindMap()
                    If (NorthingX = 0 And EastingY = 0) Then
                        If (FirstMapName <> "") Then
                            SelectedMapR = FirstMapName
                            Carta.ReadSelectedMap()
                        End If
                    End If
                End If
                ' Height is fixed at 300 and width follows the map's aspect: an 800 by 600 map
                ' gives hh = 1.333 and a width of 400. Without known dimensions the window is 300
                ' by 400.
                If MapH_G <> -1 And MapW_G <> -1 Then
                    hh = MapW_G / MapH_G
                    Carta.Height = 300
                    Carta.Width = CInt(Carta.Height * hh)
                Else
                    Carta.Height = 300
                    Carta.Width = 400
                End If

                frmCarta.Show()
                ' After showing, the width is capped at the parent width less the tree panel and a
                ' 36 pixel margin, and height is recomputed from hh to keep the aspect: a capped
                ' width of 600 with hh 1.333 gives a height of 450.
                If Carta.Width >= MDIParent1.Width - frmTree.Width - 36 Then
                    Carta.Width = MDIParent1.Width - frmTree.Width - 36
                    Carta.Height = CInt((Carta.Width / hh))
                End If

                ' Clears FirstResice, ticks the map menu item, recalculates through RecalcDbVal
                ' and invalidates the map picture so it repaints at the new size.
                FirstResice = False
                MDIParent1.MapToolStripMenuItem1.Checked = True
                Carta.RecalcDbVal()
                Carta.PictureBox1.Invalidate()
            End If
        End If

        ' FindRes is stored inverted: a checked box gives 0 and a clear box gives 1.
        If chRes.Checked = True Then
            FindRes = 0
        End If
        If chRes.Checked = False Then FindRes = 1
        ' FindMap reruns only while the map is shown, and only when FindRes changed since load or
        ' the marker color was changed (ReDr).
        If OldRe <> FindRes Or ReDr = True Then If DrawMap = 1 Then Carta.FindMap()
        ' An open report is repainted so it picks up the new settings.
        If RaportLoaded = True Then
            frmReport.PictureBox1.Invalidate()
        End If
        ' The camera window is shown and CameraLoad set only while CameraLoad is False, so a later
        ' OK with the box still checked does not show it again.
        If chCamera.Checked = True Then
            UsCamera = 1
            If CameraLoad = False Then
                MDIParent1.Camera_on.Image = MDIParent1.Camera_on1.Image
                UsCamera = 1
                With PictureShow
                    .MdiParent = MDIParent1
                    .Show()
                End With
                MDIParent1.CameraToolStripMenuItem.Checked = True
                CameraLoad = True
            End If
        End If

        ' With the box clear, every OK closes the camera window and resets its toolbar image and
        ' menu check.
        If chCamera.Checked = False Then
            MDIParent1.Camera_on.Image = MDIParent1.Camera_off.Image
            UsCamera = 0
            PictureShow.Close()
            MDIParent1.CameraToolStripMenuItem.Checked = False
        End If
        ' Saved once the camera choice is in UsCamera too.
        MDIParent1.SaveToINIProject()
        MDIParent1.SaveToINI()
        MDIParent1.Save_Def()


        ' The OK result is set only after the save calls return, then the dialog closes.
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Switches the interval input by the combo's text rather than its index: Time shows the
    ''' seconds box with BySec, Distance shows the metres box with ByMeters, and Custom hides both.
    ''' Each case also sets TimeMetr to 1, 0 or 2.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ComboBox1.Text = "Time" Then
            cmbDistInt.Visible = False
            cmbTimeInt.Visible = True
            cmbTimeInt.Text = BySec
            Label2.Text = "sec."
            TimeMetr = 1
        End If

        If ComboBox1.Text = "Distance" Then
            cmbDistInt.Visible = True
            cmbTimeInt.Visible = False
            cmbDistInt.Text = ByMeters
            Label2.Text = "m."
            TimeMetr = 0
        End If

        If ComboBox1.Text = "Custom" Then
            Label2.Text = ""
            TimeMetr = 2
            cmbTimeInt.Visible = False
            cmbDistInt.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Closes without the save calls; values already changed by this dialog's handlers are not
    ''' restored.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub cmbLengthSyst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmbVelSyst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub cmbBoxLL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub FileOptions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    ''' <summary>
    ''' When startD is set, it is cleared and the RUN button gets the Run1 image and the text Run.
    ''' </summary>
    Private Sub FileOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If startD Then
            startD = False
            MDIParent1.RUN.Image = MDIParent1.Run1.Image
            MDIParent1.RUN.Text = "Run"
        End If
        ' Enter presses OK. ReDr starts False so that only a color change made in this session
        ' forces a map search.
        AcceptButton = OK_Button
        ReDr = False
        LoadPictures()
        ' TimeMetr selects which interval box is shown: 1 is time in seconds, 0 is distance in
        ' metres, and 2 is custom with both boxes hidden.
        If TimeMetr = 1 Then
            ComboBox1.Text = "Time"
            cmbTimeInt.Text = BySec
            cmbTimeInt.Visible = True
            Label2.Text = "sec."
        End If

        If TimeMetr = 0 Then
            ComboBox1.Text = "Distance"
            cmbDistInt.Visible = True
            cmbDistInt.Text = ByMeters
            Label2.Text = "m."
        End If

        If TimeMetr = 2 Then
            cmbTimeInt.Visible = False
            cmbDistInt.Visible = False
            ComboBox1.Text = "Custom"
            Label2.Text = ""
        End If


        If UsCamera = 1 Then chCamera.Checked = True
        If UsCamera = 0 Then chCamera.Checked = False

        If UseRadar = 0 Then chRadar.Checked = False
        If UseRadar = 1 Then chRadar.Checked = True

        ' Missing or non-positive values fall back to defaults before being shown: trigger 200,
        ' length code 1 (meter), lat/long format 2 (dd mm ss) and speed code 1 (km/h).
        If TrigerValue <= 0 Then TrigerValue = 200
        cmbTriger.Text = TrigerValue
        If LengthSyst <= 0 Then LengthSyst = 1
        If LLShow <= 0 Then LLShow = 2
        If VelSyst <= 0 Then VelSyst = 1
        If LengthSyst = 1 Then cmbLengthSyst.Text = "meter"
        If LengthSyst = 2 Then cmbLengthSyst.Text = "kilometer"
        If LengthSyst = 3 Then cmbLengthSyst.Text = "foot"
        If LengthSyst = 4 Then cmbLengthSyst.Text = "mile"
        If VelSyst = 1 Then cmbVelSyst.Text = "km/h"
        If VelSyst = 2 Then cmbVelSyst.Text = "miles/h"
        If LLShow = 1 Then cmbBoxLL.Text = "dd.dddd"
        If LLShow = 2 Then cmbBoxLL.Text = "dd mm ss"
        If Eq = 0 Then chEq.Checked = False
        If Eq = 1 Then chEq.Checked = True
        If DrawMap = 0 Then chDrawMap.Checked = False
        If DrawMap = 1 Then chDrawMap.Checked = True
        ' FindRes is shown inverted, matching OK: 0 checks the box.
        If FindRes = 0 Then chRes.Checked = True
        If FindRes = 1 Then chRes.Checked = False
        ' Snapshot that OK compares against.
        OldRe = FindRes
        ' LMSS codes 0 to 3 name the size choice, and TypeM 0 to 3 outlines the preview of the
        ' current marker style.
        If LMSS = 0 Then cmbS.Text = "Smallest"
        If LMSS = 1 Then cmbS.Text = "Smaller"
        If LMSS = 2 Then cmbS.Text = "Medium"
        If LMSS = 3 Then cmbS.Text = "Larger"
        If TypeM = 0 Then PictureBox1.BorderStyle = BorderStyle.FixedSingle
        If TypeM = 1 Then PictureBox2.BorderStyle = BorderStyle.FixedSingle
        If TypeM = 2 Then PictureBox3.BorderStyle = BorderStyle.FixedSingle
        If TypeM = 3 Then PictureBox4.BorderStyle = BorderStyle.FixedSingle
        ' Pen width and the title and text color swatches are restored from the globals.
        ComboBox2.Text = TypeX_W
        picTC.BackColor = System.Drawing.Color.FromArgb(useRed_T, useGreen_T, useBlue_T)
        picTC.Refresh()
        picTextC.BackColor = System.Drawing.Color.FromArgb(useRed_Text, useGreen_Text, useBlue_Text)
        picTextC.Refresh()
    End Sub
    ''' <summary>
    ''' Invalidating the four previews makes each Paint handler redraw with the current color, width
    ''' and style.
    ''' </summary>
    Private Sub LoadPictures()
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
        PictureBox3.Invalidate()
        PictureBox4.Invalidate()
    End Sub
    ''' <summary>
    ''' Handles the interval mode combo by index: 0 is time (TimeMetr 1), 1 is distance (TimeMetr 0)
    ''' and 2 is custom (TimeMetr 2). Custom keeps the distance box visible but disabled, showing
    ''' ByMeters, and sets TimeSamling to 2. TimeMetr changes at once, before OK.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_2(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            TimeMetr = 1
            cmbDistInt.Visible = False
            cmbTimeInt.Visible = True
            cmbTimeInt.Text = BySec
            Label2.Text = "sec."

        End If

        If ComboBox1.SelectedIndex = 1 Then
            TimeMetr = 0
            ' CInt makes ByMeters a whole number for display; with banker's rounding, 2.5 shows as
            ' 2.
            cmbDistInt.Text = CInt(ByMeters)
            cmbTimeInt.Visible = False
            cmbDistInt.Visible = True
            cmbDistInt.Enabled = True
            Label2.Text = "m."
        End If

        If ComboBox1.SelectedIndex = 2 Then
            TimeMetr = 2
            cmbTimeInt.Visible = False
            cmbDistInt.Visible = True
            cmbDistInt.Enabled = False
            cmbDistInt.Text = CInt(ByMeters)
            Label2.Text = "Custom"
            TimeSamling = 2
        End If
    End Sub

    Private Sub PictureBox1_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles PictureBox1.LoadCompleted

    End Sub

    ''' <summary>
    ''' Draws the cross marker preview: two 16 pixel diagonals through the box centre, using the
    ''' marker color and TypeX_W as the pen width. For a 40 by 40 box the centre is 20,20, and the
    ''' lines run from 12,12 to 28,28 and from 28,12 to 12,28.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim CC As System.Drawing.Graphics = e.Graphics
        ' Painting also refreshes the shared SelColor from the current RGB parts.
        SelColor = System.Drawing.Color.FromArgb(useRed, useGreen, useBlue)
        Dim myPen As Pen = New Pen(SelColor, TypeX_W)

        Dim ckX As Short = PictureBox1.Width / 2, ckY As Short = PictureBox1.Height / 2
        CC.DrawLine(myPen, ckX - 8, ckY - 8, ckX + 8, ckY + 8)
        CC.DrawLine(myPen, ckX + 8, ckY - 8, ckX - 8, ckY + 8)
        myPen.Dispose()
        CC = Nothing


    End Sub

    ''' <summary>
    ''' Selecting a preview clears all borders, sets TypeM to this style and draws its border, then
    ''' ChangX applies the current size choice to that style.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ResetAnother()
        TypeM = 0
        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        ChangX()
    End Sub

    ''' <summary>
    ''' Ring marker preview: circles of diameter bg = 16 and rg = 4, each offset by half its
    ''' diameter so both share the box centre. For a 40 wide box the outer one starts at x = 12 and
    ''' the inner one at x = 18.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
        Dim G As System.Drawing.Graphics = e.Graphics
        Dim bg As Short = 16, rg As Short = 4
        SelColor = System.Drawing.Color.FromArgb(useRed, useGreen, useBlue)
        Dim myPen2 As Pen = New Pen(SelColor, TypeX_W)
        Dim myPen As Pen = New Pen(SelColor, TypeX_W)
        Dim ckX As Short = PictureBox2.Width / 2 - bg / 2, ckY As Short = PictureBox2.Height / 2 - bg / 2
        G.DrawEllipse(myPen2, ckX, ckY, bg, bg)
        ckX = PictureBox2.Width / 2 - rg / 2
        ckY = PictureBox2.Height / 2 - rg / 2
        G.DrawEllipse(myPen, ckX, ckY, rg, rg)
        myPen2.Dispose()
        myPen.Dispose()
        G = Nothing
    End Sub

    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        ResetAnother()
        TypeM = 1
        PictureBox2.BorderStyle = BorderStyle.FixedSingle
        ChangX()
    End Sub
    ''' <summary>
    ''' Filled square preview, 12 by 12, starting 6 pixels above and to the left of the computed
    ''' centre.
    ''' </summary>
    Private Sub PictureBox3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox3.Paint
        Dim G As System.Drawing.Graphics = e.Graphics
        SelColor = System.Drawing.Color.FromArgb(useRed, useGreen, useBlue)
        Dim CC As New SolidBrush(SelColor)
        Dim GY As Short = PictureBox2.Width / 2
        Dim GX As Short = PictureBox2.Height / 2
        G.FillRectangle(CC, GY - 6, GX - 6, 12, 12)
        CC.Dispose()
        G = Nothing
    End Sub
    Private Sub PictureBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown
        ResetAnother()
        TypeM = 2
        PictureBox3.BorderStyle = BorderStyle.FixedSingle
        ChangX()
    End Sub

    ''' <summary>
    ''' Filled circle preview of diameter 12, placed the same way as the square.
    ''' </summary>
    Private Sub PictureBox4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox4.Paint
        Dim G As System.Drawing.Graphics = e.Graphics
        SelColor = System.Drawing.Color.FromArgb(useRed, useGreen, useBlue)
        Dim CC As New SolidBrush(SelColor)
        Dim GY As Short = PictureBox2.Width / 2
        Dim GX As Short = PictureBox2.Height / 2
        G.FillEllipse(CC, GY - 6, GX - 6, 12, 12)
        CC.Dispose()
        G = Nothing
    End Sub


    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown
        ResetAnother()
        TypeM = 3
        PictureBox4.BorderStyle = BorderStyle.FixedSingle
        ChangX()
    End Sub

    ''' <summary>
    ''' Clears all four borders so that only the preview marked next shows as selected.
    ''' </summary>
    Private Sub ResetAnother()
        PictureBox1.BorderStyle = BorderStyle.None
        PictureBox2.BorderStyle = BorderStyle.None
        PictureBox3.BorderStyle = BorderStyle.None
        PictureBox4.BorderStyle = BorderStyle.None
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Marker color: on OK the shared RGB parts are set, the previews repaint, ReDr makes the next
    ''' OK rerun the map search, and the map and report repaint at once. A cancelled color dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ColorSelector.ShowDialog = Windows.Forms.DialogResult.OK Then
            useRed = ColorSelector.Color.R
            useGreen = ColorSelector.Color.G
            useBlue = ColorSelector.Color.B
            LoadPictures()
            ReDr = True
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
            If RaportLoaded = True Then
                frmReport.PictureBox1.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' TypeX_W holds the width text from the combo. The previews and the map pen use it as their
    ''' width, so both are redrawn.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> TypeX_W Then
            TypeX_W = ComboBox2.Text
        End If

        LoadPictures()
        If DrawMap = 1 Then
            RePaintMap = True
            Carta.PictureBox1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Turns cmbS index i into LMSS = 3 - i and into the size values of the current style: cross
    ''' TypeX_s 8, 6, 4, 2; ring Big_el/Sm_el 16/4, 12/4, 10/2, 4/1; square and filled circle share
    ''' Sxx 12, 8, 6, 4. Index 1 on the ring style gives LMSS 2, Big_el 12 and Sm_el 4. A visible
    ''' map is repainted; an index outside 0 to 3 changes no values.
    ''' </summary>
    Private Sub ChangX()
        If TypeM = 0 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                TypeX_s = 8
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                TypeX_s = 6
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                TypeX_s = 4
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                TypeX_s = 2
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If
        If TypeM = 1 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Big_el = 16
                Sm_el = 4
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Big_el = 12
                Sm_el = 4
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Big_el = 10
                Sm_el = 2
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Big_el = 4
                Sm_el = 1
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If


        If TypeM = 2 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Sxx = 12
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Sxx = 8
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Sxx = 6
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Sxx = 4
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If

        If TypeM = 3 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Sxx = 12
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Sxx = 8
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Sxx = 6
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Sxx = 4
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Applies the same table as ChangX when the size combo changes, so a size picked before or
    ''' after the style gives the same values. The two tables must be kept in step.
    ''' </summary>
    Private Sub cmbS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbS.SelectedIndexChanged
        If TypeM = 0 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                TypeX_s = 8
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                TypeX_s = 6
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                TypeX_s = 4
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                TypeX_s = 2
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If
        If TypeM = 1 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Big_el = 16
                Sm_el = 4
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Big_el = 12
                Sm_el = 4
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Big_el = 10
                Sm_el = 2
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Big_el = 4
                Sm_el = 1
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If


        If TypeM = 2 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Sxx = 12
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Sxx = 8
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Sxx = 6
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Sxx = 4
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If

        If TypeM = 3 Then
            If cmbS.SelectedIndex = 0 Then
                LMSS = 3
                Sxx = 12
            End If
            If cmbS.SelectedIndex = 1 Then
                LMSS = 2
                Sxx = 8
            End If
            If cmbS.SelectedIndex = 2 Then
                LMSS = 1
                Sxx = 6
            End If
            If cmbS.SelectedIndex = 3 Then
                LMSS = 0
                Sxx = 4
            End If
            If DrawMap = 1 Then
                RePaintMap = True
                Carta.PictureBox1.Invalidate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Title color: on OK the RGB parts and TitelColor are set. Hex of ToArgb gives AARRGGBB, and
    ''' Substring(2, 6) drops the alpha pair, so opaque red &amp;HFFFF0000 gives "FFFF0000" and then
    ''' "FF0000". ColorT and the swatch are rebuilt from the globals even after Cancel.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim T As String
        If ColorSelected2.ShowDialog = Windows.Forms.DialogResult.OK Then
            useRed_T = ColorSelected2.Color.R
            useGreen_T = ColorSelected2.Color.G
            useBlue_T = ColorSelected2.Color.B
            T = Hex(ColorSelected2.Color.ToArgb)
            TitelColor = (T.Substring(2, 6))
        End If
        ColorT = System.Drawing.Color.FromArgb(useRed_T, useGreen_T, useBlue_T)
        picTC.BackColor = System.Drawing.Color.FromArgb(useRed_T, useGreen_T, useBlue_T)
        picTC.Refresh()
    End Sub

    ''' <summary>
    ''' Text color, built the same way into the _Text parts and TextColor; the swatch then shows the
    ''' result.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim T As String
        If ColorSelected2.ShowDialog = Windows.Forms.DialogResult.OK Then
            useRed_Text = ColorSelected2.Color.R
            useGreen_Text = ColorSelected2.Color.G
            useBlue_Text = ColorSelected2.Color.B
            T = Hex(ColorSelected2.Color.ToArgb)
            TextColor = (T.Substring(2, 6))
        End If
        picTextC.BackColor = System.Drawing.Color.FromArgb(useRed_Text, useGreen_Text, useBlue_Text)

    End Sub

    ''' <summary>
    ''' RePaintMap is turned off while the dialog is being moved.
    ''' </summary>
    Private Sub FileOptions_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        RePaintMap = False

    End Sub

    ''' <summary>
    ''' When the mouse leaves the dialog, RePaintMap is turned back on and a visible map is
    ''' repainted.
    ''' </summary>
    Private Sub FileOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then Carta.PictureBox1.Invalidate()
    End Sub

    Private Sub chRes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chRes.CheckedChanged

    End Sub

    Private Sub chEq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chEq.CheckedChanged

    End Sub

    Private Sub FileOptions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
    End Sub

    Private Sub cmbDistInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDistInt.SelectedIndexChanged

    End Sub

    Private Sub cmbVelSyst_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVelSyst.SelectedIndexChanged

    End Sub

    Private Sub cmbVelSyst_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVelSyst.SelectedValueChanged

    End Sub
End Class
