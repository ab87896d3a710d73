' Searches the GPRInf table of the Jet database at ProjectGen.File_Path for a record whose chosen
' field equals the entered value, then has the main form select that record. Button1 and btnNext
' both go through FindFirst. Button1 zeroes FirstIndex to start over, and btnNext keeps it, so
' every field except Index resumes after the last found ID. A hit updates FirstIndex and
' SearchIndex, and any failure shows a message and disables btnNext. Moving the dialog clears
' RePaintMap, and the mouse leaving it sets RePaintMap again.
Imports System.Data.OleDb
Public Class dlgSearch

    ''' <summary>
    ''' ID of the most recent match, or 0 before any search, and the next query only considers IDs
    ''' above it.
    ''' </summary>
    Private FirstIndex As Long
    Dim connectionString As String
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FindFirst()
        Dim SQL As String
        Dim original As String = txtFind.Text
        Dim ricer As String = Trim(txtFind.Text)
        Dim SearchValue As Object = ricer
        Dim cnCitizen As OleDbConnection
        cnCitizen = New OleDbConnection
        On Error GoTo Err_FindFirst

        cnCitizen.ConnectionString = _
         "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
         ProjectGen.File_Path

        ' Easting and Northing compare against YL and XL. These two and Index parse the text as an
        ' invariant-culture Double, so "12,5" raises an error and jumps to Err_FindFirst, while
        ' other fields pass the trimmed string unchanged. Index ignores FirstIndex, so pressing
        ' Next finds the same record again.
        If Fild.Text = "Index" Then
            SQL = "SELECT ID FROM GPRInf WHERE ID = ?"
            SearchValue = Double.Parse(ricer, Globalization.CultureInfo.InvariantCulture)
        End If
        If Fild.Text = "Latitude" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Latitude = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Longitude" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Longitude = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Easting" Then
            SQL = "SELECT ID FROM GPRInf  WHERE YL = ? AND ID >" & FirstIndex
            SearchValue = Double.Parse(ricer, Globalization.CultureInfo.InvariantCulture)
        End If
        If Fild.Text = "Northing" Then
            SQL = "SELECT ID FROM GPRInf  WHERE XL = ? AND ID >" & FirstIndex
            SearchValue = Double.Parse(ricer, Globalization.CultureInfo.InvariantCulture)
        End If
        If Fild.Text = "Hasl" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Hasl = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Hae" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Hae = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Heading" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Heading = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Distance" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Dist = ? AND ID >" & FirstIndex
        End If
        If Fild.Text = "Speed" Then
            SQL = "SELECT ID FROM GPRInf  WHERE Vel = ? AND ID >" & FirstIndex
        End If


        cnCitizen.Open()

        Dim DataSet10 As OleDbDataAdapter
        DataSet10 = New OleDbDataAdapter(SQL, cnCitizen)
        Dim rsDocument As Long
        rsDocument = 0

        Dim rsCitizen As OleDbCommand
        rsCitizen = New OleDbCommand(SQL, cnCitizen)
        ' OleDb parameters are positional, so the name is irrelevant and the single ? receives
        ' SearchValue.
        rsCitizen.Parameters.AddWithValue("?", SearchValue)

        Dim dr As OleDb.OleDbDataReader = rsCitizen.ExecuteReader(CommandBehavior.SequentialAccess)

        ' Read method of datareader access the table row by row.
        dr.Read()

        ' now we can retrive the value of column in datareader object like hashtable. 
        ' we have too provide only the column name that we want to access


        Label3.Text = dr.Item("ID")

        ' If Read found no row, dr.Item above throws and control jumps to Err_FindFirst, so
        ' reaching here means a match. Example: a hit on ID 42 sets FirstIndex to 42, so the next
        ' query requires ID > 42, and sets SearchIndex to 41 before frmMain.SelectRow runs.
        FirstIndex = Val(Label3.Text)
        SearchIndex = Val(Label3.Text) - 1
        cnCitizen.Close()
        cnCitizen.Dispose()
        frmMain.SelectRow()
        Exit Sub
Err_FindFirst:

        ' A parse failure, a query error and running out of matches all land here, so the end of
        ' the results also disables Next until Button1 starts over.
        MsgBox("No data available with those parameters", MsgBoxStyle.Information, "GeoPointerX")
        btnNext.Enabled = False
        cnCitizen.Close()
        cnCitizen.Dispose()
    End Sub

    Private Sub dlgSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub dlgSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FirstIndex = 0
        ' Speed is the field preselected when the dialog opens.
        Fild.Text = "Speed"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Starting over: ID > 0 admits every positive ID.
        FirstIndex = 0
        ' Enabled before the search, so that a search that finds nothing disables it again.
        btnNext.Enabled = True
        FindFirst()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If txtFind.Text = "" Then
            MsgBox("Find what?", MsgBoxStyle.Question, "GeoPointerX")

        Else

            ' FirstIndex is left as it is, so the search continues after the previous match.
            FindFirst()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub dlgSearch_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub

    Private Sub dlgSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        RePaintMap = True
        ' RePaintMap is set in every case, but the map picture is invalidated only when DrawMap is
        ' 1.
        If DrawMap = 1 Then
            Carta.PictureBox1.Invalidate()
        End If

    End Sub

    Private Sub dlgSearch_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        RePaintMap = False
        ' Stops the dialog from being dragged past the top or left edge.
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0
    End Sub
End Class
