Imports SerialPortVB

''' <summary>
''' Opens the main window behind the licence gate the way the gate does (the default instance of
''' MDIParent1, shown), on a fresh copy of the data folder.
''' </summary>
Public Module MainWindow
    Public Function Main() As MDIParent1
        Return SerialPortVB.My.MyProject.Forms.MDIParent1
    End Function

    ''' <summary>
    ''' Closes whatever the last test left open and shows a new main window; returns the data
    ''' folder it reads.
    ''' </summary>
    Public Function OpenMain(Optional ByVal prepare As Action(Of String) = Nothing) As String
        Dim data As String = FreshAppData()
        If prepare IsNot Nothing Then prepare(data)
        Ui.Run(Sub()
                   CloseAll()
                   Main().Show()
               End Sub)
        Return data
    End Function
    ''' <summary>
    ''' Disposes every open window without running its closing handlers (the main window's would end
    ''' the test run).
    ''' </summary>
    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub
End Module
