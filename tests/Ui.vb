Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one UI thread (the program's default form instances belong to the
''' thread that made them), answers the modal dialogs the program opens on the way, and gives each
''' test a fresh APPDATA folder holding the installed data folder.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>
    ''' The dialogs that came up while the last body ran, as "Title: message".
    ''' </summary>
    Public Dialogs As New List(Of String)
    ''' <summary>
    ''' Picks the button to press in a dialog by its text; "" closes the dialog instead.
    ''' </summary>
    Public Answer As Func(Of String, String) = Function(d) ""
    ''' <summary>
    ''' Works a dialog itself (fills it in, presses its buttons) and returns True, or returns False
    ''' to leave it to Answer. Both go back to their defaults after each Run.
    ''' </summary>
    Public Respond As Func(Of Form, Boolean) = Function(f) False

    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each item As Action In work.GetConsumingEnumerable()
                                          item.Invoke()
                                      Next
                                  End Sub)
            ' Mono hands an exception in a window's message handling here; it is shown in the output.
            AddHandler Application.ThreadException, Sub(o, e) Console.WriteLine("UI thread exception: " & e.Exception.ToString())
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dialogs.Clear()
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Dim watcher As New Windows.Forms.Timer With {.Interval = 50}
                         AddHandler watcher.Tick, AddressOf Watch
                         watcher.Start()
                         Try
                             body()
                             Pump(200)
                             ' Leaked GDI+ objects are finalized while this thread waits: libgdiplus
                             ' is not safe against the finalizer thread freeing fonts meanwhile.
                             GC.Collect()
                             GC.WaitForPendingFinalizers()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             Answer = Function(d) ""
                             Respond = Function(f) False
                             watcher.Stop()
                             watcher.Dispose()
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception("on the UI thread: " & failure.ToString(), failure)
    End Sub

    ''' <summary>
    ''' Lets the UI thread handle its messages for the given time.
    ''' </summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>
    ''' Pumps until the condition holds or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), ByVal milliseconds As Integer) As Boolean
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            If condition() Then Return True
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
        Return condition()
    End Function

    Private ReadOnly answered As New HashSet(Of Form)

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not answered.Add(f) Then Continue For
            AddHandler f.VisibleChanged, AddressOf Hidden
            Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim text As String = f.Text & ": " & If(message Is Nothing, f.Name, CStr(message.GetValue(f)))
            Dialogs.Add(text)
            ' A timer does not tick again while its own Tick runs, so dialogs that this answer opens
            ' in turn are watched by a second one.
            Using nested As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler nested.Tick, AddressOf Watch
                nested.Start()
                If Respond(f) Then Continue For
                Dim pick As String = Answer(text)
                Dim button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = pick)
                If button IsNot Nothing Then
                    button.PerformClick()
                Else
                    f.Close()
                End If
            End Using
        Next
    End Sub

    ''' <summary>
    ''' A dialog that was answered and is hidden again is watched anew when it is shown again.
    ''' </summary>
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = CType(sender, Form)
        If f.Visible Then Exit Sub
        answered.Remove(f)
        RemoveHandler f.VisibleChanged, AddressOf Hidden
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Points the program's APPDATA (HKCU\Volatile Environment) at a new folder holding a copy of
    ''' the installed data folder, with DefDir set to an existing data folder; returns that copy.
    ''' </summary>
    Public Function FreshAppData() As String
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Volatile Environment")
        If installed Is Nothing Then
            installed = CStr(key.GetValue("APPDATA"))
            ' xunit runs the tests in their own domain, which is unloaded before the process exits.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Volatile Environment").SetValue("APPDATA", installed)
        End If
        Dim root As String = Path.Combine(Path.GetTempPath(), "spvb-" & Guid.NewGuid().ToString("N"))
        Dim source As String = Directory.GetDirectories(installed).Single(Function(d) File.Exists(Path.Combine(d, "GPS.INI")))
        Dim copy As String = Path.Combine(root, Path.GetFileName(source))
        CopyTree(source, copy)
        ' The shipped files as they are in the source tree, whatever an earlier run saved over them.
        CopyTree(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "AppData"), copy)
        Directory.CreateDirectory(Path.Combine(root, "Data"))
        SetIni(copy, "GPS.INI", "DefDir", Path.Combine(root, "Data"))
        key.SetValue("APPDATA", root)
        Return copy
    End Function
    Private installed As String

    Public Sub CopyTree(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(source)
            CopyTree(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    Public Sub SetIni(ByVal folder As String, ByVal file As String, ByVal key As String, ByVal value As String)
        Dim p As String = Path.Combine(folder, file)
        Dim lines = IO.File.ReadAllLines(p).Select(Function(l) If(l.StartsWith(key & "="), key & "=" & value, l))
        IO.File.WriteAllLines(p, lines)
    End Sub

    Public Function GetIni(ByVal path As String, ByVal key As String) As String
        Return IO.File.ReadAllLines(path).Where(Function(l) l.StartsWith(key & "=")).Select(Function(l) l.Substring(key.Length + 1)).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Raises a mouse event (MouseDown, MouseUp, ...) on a control as a click at (x, y) would.
    ''' </summary>
    Public Sub Mouse(ByVal target As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim m = GetType(Control).GetMethod("On" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(target, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' The next file dialog (open or save) is answered with this file.
    ''' </summary>
    Public Sub PickFile(ByVal file As String)
        Respond = Function(f)
                      Dim label = AllControls(f).OfType(Of Label).FirstOrDefault(Function(l) l.Text = "File name:")
                      If label Is Nothing Then Return False
                      Dim box = AllControls(f).OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First()
                      box.Text = file
                      AllControls(f).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                      Respond = Function(g) False
                      Return True
                  End Function
    End Sub
End Module
