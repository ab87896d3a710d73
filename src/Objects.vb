''' <summary>
''' The object palette: the first ten pictures of the object library, for the digit keys 0 to 9
''' that place them on the map.
''' </summary>
Public Class Objects

    Private Sub Objects_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim boxes() As PictureBox = {PictureBox0, PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5, PictureBox6, PictureBox7, PictureBox8, PictureBox9}
        For i As Integer = 0 To 9
            PictureObArray(i) = boxes(i)
        Next
    End Sub
End Class
