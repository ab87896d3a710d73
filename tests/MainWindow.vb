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
        Return OpenMainOn(FreshAppData(), prepare)
    End Function

    ''' <summary>
    ''' The same on the data folder an earlier window used (the program started again).
    ''' </summary>
    Public Function OpenMainOn(ByVal data As String, Optional ByVal prepare As Action(Of String) = Nothing) As String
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

    ''' <summary>
    ''' The rows of a query on one of the program's database files (a path as the program builds it).
    ''' </summary>
    Public Function Rows(ByVal file As String, ByVal sql As String) As List(Of Object())
        Dim result As New List(Of Object())
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True")
            con.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, con), reader = cmd.ExecuteReader()
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    result.Add(row)
                End While
            End Using
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Runs a statement on one of the program's database files.
    ''' </summary>
    Public Sub Execute(ByVal file As String, ByVal sql As String)
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True")
            con.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Project ▸ Create New.
    ''' </summary>
    Public Sub NewProject()
        Main().NewToolStripMenuItem1.PerformClick()
    End Sub

    ''' <summary>
    ''' A new project with a track recorded by time from the simulated receiver (about one point a
    ''' second); the receiver is left connected.
    ''' </summary>
    Public Function RecordTrack(ByVal milliseconds As Integer) As Receiver
        Dim gps As New Receiver(250)
        Ui.Run(Sub()
                   NewProject()
                   Main().GPS_off.PerformClick()
                   Assert.True(WaitFor(Function() ProjectGen.GPSConnected AndAlso ProjectGen.NorthingX <> 0, 5000))
                   Main().RUN.PerformClick()
                   Pump(milliseconds)
                   Main().RUN.PerformClick()
               End Sub)
        Return gps
    End Function
End Module
