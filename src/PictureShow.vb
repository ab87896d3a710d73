Imports System.Drawing.Printing
''' <summary>
''' The photo window: the camera preview is hosted in PhotoPictureBox, and captured or stored
''' photos are shown there. CameraLoad is True while it is open.
''' </summary>
Public Class PictureShow

    Private Sub PictureShow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CameraLoad = True
    End Sub

    Private Sub PictureShow_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SelWind = 2
    End Sub

    Private Sub PictureShow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        CameraLoad = False
        ShowPhoto = False
        MDIParent1.Camera_on.Image = MDIParent1.Camera_off.Image
        MDIParent1.CameraToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Prints the photo shown, scaled to the printable width of the page.
    ''' </summary>
    Public Sub PrintPhoto()
        If PhotoPictureBox.Image Is Nothing Then Exit Sub
        PrintDialog1.Document = docToPrint
        If PrintDialog1.ShowDialog = DialogResult.OK Then docToPrint.Print()
    End Sub

    Private Sub docToPrint_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles docToPrint.PrintPage
        Dim img As Image = PhotoPictureBox.Image
        Dim w As Integer = e.MarginBounds.Width
        Dim h As Integer = CInt(w * img.Height / img.Width)
        Using title As New Drawing.Font("Arial", 14, FontStyle.Regular)
            e.Graphics.DrawString(ProjectGen.ProjectName, title, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top - 40)
        End Using
        e.Graphics.DrawImage(img, e.MarginBounds.Left, e.MarginBounds.Top, w, h)
    End Sub
End Class
