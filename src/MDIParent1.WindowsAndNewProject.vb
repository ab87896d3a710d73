' Handles the MDI parent's window and project menu commands: numbered blank child windows, file
' dialogs, tool and status strip visibility, arranging or closing child windows, and starting a
' new project. The new-project handler resets shared ProjectGen values and fills zero or negative
' unit settings with defaults. It then runs the directory, project, INI and map database steps in
' that order before resetting the run button and the tree form.
Imports System
Imports System.Threading
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Drawing
Imports GpsToolsNET
Imports AGaugeApp
Imports System.Drawing.Drawing2D

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs)
        Dim ChildForm As New System.Windows.Forms.Form
        ChildForm.MdiParent = Me
        ' The counter rises before it is used, so if it holds 2 the new window is titled Window 3.
        ' Closing windows never lowers it, so titles are not reused.
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ChildForm.Show()
    End Sub

    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs)
        Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
        OpenDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        ' Only an OK result reads the chosen path, and cancelling has no effect.
        If OpenDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = OpenDialog.FileName
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim SaveDialog As New System.Windows.Forms.SaveFileDialog
        SaveDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If SaveDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = SaveDialog.FileName
        End If
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The strip's visibility follows the item's Checked state at the moment the click is
        ' handled.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusBarToolStripMenuItem.Click
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' MdiChildren returns a separate array, so closing each child inside the loop does not
        ' disturb the iteration.
        For Each ChildForm As System.Windows.Forms.Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub NewToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripMenuItem1.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' These resets make the new project start at database index 1, record 0 and distance 0,
        ' not where an earlier project stopped.
        ProjectGen.FirstResice = True
        ProjectGen.DB_Index = 1
        ProjectGen.RecIndex = 0
        ProjectGen.Distans = 0
        ' A loaded tree form is closed, and the later My.Forms.frmTree access then gets a new
        ' default instance.
        If ProjectGen.TreeLoad Then
            My.Forms.frmTree.Close()
        End If
        Dim NewForm As New System.Windows.Forms.Form
        ' Values of zero or below become defaults: 1 for the length and velocity systems and 2 for
        ' LLShow. Positive values carry over.
        If ProjectGen.LengthSyst <= 0 Then
            ProjectGen.LengthSyst = 1
        End If
        If ProjectGen.LLShow <= 0 Then
            ProjectGen.LLShow = 2
        End If
        If ProjectGen.VelSyst <= 0 Then
            ProjectGen.VelSyst = 1
        End If
        ' These four steps run in this order, after the settings above are fixed.
        CreateDir()
        CreateProject()
        CreateFileINI()
        CreateMapDB()
        ' Nothing in this handler enables these two items again.
        NewToolStripMenuItem1.Enabled = False
        OpenAnalProjectToolStripMenuItem.Enabled = False
        ProjectGen.AktivDB_isFirst = True
        ProjectGen.startD = False
        ' The button returns to its Run image and caption, matching startD being set to False.
        RUN.Image = Run1.Image
        RUN.Text = "Run"
        AddDrives()
        My.Forms.frmTree.TabControl1.SelectedIndex = 0
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
End Class
