''' <summary>
''' Subscribes to the base type's Load event, but loading runs no added code.
''' </summary>
Public Class Msg

    Private Sub Msg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
