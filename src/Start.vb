' Lets the user pick grid, datum, serial port, baud rate, data folder and a GE flag, and test
' whether a GPS receiver is sending data. Start_Load fills the lists and selects the entries whose
' positions are held in the shared values GridValue, DatumValue, PortName and Bound. Each
' selection handler writes its new position straight back to those shared values. The test opens
' SP, and Timer1 copies incoming text into TextBox3. When Timer2 fires, it decides the result from
' that text and shuts the test down.
Imports System.ComponentModel
Imports System.IO
Public Class Start
    Const NotADrive As String = "<Not Selected>"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Start_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A test still running when the dialog closes is stopped: its timers and the port.
        Timer1.Enabled = False
        Timer2.Enabled = False
        If SP.IsOpen Then SP.Close()

    End Sub

    Private Sub Start_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub
    Private Sub Start_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' startD disables the test button for this one opening only, because it is reset to False
        ' just below.
        If startD = True Then
            Button2.Enabled = False
        End If
        Me.AcceptButton = Button1

        startD = False

        MDIParent1.RUN.Image = MDIParent1.Run1.Image
        MDIParent1.RUN.Text = "Run"
        ResizeORLoadMap = True


        ddPort.Focus()
        ddPort.Items.Clear()
        ddBaudRate.Items.Clear()
        FyllGrid()

        BoundPort()

        ' Setting Text to an item's string selects that item, which runs
        ' cmbGrid_SelectedIndexChanged and rewrites GridValue and GridLockal. Each stored index
        ' must be in range of the lists filled just above, or Items() throws.
        cmbGrid.Text = cmbGrid.Items(GridValue)

        cmbData.Text = cmbData.Items(DatumValue)
        ddPort.Text = ddPort.Items(PortName)
        ddBaudRate.Text = ddBaudRate.Items(Bound)

        TargetDirectory.Text = DefDir

        If GE = 0 Then
            btnGE.Checked = False
        Else
            btnGE.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Grid, datum, port, baud and folder are already saved by their own handlers as the user
    ''' changes them, so only GE is stored here. The same is why Cancel does not undo those changes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
      
      If btnGE.Checked=True then
            GE = 1
            
        Else
            GE = 0
            
        End If
      
        Me.Close()

    End Sub
    ''' <summary>
    ''' Turns every typed character into Chr(0) and marks the key as handled, so the control accepts
    ''' no typing.
    ''' </summary>
    Private Sub LogicalDrive_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub LookForDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
 
    End Sub

    ''' <summary>
    ''' The position of each entry is what GridValue and DatumValue hold, so inserting or reordering
    ''' entries changes what a stored index means. For example, "No Grid" is 0 and "UTM North" is 1.
    ''' </summary>
    Private Sub FyllGrid()
        cmbGrid.Items.Add("No Grid")
        cmbGrid.Items.Add("UTM North")
        cmbGrid.Items.Add("UTM South")
        cmbGrid.Items.Add("British Grid")
        cmbGrid.Items.Add("Irish Grid")
        cmbGrid.Items.Add("Irish Grid ITM")
        cmbGrid.Items.Add("Swedish Grid")
        cmbGrid.Items.Add("Swiss Grid")
        cmbGrid.Items.Add("Swiss Grid Lv95")
        cmbGrid.Items.Add("Finnish Grid Zone1")
        cmbGrid.Items.Add("Finnish Grid Zone2")
        cmbGrid.Items.Add("Finnish Grid Zone3")
        cmbGrid.Items.Add("Finnish Grid Zone4")
        cmbGrid.Items.Add("UTM ETRS 89")
        cmbGrid.Items.Add("Luxembourg (LUREF)")
        cmbGrid.Items.Add("Australian Map Grid")
        cmbGrid.Items.Add("Map Grid of Australia")
        cmbGrid.Items.Add("Austrain Grid M28")
        cmbGrid.Items.Add("Austrain Grid M31")
        cmbGrid.Items.Add("Austrain Grid M34")
        cmbGrid.Items.Add("New Zealand 2000")
        cmbGrid.Items.Add("New Zealand 1972")
        cmbGrid.Items.Add("Belgium Grid")
        cmbGrid.Items.Add("French Grid Zone 1")
        cmbGrid.Items.Add("French Grid Zone 2")
        cmbGrid.Items.Add("French Grid Zone 3")
        cmbGrid.Items.Add("French Grid Zone 4")
        cmbGrid.Items.Add("French Grid Lambert 93")
        cmbGrid.Items.Add("UTM ED 50")
        cmbGrid.Items.Add("DHDN (Germany)")
        ' The two "-" entries take indices 30 and 31. Text lookup finds the first match, so a
        ' stored GridValue of 31 is selected as 30 on load.
        cmbGrid.Items.Add("-")

        cmbGrid.Items.Add("-")

        cmbGrid.Items.Add("UTM NAD 27")
        cmbGrid.Items.Add("UTM NAD 83")
        cmbGrid.Items.Add("RD / Amersfoort")
        cmbGrid.Items.Add("Italian Grid Zone 1")
        cmbGrid.Items.Add("Italian Grid Zone 2")
        cmbGrid.Items.Add("Norwegian Grid Zone 1")
        cmbGrid.Items.Add("Norwegian Grid Zone 2")
        cmbGrid.Items.Add("Norwegian Grid Zone 3")
        cmbGrid.Items.Add("Norwegian Grid Zone 4")
        cmbGrid.Items.Add("Norwegian Grid Zone 5")
        cmbGrid.Items.Add("Norwegian Grid Zone 6")
        cmbGrid.Items.Add("Norwegian Grid Zone 7")
        cmbGrid.Items.Add("Norwegian Grid Zone 8")

        cmbData.Items.Add("No datum")
        cmbData.Items.Add("WGS 84")
        cmbData.Items.Add("ETRS 89")
        cmbData.Items.Add("OSGB 36")
        cmbData.Items.Add("CH 1903+")
        cmbData.Items.Add("RT 90")
        cmbData.Items.Add("IRELAND 65")
        cmbData.Items.Add("FINLAND HAYFORD")
        cmbData.Items.Add("LUREF")
        cmbData.Items.Add("WGS 72")
        cmbData.Items.Add("AGD 84")
        cmbData.Items.Add("GDA 94")
        cmbData.Items.Add("MGI")
        cmbData.Items.Add("NZGD 49")
        cmbData.Items.Add("NZGD 2000")
        cmbData.Items.Add("NTF")
        cmbData.Items.Add("BD 72")
        cmbData.Items.Add("ED 50")
        cmbData.Items.Add("POTSDAM")
        cmbData.Items.Add("NAD 83")



        cmbData.Items.Add("NAD 27 Alaska")
        cmbData.Items.Add("NAD 27 East")
        cmbData.Items.Add("NAD 27 Conus")
        cmbData.Items.Add("NAD 27 West")
        cmbData.Items.Add("AMERSFOORT")
        cmbData.Items.Add("ROME 40")
        cmbData.Items.Add("NGO 48")

    End Sub

    ''' <summary>
    ''' PortName is a zero-based position, so index 0 is COM1 and index 15 is COM16. Bound is also a
    ''' position, so "AutoDetect" is 0 and "4800" is 1. The baud entries are not in ascending order,
    ''' so keep positions fixed rather than sorting them.
    ''' </summary>
    Private Sub BoundPort()
      For i As Short = 1 To 16
            ddPort.Items.Add("COM" & CStr(i))
        Next i
        ddBaudRate.Items.Add("AutoDetect")
        ddBaudRate.Items.Add("4800")
        ddBaudRate.Items.Add("9600")
        ddBaudRate.Items.Add("19200")
        ddBaudRate.Items.Add("14400")
        ddBaudRate.Items.Add("38400")
        ddBaudRate.Items.Add("57600")

    End Sub
    Private Sub cmbData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbData.SelectedIndexChanged
        DatumValue = cmbData.SelectedIndex

    End Sub
    ''' <summary>
    ''' GridLockal receives the item text of the chosen grid, for example "UTM North" for index 1.
    ''' </summary>
    Private Sub cmbGrid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGrid.SelectedIndexChanged
        GridValue = cmbGrid.SelectedIndex

        GridLockal = cmbGrid.Items.Item(GridValue)

    End Sub


    Private Sub ddPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
 
    Private Sub ddBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddBaudRate.SelectedIndexChanged
        Bound = ddBaudRate.SelectedIndex
    End Sub
    Private Sub cmbDistInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    ''' <summary>
    ''' DefDir changes only when the dialog returns OK. Cancelling the browser keeps the previous
    ''' folder.
    ''' </summary>
    Private Sub LookForDirectory_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookForDirectory.Click
        DirectoryBrowser.Description = "Which directory do you want to use?"
        With DirectoryBrowser
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                TargetDirectory.Text = .SelectedPath
                DefDir = TargetDirectory.Text

            End If

        End With

    End Sub


    Private Sub ddPort_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddPort.SelectedIndexChanged
        PortName = ddPort.SelectedIndex

    End Sub

    Private Sub Start_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub


    ''' <summary>
    ''' Marks the map for repainting when the pointer leaves this dialog. The picture is invalidated
    ''' only when DrawMap is 1.
    ''' </summary>
    Private Sub Start_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then
            Carta.PictureBox1.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Moving the dialog clears the repaint flag, so a move on its own does not request a map
    ''' redraw.
    ''' </summary>
    Private Sub Start_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move

        RePaintMap = False

    End Sub


    Private Sub btnGE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGE.CheckedChanged

    End Sub


    ''' <summary>
    ''' Timer2 starts before the port opens, so it acts as the deadline for the test even if opening
    ''' fails. Text typed into ddPort or ddBaudRate is used as it stands rather than the selected
    ''' index.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        If SP.IsOpen Then SP.Close()
        Timer2.Enabled = True
        Try
            With SP
                .PortName = (ddPort.Text)
                ' The baud text is converted to a number implicitly. Text that does not convert
                ' throws, and the Catch below reports it.
                .BaudRate = ddBaudRate.Text
                .Parity = IO.Ports.Parity.None
                .DataBits = 8
                .StopBits = IO.Ports.StopBits.One
            End With
            SP.Open()
            Timer1.Enabled = True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Timer1.Enabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Each tick replaces TextBox3 with whatever arrived since the last read rather than appending
    ''' to it. So Timer2 sees only the newest chunk.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
      System.Windows.Forms.Application.DoEvents()
        TextBox3.Text = SP.ReadExisting
    End Sub


    ''' <summary>
    ''' Whenever it fires, it ends the test. Empty text means nothing arrived, and other text is
    ''' searched for a "$GPGGA" NMEA header. Every exit stops both timers and restores the cursor.
    ''' The port is closed if it is open.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

      if TextBox3.Text = "" Then
            Timer2.Enabled = False
            Timer1.Enabled = False
            MsgBox("No GPS receiver available", MsgBoxStyle.Information, "GeoPointerX ®")


            Me.Cursor = Cursors.Default
            TextBox3.Text = ""
            If SP.IsOpen Then SP.Close()
            Exit Sub

        ElseIf TextBox3.Text <> "" Then
            Dim str1 As String
            Dim x As Integer
            Dim mystring As String = TextBox3.Text
            Dim searchString As String = "$GPGGA"
            str1 = Space(6)

            ' Mid is 1-based and takes 6 characters, so the last start is Length-5. For example,
            ' with 10 characters x runs from 1 to 5, and the final window is characters 5 to 10.
            ' Text shorter than 6 characters never enters the loop and falls through to the "no
            ' NMEA" message.
            For x = 1 To (mystring.Length - 5)
                str1 = Mid(mystring, x, 6)
                If str1 = searchString Then
                    Timer2.Enabled = False
                    Timer1.Enabled = False
                    MsgBox("Connection OK", MsgBoxStyle.Information, "GeoPointerX ®")
                    If SP.IsOpen Then SP.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Next
            ' Text arrived but contained no "$GPGGA" window, so the receiver is reported as not
            ' sending NMEA 0183.
            Timer2.Enabled = False
            Timer1.Enabled = False


            Me.Cursor = Cursors.Default
            TextBox3.Text = ""
            If SP.IsOpen Then SP.Close()
            MsgBox("GPS unit does not" & vbCrLf & "appear to output" & vbCrLf & "NMEA 0183 sentences", MsgBoxStyle.Information, "GeoPointerX ®")

        Else
            Timer2.Enabled = False
            Timer1.Enabled = False
            MsgBox("Connection OK", MsgBoxStyle.Information, "GeoPointerX ®")


            Me.Cursor = Cursors.Default
            TextBox3.Text = ""
            If SP.IsOpen Then SP.Close()
        End If
     End Sub
End Class
