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

    ' A sheet with the headings of columns 1-93 and one row per sample: a name, then pairs of
    ' column and value (other columns blank). Rb is column 38, Sr 40, Ba 41, K2O 14, La 71, Th 74.
    Public Sub RockSheet(ParamArray samples()() As Object)
        Dim lines As New List(Of String)
        Dim heads As New List(Of String) From {"Sample #", "Rockname", "Symbol", "Color"}
        For c As Integer = 5 To 93
            heads.Add("C" & c)
        Next
        lines.Add(String.Join(vbTab, heads))
        For Each s In samples
            Dim cells(92) As String
            cells(0) = CStr(s(0)) : cells(1) = "rock " & CStr(s(0)) : cells(2) = "1" : cells(3) = "3"
            For k As Integer = 1 To s.Length - 1 Step 2
                cells(CInt(s(k)) - 1) = CStr(s(k + 1))
            Next
            lines.Add(String.Join(vbTab, cells))
        Next
        SheetWith(lines.ToArray())
    End Sub

    ' One sample for RockSheet: its name, then column, value, column, value, ...
    Public Function Sample(ParamArray values() As Object) As Object()
        Return values
    End Function
End Module
