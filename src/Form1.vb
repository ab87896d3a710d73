' Lets the user mark up to two points on a picture with the mouse and plots a third point from
' typed north and east values scaled onto the same picture. A mouse press stores coordinates in
' shared MouseX1/MouseY1 or MouseX2/MouseY2, and releasing the button repaints. Paint draws a
' cross for each stored point and sets DrawPoint1/DrawPoint2. Those flags decide which slot the
' next press fills. Resize keeps the width-to-height ratio taken at load and refreshes
' KartH/KartW, which Button1 uses for scaling.
Imports System
Imports System.io
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Public Class Form1
    Dim FirstPoint As New System.Drawing.Point
    Dim PicHeight As Single
    Dim PicWidth As Single
    Dim ShowY As Single
    Dim ShowX As Single
    Dim Sb As Single
    Dim FirstLoad As Boolean
    Dim ImH As Integer
    Dim ImW As Integer
    ''' <summary>
    ''' Width divided by height of the form, captured in Load. It stays zero until Load runs, and
    ''' Resize then only records the picture size.
    ''' </summary>
    Dim PwPh As Single
    Dim MeLoad As Boolean
    ''' <summary>
    ''' Clears both point slots so Paint draws no crosses, then places the form at the top to the
    ''' right of frmTree. It also records the aspect ratio; for example, 800 by 600 gives PwPh of
    ''' about 1.333.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DrawPoint1 = False
        DrawPoint2 = False
        MouseX1 = 0
        MouseY1 = 0
        MouseX2 = 0
        MouseY2 = 0

        StrechPic = False
        Me.Left = frmTree.Left + frmTree.Width
        Me.Top = 0

        ImW = Me.Width
        ImH = Me.Height
        PwPh = ImW / ImH

        MeLoad = True
        ' Form1Load stays True while this form is open, and the Closing handler sets it back to
        ' False.
        Form1Load = True

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CloseFun()

    End Sub
    Private Sub MenuHello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHello.Click

        ' Zeroing MouseX1 hides the red cross, because Paint only draws it when MouseX1 is
        ' nonzero. Clearing DrawPoint1 lets the next press refill slot 1.
        DrawPoint1 = False
        MouseX1 = 0
        MouseY1 = 0
        PictureBox1.Invalidate()
    End Sub
    Private Sub MenuGoodbye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuGoodbye.Click
        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0
        PictureBox1.Invalidate()
    End Sub
    ''' <summary>
    ''' Stores absolute pixel distances; for example, X1 = 30 and X2 = 100 give deltaXpix = 70.
    ''' Equal coordinates match neither test, so the old delta is kept.
    ''' </summary>
    Sub CalcDeltas()
        If MouseY2 > MouseY1 Then deltaYpix = MouseY2 - MouseY1
        If MouseY1 > MouseY2 Then deltaYpix = MouseY1 - MouseY2

        If MouseX2 > MouseX1 Then deltaXpix = MouseX2 - MouseX1
        If MouseX1 > MouseX2 Then deltaXpix = MouseX1 - MouseX2

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'for y
        Dim NC As Long
        Dim NNC As Long
        Dim KStart As Long
        ' The text is converted implicitly to Long, and text that is not numeric raises an
        ' exception.
        Dim NN As Long = TextBox1.Text
        NC = NN - NorthMin_mert
        NNC = NorthMax_mert - NorthMin_mert

        ' North grows upward, so Y counts down from the max. With range 1000 and picture height
        ' 500, Sb is 2, and north 750 gives (1000 - 750) / 2 = 125.
        Sb = NNC / KartH
        Dim SS As Long
        SS = NNC - NC
        ShowY = SS / Sb

        'for x
        Dim EC As Long
        Dim NEC As Long
        Dim EE As Long = TextBox2.Text
        EC = EE - EastingMin_mert
        NEC = EastingMax_mert - EastingMin_mert
        ' Easting scales linearly into the picture width; with range 0 to 2000, width 400 and east
        ' 500, ShowX is 500 * 400 / 2000 = 100.
        ShowX = EC * KartW / NEC
        PictureBox1.Invalidate()
    End Sub

    Private Sub DeletPoint1Point2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletPoint1Point2ToolStripMenuItem.Click

        DrawPoint1 = False
        MouseX1 = 0
        MouseY1 = 0

        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0
        PictureBox1.Invalidate()

    End Sub
    Sub SaveKarta()
        ' Copies the map file into C:\KartResurser\ under its own file name, overwriting any
        ' earlier copy.
        My.Computer.FileSystem.CopyFile(PicturePathMap, Path.Combine("C:\KartResurser\", Path.GetFileName(PicturePathMap)), True)
    End Sub

    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If PwPh = 0 Then

            KartH = PictureBox1.Height
            KartW = PictureBox1.Width

        ElseIf PwPh <> 0 Then

            ' Setting Height here can raise Resize again, which keeps the height at width / PwPh.
            Me.Height = Me.Width / PwPh

            KartH = PictureBox1.Height
            KartW = PictureBox1.Width

        End If

    End Sub
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Form1Load = False
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' DrawPoint flags are set by Paint, not here, so a press refills slot 1 until a paint has
        ' drawn point 1. Once both flags are set, presses are ignored until a menu item clears a
        ' point.
        If Not DrawPoint1 Then
            MouseX1 = e.X
            MouseY1 = e.Y
        ElseIf DrawPoint1 And Not DrawPoint2 Then
            MouseX2 = e.X
            MouseY2 = e.Y
        End If
    End Sub
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim g As Graphics = e.Graphics
        Dim PenRed As New Pen(System.Drawing.Color.Red, 2)
        Dim PenBlue As New Pen(System.Drawing.Color.Blue, 2)
        Dim PenGreen As New Pen(System.Drawing.Color.Green, 2)
        lbl1.Visible = False
        lbl2.Visible = False
        ' Any nonzero number counts as True, so a point at X = 0 is treated as absent.
        If MouseX1 Then 'listo

            g.DrawLine(PenRed, MouseX1 - 6, MouseY1 - 6, MouseX1 + 6, MouseY1 + 6) 'x
            g.DrawLine(PenRed, MouseX1 + 6, MouseY1 - 6, MouseX1 - 6, MouseY1 + 6) 'x
            DrawPoint1 = True
            lbl1.Left = MouseX1 + 6
            lbl1.Top = MouseY1 - 4
            lbl1.Visible = True
        End If
        If MouseX2 Then
            g.DrawLine(PenBlue, MouseX2 - 6, MouseY2 - 6, MouseX2 + 6, MouseY2 + 6) 'x
            g.DrawLine(PenBlue, MouseX2 + 6, MouseY2 - 6, MouseX2 - 6, MouseY2 + 6) 'x
            DrawPoint2 = True
            lbl2.Left = MouseX2 + 6
            lbl2.Top = MouseY2 - 4
            lbl2.Visible = True
        End If
        ' A zero on either axis suppresses the green cross.
        If ShowX <> 0 And ShowY <> 0 Then
            g.DrawLine(PenGreen, ShowX - 6, ShowY - 6, ShowX + 6, ShowY + 6) 'x
            g.DrawLine(PenGreen, ShowX + 6, ShowY - 6, ShowX - 6, ShowY + 6) 'x

        End If

        ' Pens are created and disposed on every paint; e.Graphics belongs to the event and is not
        ' disposed.
        PenGreen.Dispose()
        PenBlue.Dispose()
        PenRed.Dispose()
        g = Nothing
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
