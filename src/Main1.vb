' Hosts one spreadsheet-style FlexCell grid in an MDI child window, with its per-window state kept
' in the shared FState array at the index stored in the form's Tag. Load assigns that index from
' ArrayCount, marks the slot loaded, builds a 100 by 100 grid and enables the menus. Keystrokes
' and double-clicks set the slot's Edit1 flag, so closing asks whether to save through SaveAs1.
' After close, the slot is cleared and Disable1 runs once no slot is still loaded. Undo data lives
' in shared variables: KeyDown captures the cell's text before the first key, CellChanging records
' the cell, and LeaveCell re-arms the capture.
Imports FlexCell

Public Class Main1
    Private Sub Main1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Any error, such as there being no active child, jumps to the label at the end, so the
        ' status bar is left unchanged and no message is shown.
        On Error GoTo GraphState_error
        Select Case ColHead1
            Case "Numbers"
            Case "Letters"

        End Select
        ''change status bar label
        MDIForm1.ToolStripStatusLabel1.Text = FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType
GraphState_error:
    End Sub

    Private Sub Main1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing Edit1 and Loaded frees this slot, so the loop below no longer counts this
        ' window as open.
        FState(Val(Me.Tag)).Edit1 = False
        FState(Val(Me.Tag)).Loaded = False
        LoadedForm = False

        'disable  menu items if all grids (2) are closed
        For i = 0 To UBound(FState)
            If FState(i).Loaded = True Then
                LoadedForm = True
            End If
        Next i

        If LoadedForm = False Then
            ' Menu items are disabled only when no grid window remains loaded.
            Disable1()
        End If
    End Sub

    Private Sub Main1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim FName, MBoxMessage, MBoxTitle As String
        Dim Response

        FName = Me.Text

        ' With no unsaved edits there is no prompt, and the close goes ahead.
        If FState(Val(Me.Tag)).Edit1 Then
            If FName <> "" Then
                MBoxMessage = "Save changes to " & FName & " now?"
            Else
                MBoxMessage = "Save changes to unnamed file now?"
            End If

            MBoxTitle = "Save File"

            Response = MessageBox.Show(MBoxMessage, MBoxTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If Response = DialogResult.Yes Then ' User chose Yes.

                Dim saveFileDialog1 As New SaveFileDialog

                saveFileDialog1.Filter = "ZaldeTo File (*.rok)|*.rok|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|" + _
                                    "Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|" + _
                                    "All Files (*.*)|*.*"

                ' Cancelling the file dialog after answering Yes keeps the window open, so the
                ' unsaved data is not lost.
                If saveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Filename1 = saveFileDialog1.FileName
                    ' FilterIndex is 1-based and follows the order of the Filter string (1 = .rok,
                    ' 8 = all files); this list has no .flx entry, so one is added to reach the
                    ' Save As numbering SaveAs1 uses (2 = .rok).
                    Filter1 = saveFileDialog1.FilterIndex + 1
                    SaveAs1(Filename1, Filter1)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
            If Response = DialogResult.No Then ' User chose No.
                e.Cancel = False
            End If
            ' Cancel in the message box aborts the close and keeps the edit flag set.
            If Response = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Main1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Cursor.Current = Cursors.WaitCursor

            ' NewFile counts windows opened this session and feeds the title, so the third grid is
            ' titled "Sheet3-" followed by Filename1.
            NewFile = NewFile + 1
            MDIForm1.UndoToolStripMenuItem.Enabled = False
            Me.Text = "Sheet" & NewFile & "-" & Filename1

            'set form as loaded
            FState(ArrayCount).Loaded = True

            'define grid
            Grid1.DefaultFont = New System.Drawing.Font("MS Sans Serif", 12, FontStyle.Regular)
            ' Row 0 and column 0 are header cells, so 101 rows and columns leave 100 by 100 data
            ' cells, which matches NumRows.
            Grid1.Cols = 101
            Grid1.Rows = 101
            NumRows = 100

            'set column widths and number columns
            'I am building a default size grid (100x100) with room for lots more
            For I As Short = 1 To 100
                Grid1.Column(I).Width = 120
                ' Header row 0 is labelled with each column's number, 1 to 100.
                Grid1.Cell(0, I).Text = I
            Next I

            Grid1.Top = 0
            Grid1.Left = 0
            Grid1.Size = Me.ClientSize

            Me.Top = 0
            Me.Left = 0
            Cursor.Current = Cursors.Default

            ' The Tag ties this window to FState(ArrayCount), the same slot marked loaded above;
            ' every later handler reaches its state through Val(Tag).
            Me.Tag = ArrayCount

            'set "state" fields for this  grid
            MDIForm1.ToolStripStatusLabel1.Text = "Not Defined"
            FState(Val(Me.Tag)).GraphType = "Not Defined"
            MDIForm1.ToolStripStatusLabel3.Text = 1
            MDIForm1.ToolStripStatusLabel5.Text = 1

            'base size
            Me.Width = 650
            Me.Height = 350

            'set move right  or move down enable   ****************
            If MDIForm1.MoveRightToolStripMenuItem.Checked Then
                MDIForm1.MoveRightToolStripMenuItem.Checked = True
                MDIForm1.MoveDownToolStripMenuItem.Checked = False
                MRight = True
                Grid1.EnterKeyMoveTo = MoveToEnum.ColumnRight
            Else
                MDIForm1.MoveRightToolStripMenuItem.Checked = False
                MDIForm1.MoveDownToolStripMenuItem.Checked = True
                Grid1.EnterKeyMoveTo = MoveToEnum.RowDown
                MRight = False
            End If

            Enable1()  'enable menu items

        Catch
            ' On failure, the error text is shown and the steps after the failing one are skipped.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error Loading New Grid")
        End Try
    End Sub

    Private Sub Main1_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Grid1.Top = 3
        Grid1.Left = 0
        Grid1.Size = Me.ClientSize

    End Sub

    Private Sub Grid1_CellChange(ByVal sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange

    End Sub

    Private Sub Grid1_CellChanging(ByVal sender As Object, ByVal e As FlexCell.Grid.CellChangingEventArgs) Handles Grid1.CellChanging

        ' The same cell is stored as both corners of the undo range, so the undo range covers
        ' exactly one cell.
        UndoCol1 = e.Col
        UndoRow1 = e.Row
        UndoCol2 = e.Col
        UndoRow2 = e.Row

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Enter


    End Sub

    Private Sub Grid1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid1.KeyPress
        ' The keystroke marks the active child's slot as edited, which makes FormClosing offer to
        ' save.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
    End Sub

    Private Sub Grid1_LeaveCell(ByVal sender As Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell

        'reset EnteredCell1 variable
        EnteredCell1 = False

    End Sub

    Private Sub Grid1_LeaveRow(ByVal sender As Object, ByVal e As FlexCell.Grid.LeaveRowEventArgs) Handles Grid1.LeaveRow

    End Sub

    Private Sub Grid1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Grid1.PreviewKeyDown

        ''check to see if enter key was depressed -- respond to Enter key press for Down/Right 
        If e.KeyCode = 13 Then 'move right
            If MRight = True Then
                Grid1.EnterKeyMoveTo = MoveToEnum.ColumnRight
            Else
                Grid1.EnterKeyMoveTo = MoveToEnum.RowDown
            End If
        End If

    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange

        ' Status labels 3 and 5 track the active row and column; Load starts them at 1.
        MDIForm1.ToolStripStatusLabel3.Text = Grid1.ActiveCell.Row
        MDIForm1.ToolStripStatusLabel5.Text = Grid1.ActiveCell.Col
    End Sub

    Private Sub Grid1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Scroll

    End Sub

    Private Sub Grid1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Grid1.Validating

    End Sub

    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub

    Private Sub Grid1_EditRow(ByVal sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow

    End Sub

    Private Sub Grid1_GetCellText(ByVal sender As Object, ByVal e As FlexCell.Grid.GetCellTextEventArgs) Handles Grid1.GetCellText

    End Sub

    Private Sub Grid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDown

    End Sub

    Private Sub Grid1_EnterRow(ByVal sender As Object, ByVal e As FlexCell.Grid.EnterRowEventArgs) Handles Grid1.EnterRow

    End Sub

    Private Sub Grid1_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles Grid1.ChangeUICues

    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown

        ' Only the first key pressed in a cell saves its pre-edit text. EnteredCell1 stays True
        ' until LeaveCell resets it, so later keys in the same cell do not overwrite the undo
        ' text.
        If EnteredCell1 = False Then
            UndoText1 = Grid1.ActiveCell.Text
            EnteredCell1 = True
            MDIForm1.UndoToolStripMenuItem.Enabled = True   'make undo menu item active
        End If

    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick

        ' A double-click counts as an edit, so closing the window will prompt to save even if
        ' nothing was typed.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True

    End Sub
End Class
