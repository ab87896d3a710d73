''' <summary>
''' ShowForm2 reuses the frmControls in f2, creating one only when f2 is Nothing; its Closed handler
''' resets f2 for a fresh form.
''' </summary>
Module Module2
    Public f2 As frmControls
    Sub ShowForm2()
        If f2 Is Nothing Then
            f2 = New frmControls
            AddHandler f2.Closed, AddressOf f2_Closed
            f2.Show()
        End If
        f2.BringToFront()
    End Sub

    Private Sub f2_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        f2 = Nothing
    End Sub
End Module
