' Runs the main window's menu and toolbar commands: starting a new document, opening and saving
' files through dialogs, exiting, cutting, copying and pasting on the active grid, and arranging
' or closing child windows. The open and save handlers store the chosen path and filter index in
' the shared fields Filename1 and Filter1 before handing them to Open1 or SaveAs1. Opening also
' sets Delimiter1 and Skip1, so all four fields keep the last choice after the call. The clipboard
' commands act only when the active child window's focused control is a FlexCell Grid.
Imports FlexCell
Imports System.IO
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click
        ' The menu item and the toolbar button both route here, so both create a new document
        ' through GenNew.
        GenNew()
    End Sub


    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        ' Any error from the dialog or from Open1 jumps to EndSub, which shows its message and
        ' ends the handler.
        On Error GoTo EndSub
        Dim z As New OpenFileDialog()
        Const tit As String = "Cannot Open"
        ' The order of this list fixes the 1-based FilterIndex values that the Select Case below
        ' tests, so reordering the entries shifts every case.
        z.Filter = "Flexcell Files (*.flx)|*.flx|ZaldeTo Files (*.rok)|*.rok|Comma Delimited (*.csv)|*.csv|Tab Delimited (*.txt,*.dat)|*.txt;*.dat|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|All Files (*.*)|*.*"
        If z.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Filename1 = z.FileName
            Filter1 = z.FilterIndex
            ' For indexes 1, 5 and 6 no case sets Delimiter1 or Skip1, so Open1 receives whatever
            ' values those fields already held.
            Select Case Filter1
                ' ZaldeTo (2) and tab-delimited (4) files are read with a tab and comma files (3)
                ' with a comma, all with nothing skipped.
                Case 2
                    Delimiter1 = vbTab
                    Skip1 = 0
                Case 3
                    Delimiter1 = ","
                    Skip1 = 0
                Case 4
                    Delimiter1 = vbTab
                    Skip1 = 0
                ' Index 7 is "All Files", which is refused; Exit Sub leaves before Open1 runs and
                ' also skips the EndSub check.
                Case 7
                    Dim a2 As String
                    a2 = "Cannot Open this Filetype"
                    MessageBox.Show(a2, tit, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Case 1
                    'Do Nothing
            End Select
            Open1(Filename1, Delimiter1, Skip1, Filter1)
        End If
EndSub:
        ' A normal run also falls through to this label, but Err.Number is then 0, so the message
        ' appears only after a real error.
        If Err.Number <> 0 Then MessageBox.Show(Err.Description, tit, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        ' Any error from the dialog or from SaveAs1 shows its message and ends the handler.
        On Error GoTo EndHere

        Dim d As New SaveFileDialog()
        ' This list has its own order, so Filter1 set from it means something different from an
        ' open-dialog index: 3 is tab-delimited and 4 is comma-delimited here, the reverse of the
        ' open list.
        d.Filter = "Flexcell Files (*.flx)|*.flx|ZaldeTo File (*.rok)|*.rok|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"
        If d.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Filename1 = d.FileName
            Filter1 = d.FilterIndex

            SaveAs1(Filename1, Filter1)

        End If
EndHere:
        If Err.Number <> 0 Then MessageBox.Show(Err.Description, "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the main window ends the program.
        Me.Close()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' Cut and Paste change the grid's contents and turn Undo off first, while Copy leaves Undo
        ' as it is.
        UndoToolStripMenuItem.Enabled = False
        If Not Main Is Nothing Then
            Dim i As Grid
            ' TryCast gives Nothing when the focused control is not a Grid, and the command then
            ' does nothing.
            i = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Not i Is Nothing Then
                i.Selection.CutData()
            End If
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        If Not Main Is Nothing Then
            Dim i As Grid
            i = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Not i Is Nothing Then
                i.Selection.CopyData()
            End If
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        UndoToolStripMenuItem.Enabled = False
        If Not Main Is Nothing Then
            Dim i As Grid
            i = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Not i Is Nothing Then
                i.Selection.PasteData()
            End If
        End If
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        Dim f As Form
        ' Each open child window is asked to close in turn.
        For Each f In MdiChildren
            f.Close()
        Next
    End Sub
    ''' <summary>
    ''' This handler is empty, so clicking the status label has no effect.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
    End Sub
End Class
