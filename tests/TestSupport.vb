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

    ' A series' values, rounded to 3 places: Y, or X when y is False.
    Public Function Values(s As Steema.TeeChart.Styles.Series, Optional y As Boolean = True) As Double()
        Dim list As New List(Of Double)
        For i As Integer = 0 To s.Count - 1
            list.Add(Math.Round(If(y, s.YValues(i), s.XValues(i)), 3))
        Next
        Return list.ToArray()
    End Function

    ' The chart's tools, in order.
    Public Function Tools(chart As Steema.TeeChart.TChart) As List(Of Steema.TeeChart.Tools.Tool)
        Dim list As New List(Of Steema.TeeChart.Tools.Tool)
        Try
            Do
                list.Add(chart.Tools(list.Count))
            Loop
        Catch ex As ArgumentOutOfRangeException
        End Try
        Return list
    End Function

    ' One mouse event on the chart ("Down", "Move" or "Up"), as the mouse gives it.
    Public Sub Mouse(chart As Steema.TeeChart.TChart, what As String, x As Integer, y As Integer)
        GetType(Control).GetMethod("OnMouse" & what, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(chart, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ' Runs a step that opens a modal dialog, which a timer answers as the user would: fill sets its
    ' fields (when given), then the button with that text is pressed. "OK|Cancel" answers the first
    ' dialog with OK and the one that follows it with Cancel.
    Public Sub Answering(button As String, openingStep As Action, Optional fill As Action(Of Form) = Nothing)
        Dim answers As New Queue(Of String)(button.Split("|"c))
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f IsNot answered)
                If dialog Is Nothing Then Return
                answered = dialog
                Dim answer As String = answers.Dequeue()
                If answers.Count = 0 Then timer.Stop()
                If fill IsNot Nothing Then fill(dialog) : fill = Nothing
                AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
            End Sub
        timer.Start()
        openingStep()
        timer.Dispose()
    End Sub

    Public Function AllControls(root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' A press, two moves and a release on the chart.
    Public Sub Drag(chart As Steema.TeeChart.TChart, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Mouse(chart, "Down", x1, y1)
        Mouse(chart, "Move", (x1 + x2) \ 2, (y1 + y2) \ 2)
        Mouse(chart, "Move", x2, y2)
        Mouse(chart, "Up", x2, y2)
    End Sub
End Module
