''' <summary>
''' Shows the page at WebAddress in an embedded browser; leaving the form sets RePaintMap and
''' repaints Carta's map when DrawMap is 1, while moving it clears RePaintMap.
''' </summary>
Public Class frmWebB

    Private Sub frmWebB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebContent.Navigate(WebAddress)
    End Sub

    Private Sub WebContent_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebContent.DocumentCompleted
    End Sub

    Private Sub frmWebB_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then
            Carta.PictureBox1.Invalidate()
        End If
    End Sub

    Private Sub frmWebB_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        RePaintMap = False
    End Sub
End Class
