Imports ZaldeTo

' The tests share the program's default form instances, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Helpers the tests share: the main window, a fresh sheet made by File > New, and typing rows into it.
Public Module TestSupport

    Public ReadOnly Property MainWindow As MDIForm1
        Get
            Dim main As MDIForm1 = ZaldeTo.My.MyProject.Forms.MDIForm1
            If Not main.Visible Then main.Show()
            Return main
        End Get
    End Property

    ' A new, empty sheet through File > New; it becomes the active window.
    Public Function NewSheet() As Main1
        MainWindow.NewToolStripMenuItem.PerformClick()
        Return CType(MainWindow.ActiveMdiChild, Main1)
    End Function

    ' A new sheet whose rows 1, 2, … are the given tab-separated lines.
    Public Function SheetWith(ParamArray lines() As String) As FlexCell.Grid
        Dim grid As FlexCell.Grid = NewSheet().Grid1
        For r As Integer = 0 To lines.Length - 1
            Dim fields() As String = lines(r).Split(ControlChars.Tab)
            For c As Integer = 0 To fields.Length - 1
                grid.Cell(r + 1, c + 1).Text = fields(c)
            Next
        Next
        Return grid
    End Function

    ' The grid of the window that is active now (a calculation's result sheet, say).
    Public Function ActiveGrid() As FlexCell.Grid
        Return CType(MainWindow.ActiveMdiChild, Main1).Grid1
    End Function
End Module
