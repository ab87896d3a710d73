' Stand-in for the webcam driver that MDIParent1 reaches through avicap32 (capCreateCaptureWindowA)
' and user32 (SendMessageA, SetWindowPos, DestroyWindow), which don't exist here. One camera is
' attached as driver 0: its capture window sits in the picture box it is given, connects, shows its
' preview, and on WM_CAP_EDIT_COPY puts a blank frame of the preview's size on the clipboard.
Public Module VideoCapture
    Private Const WM_CAP_DRIVER_CONNECT As Integer = &H400 + 10
    Private Const WM_CAP_DRIVER_DISCONNECT As Integer = &H400 + 11
    Private Const WM_CAP_EDIT_COPY As Integer = &H400 + 30
    Private Const WM_CAP_SET_PREVIEW As Integer = &H400 + 50

    Private ReadOnly windows As New Dictionary(Of Integer, Panel)

    ''' <summary>
    ''' Makes the capture window inside the control whose handle is hWnd; returns its handle, or 0.
    ''' </summary>
    Public Function capCreateCaptureWindowA(ByRef lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Short, ByVal hWnd As Integer, ByVal nID As Integer) As Integer
        Dim parent As Control = Control.FromHandle(New IntPtr(hWnd))
        If parent Is Nothing Then Return 0
        Dim window As New Panel With {.Name = lpszWindowName, .Bounds = New Rectangle(x, y, nWidth, nHeight), .BackColor = Color.White, .Visible = False}
        parent.Controls.Add(window)
        Dim handle As Integer = window.Handle.ToInt32()
        windows(handle) = window
        Return handle
    End Function

    ''' <summary>
    ''' The capture messages: returns non-zero when the window handles the message.
    ''' </summary>
    Public Function SendMessage(ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
        Dim window As Panel = Nothing
        If Not windows.TryGetValue(hwnd, window) Then Return 0
        Select Case Msg
            Case WM_CAP_DRIVER_CONNECT
                If wParam <> 0 Then Return 0
                window.Tag = "connected"
            Case WM_CAP_DRIVER_DISCONNECT
                window.Tag = Nothing
            Case WM_CAP_SET_PREVIEW
                window.Visible = (wParam <> 0) AndAlso window.Tag IsNot Nothing
            Case WM_CAP_EDIT_COPY
                If window.Tag Is Nothing Then Return 0
                Dim frame As New Bitmap(Math.Max(window.Width, 1), Math.Max(window.Height, 1))
                Using g As Graphics = Graphics.FromImage(frame)
                    g.Clear(window.BackColor)
                End Using
                Clipboard.SetDataObject(New DataObject(GetType(Bitmap).FullName, frame))
        End Select
        Return 1
    End Function

    Public Function SetWindowPos(ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        Dim window As Panel = Nothing
        If Not windows.TryGetValue(hwnd, window) Then Return 0
        If (wFlags And 1) = 0 Then window.Size = New Size(cx, cy)
        If (wFlags And 2) = 0 Then window.Location = New Point(x, y)
        If hWndInsertAfter = 1 Then window.SendToBack()
        Return 1
    End Function

    Public Function DestroyWindow(ByVal hndw As Integer) As Boolean
        Dim window As Panel = Nothing
        If Not windows.TryGetValue(hndw, window) Then Return False
        windows.Remove(hndw)
        window.Parent.Controls.Remove(window)
        window.Dispose()
        Return True
    End Function
End Module
