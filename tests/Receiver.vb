Imports System.IO
Imports System.Threading

''' <summary>
''' The simulated receiver: plays the recorded track (tests/data/track.nmea) into the port file
''' COM&lt;n&gt; of a new working directory, one epoch (GGA to VTG) every interval.
''' </summary>
Public Class Receiver
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "spvb-com-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly player As Thread
    Private stopped As Boolean

    ''' <param name="change">rewrites each sentence body (between $ and *) before it is played</param>
    Public Sub New(ByVal intervalMs As Integer, Optional ByVal port As Integer = 1, Optional ByVal change As Func(Of String, String) = Nothing)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        Dim file As String = Path.Combine(Folder, "COM" & port)
        IO.File.WriteAllText(file, "")
        If intervalMs <= 0 Then Exit Sub
        Dim track As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "track.nmea")
        Dim lines() As String = IO.File.ReadAllLines(track)
        If change IsNot Nothing Then lines = lines.Select(Function(l) Sentence(change(l.Substring(1, l.IndexOf("*"c) - 1)))).ToArray()
        ' One writer for the whole track, shared with the program's reader.
        Dim writer As New FileStream(file, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
        player = New Thread(Sub()
                                For i As Integer = 0 To lines.Length - 1 Step 6
                                    If stopped Then Exit For
                                    Dim epoch() As Byte = Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines, i, 6) & vbCrLf)
                                    writer.Write(epoch, 0, epoch.Length)
                                    writer.Flush()
                                    Thread.Sleep(intervalMs)
                                Next
                                writer.Dispose()
                            End Sub) With {.IsBackground = True}
        player.Start()
    End Sub

    ''' <summary>
    ''' "$body*hh" with the checksum of the body.
    ''' </summary>
    Public Shared Function Sentence(ByVal body As String) As String
        Dim sum As Integer = 0
        For Each c As Char In body
            sum = sum Xor AscW(c)
        Next
        Return "$" & body & "*" & sum.ToString("X2")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        stopped = True
    End Sub
End Class
