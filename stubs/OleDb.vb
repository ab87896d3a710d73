' Stand-in for the OleDb classes over the Microsoft Jet engine, which can't be had here (Mono's own
' OleDb classes throw NotImplementedException). The program's .mdb and .ogx files are SQLite
' databases on this machine, and these classes hand on to Mono.Data.Sqlite, behaving as Jet does
' where the program relies on it: the Data Source path may hold backslashes, a missing file is not
' created, "?" parameters bind by position whatever their names, "DELETE * FROM" is accepted, and
' reading a column with no current row throws.
Imports System.Data
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        LongVarBinary = 205
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteConnection()
        Private mConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' "Provider=...; Data Source=file": only the Data Source is used.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
                Dim file As String = ""
                For Each part As String In value.Split(";"c)
                    Dim eq As Integer = part.IndexOf("="c)
                    If eq > 0 AndAlso part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then file = part.Substring(eq + 1).Trim()
                Next
                Inner.ConnectionString = "Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True"
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer)
            ParameterName = name
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            Items.Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private mConnection As OleDbConnection
        Public CommandText As String
        Public ReadOnly Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            mConnection = connection
        End Sub

        Public Property Connection As OleDbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As OleDbConnection)
                mConnection = value
            End Set
        End Property

        ''' <summary>
        ''' The SQLite command for the Jet SQL: "DELETE * FROM" loses its star, and each "?" outside
        ''' a quoted string becomes @p1, @p2 ... bound to the parameters in the order they were added.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Dim n As Integer = 0
            sql = Regex.Replace(sql, "'[^']*'|\?", Function(m) If(m.Value = "?", "@p" & Threading.Interlocked.Increment(n), m.Value))
            Dim cmd As New SqliteCommand(sql, mConnection.Inner)
            For i As Integer = 0 To Parameters.Items.Count - 1
                Dim value As Object = If(Parameters.Items(i).Value, DBNull.Value)
                cmd.Parameters.Add(New SqliteParameter("@p" & (i + 1), value))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader(behavior And Not CommandBehavior.SequentialAccess))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly inner As SqliteDataReader
        Private onRow As Boolean

        Friend Sub New(ByVal inner As SqliteDataReader)
            Me.inner = inner
        End Sub

        Public Function Read() As Boolean
            onRow = inner.Read()
            Return onRow
        End Function

        Private Sub NeedRow()
            If Not onRow Then Throw New InvalidOperationException("No data exists for the row/column.")
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                NeedRow()
                Return inner(name)
            End Get
        End Property

        ''' <summary>
        ''' Copies up to length bytes of the column, from fieldOffset on, and returns how many.
        ''' </summary>
        Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            NeedRow()
            Dim blob() As Byte = CType(inner.GetValue(i), Byte())
            Dim count As Integer = CInt(Math.Max(0, Math.Min(length, blob.Length - fieldOffset)))
            If buffer IsNot Nothing Then Array.Copy(blob, CInt(fieldOffset), buffer, bufferOffset, count)
            Return count
        End Function

        Public Sub Close()
            inner.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteDataAdapter()
        Private mSelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, connection)
        End Sub

        Public Property SelectCommand As OleDbCommand
            Get
                Return mSelectCommand
            End Get
            Set(ByVal value As OleDbCommand)
                mSelectCommand = value
                Inner.SelectCommand = value.ToSqlite()
            End Set
        End Property

        Public Property MissingSchemaAction As MissingSchemaAction
            Get
                Return Inner.MissingSchemaAction
            End Get
            Set(ByVal value As MissingSchemaAction)
                Inner.MissingSchemaAction = value
            End Set
        End Property

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Inner.Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Gives the adapter the INSERT, UPDATE and DELETE commands for its SELECT.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

End Namespace
