' Runs a TeeChart plotting form. On load, it turns the incoming GraphType into a short plot key,
' reads coordinates and plot type, sets toolbar visibility and builds the window title.
' PlotTemplate draws line segments from four coordinate arrays onto DrawLine5 for XY plots.
' GetColors maps the palette indexes in Module1.Color to colors from ColSet1. UnDoStatus resets
' the form's Boolean flags and drawing switches, and the border-size menu items set BordSize1,
' then rebuild the chart through InitBar1 and GetGraphType.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports FlexCell.Grid

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by GetColors from ColSet1, one entry per index 1 to ᡣ; index 0 is never written
    ''' there.
    ''' </summary>
    Private ᡝ() As Long
    ''' <summary>
    ''' Set from GraphType in BarGraph_Load and shortened for known types; PlotTemplate draws only
    ''' when it equals "XY Plot".
    ''' </summary>
    Private ᡢ As String
    ''' <summary>
    ''' Upper bound of the GetColors loop; at zero or below, no colors are filled.
    ''' </summary>
    Private ᡣ As Long
    Private ᡯ As Boolean
    Private ᡰ As Boolean
    Private ᡱ As Boolean
    Private ᢟ As Boolean
    Private ᢠ As Boolean
    Private ᢡ As Boolean
    Private ᢤ As Boolean
    Private ᢥ As Boolean
    Private ᢦ As Boolean
    ''' <summary>
    ''' Takes the value of Title11 during load.
    ''' </summary>
    Private ji As String
    ''' <summary>
    ''' Pen color for the segments PlotTemplate adds to DrawLine5.
    ''' </summary>
    Private ᣝ As System.Drawing.Color
    ''' <summary>
    ''' Together with the next three arrays, holds segment endpoints indexed 1 to ᣪ: this one and
    ''' the third give the start point, the second and fourth give the end point.
    ''' </summary>
    Private ᣣ() As Single
    Private ᣤ() As Single
    Private ᣥ() As Single
    Private ᣦ() As Single
    ''' <summary>
    ''' Number of segments PlotTemplate reads from the four coordinate arrays.
    ''' </summary>
    Private ᣪ As Integer
    Private ᤔ As Boolean
    Private ᤕ As Boolean
    Private kc As Boolean
    Private kd As Boolean
    Private ᥞ As Boolean
    Private ᥫ As Boolean
    Private ᥬ As Boolean
    Private ᙆᙂ As Boolean
    Private ᙇᙂ As Boolean
    Private ᙙᙂ As Boolean

    ''' <summary>
    ''' Clears the form's Boolean flags and the drawing switches, so a mode set earlier does not
    ''' carry into the next mouse action.
    ''' </summary>
    Public Sub UnDoStatus()
        ᢟ = False
        ᢠ = False
        ᢡ = False
        ᥬ = False
        ᥫ = False
        ᥞ = False
        kd = False
        kc = False
        ᥞ = False
        ᙆᙂ = False
        ᙇᙂ = False
        ᡯ = False
        ᢤ = False
        ᙇᙂ = False
        ᢥ = False
        ᢦ = False
        ᡰ = False
        ᢥ = False
        ᡱ = False
        ᤕ = False
        ᤔ = False
        ' The shapes TChart1_MouseDownHandler records for a press.
        DrawingAnnotations = False : AddNewSymbol = False : DrawingObjects = False
        ' Stops DrawLine1 from creating new lines on mouse drags.
        DrawLine1.EnableDraw = False
    End Sub

    Public Sub GetColors()
        ' The Skip label is also reached on normal completion, because there is no Exit Sub, so
        ' the cursor reset always runs.
        On Error GoTo Skip
        Dim X As Long
        For X = 1 To ᡣ
            ' Grows the array one slot per pass while keeping the colors already stored.
            ReDim Preserve ᡝ(X)
            ' Any index outside 1 to 14 is forced to 5; for example, Color(X) = 0 or 20 ends up as
            ' ColSet1(5).
            If (Module1.Color(X) < 1 Or Module1.Color(X) > 14) Then Module1.Color(X) = 5
            If Module1.Color(X) = 1 Then ᡝ(X) = ColSet1(1)
            If Module1.Color(X) = 2 Then ᡝ(X) = ColSet1(2)
            If Module1.Color(X) = 3 Then ᡝ(X) = ColSet1(3)
            If Module1.Color(X) = 4 Then ᡝ(X) = ColSet1(4)
            If Module1.Color(X) = 5 Then ᡝ(X) = ColSet1(5)
            If Module1.Color(X) = 6 Then ᡝ(X) = ColSet1(6)
            If Module1.Color(X) = 7 Then ᡝ(X) = ColSet1(7)
            If Module1.Color(X) = 8 Then ᡝ(X) = ColSet1(8)
            If Module1.Color(X) = 9 Then ᡝ(X) = ColSet1(9)
            If Module1.Color(X) = 10 Then ᡝ(X) = ColSet1(10)
            If Module1.Color(X) = 11 Then ᡝ(X) = ColSet1(11)
            If Module1.Color(X) = 12 Then ᡝ(X) = ColSet1(12)
            If Module1.Color(X) = 13 Then ᡝ(X) = ColSet1(13)
            If Module1.Color(X) = 14 Then ᡝ(X) = ColSet1(14)
            If Module1.Color(X) = 15 Then ᡝ(X) = ColSet1(15)
        Next
Skip:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BarGraph_MaximumSizeChanged(sender As Object, e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub


    Private Sub BarGraph_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
    End Sub


    Public Sub PlotTemplate()
        Dim Lines1() As DrawLineItem
        On Error GoTo skip
        Dim MinusX As Single
        Dim MinusY As Single
        Dim PlusX As Single
        Dim PlusY As Single
        Dim X As Integer
        Dim SX As Single
        Dim SY As Single
        Dim EX As Single
        Dim EY As Single

        ' Every template segment shares this one-pixel solid pen in color ᣝ.
        DrawLine5.Pen.Color = ᣝ
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' Removes segments left by an earlier call, so a repeated call redraws the template rather
        ' than stacking it.
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = Drawing2D.DashStyle.Solid
        ' Other plot types get the pen setup and the cleared line list, but no segments.
        If ᡢ = "XY Plot" Then
            For X = 1 To ᣪ
                ReDim Preserve Lines1(X)
                MinusX = ᣣ(X)
                MinusY = ᣥ(X)
                PlusX = ᣤ(X)
                PlusY = ᣦ(X)
                SX = MinusX
                SY = MinusY
                EX = PlusX
                EY = PlusY
                ' Each segment is created for DrawLine5, running from (ᣣ(X), ᣥ(X)) to (ᣤ(X),
                ' ᣦ(X)).
                Lines1(X) = New DrawLineItem(DrawLine5)
                Lines1(X).StartPos = New PointDouble(SX, SY)
                Lines1(X).EndPos = New PointDouble(EX, EY)
                ' Keeps the tool from drawing new lines by mouse once the template is placed.
                DrawLine5.EnableDraw = False
            Next
        End If
        Exit Sub
skip:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
    End Sub
    Private Sub BarGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure during load jumps to the end and reports the error, leaving the form partly set up.
        On Error GoTo Skip
        Call InitVariables()
        ᙙᙂ = True
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow
        ' A Num of zero switches to view mode, which later shows 0 as the point count.
        If Num = 0 Then View = True
        ji = Title11
        ᡢ = GraphType
        ' This runs while ᡢ still holds the unshortened GraphType; the short names below are
        ' assigned only after it.
        Call GetGraphCoords()
        ' A type with no match keeps ᡢ equal to GraphType. "QAP-Plutonic, IUGS" becomes
        ' "QAP-Plutonic", and "ACF" and "AKF" both become "Ternary".
        If GraphType = "Carbonatites, IUGS" Then ᡢ = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then ᡢ = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then ᡢ = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then ᡢ = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then ᡢ = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then ᡢ = "FAP-Plutonic"
        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then ᡢ = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then ᡢ = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then ᡢ = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then ᡢ = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then ᡢ = "PlagOPxCPx-Gabbroic"
        If GraphType = "QAP-Volcanic, IUGS" Then ᡢ = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then ᡢ = "FAP-Volcanic"
        If GraphType = "TAS-Le Bas, 1986" Then ᡢ = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then ᡢ = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then ᡢ = "TAS-Plutonic"
        If GraphType = "Sandstones, Selley, 1984" Then ᡢ = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then ᡢ = "Sandstones2"
        If GraphType = "Arenites, Pettijohn, 1975" Then ᡢ = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then ᡢ = "Wackes"
        If GraphType = "QAPF-Plutonic, IUGS" Then ᡢ = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then ᡢ = "QAPF-Volcanic"
        If GraphType = "Ternary1" Then ᡢ = "Ternary"
        If GraphType = "XY Plot" Then ᡢ = "XY Plot"
        If GraphType = "LogLog" Then ᡢ = "LogLog"
        If GraphType = "LogLinear" Then ᡢ = "LogLinear"
        If GraphType = "Diamond" Then ᡢ = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then ᡢ = "Ti/Zr, PearceCann, 1973"
        If GraphType = "Ti/Zr/Y PearceCann, 1973" Then ᡢ = "Ti/Zr/Y, PearceCann, 1973"
        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then ᡢ = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then ᡢ = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If GraphType = "Jensen Cation, 1976" Then ᡢ = "Jensen Cation, 1976"
        If GraphType = "AFM" Then ᡢ = "AFM"
        If GraphType = "ACF" Then ᡢ = "Ternary"
        If GraphType = "AKF" Then ᡢ = "Ternary"
        If GraphType = "Batchelor and Bowden, 1985" Then ᡢ = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then ᡢ = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then ᡢ = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then ᡢ = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then ᡢ = "Yb vs Ta, Pearce et al, 1984"
        If GraphType = "AnAbOr-Barker, 1979" Then ᡢ = "AnAbOr-Barker, 1979"

        ' Runs after the mapping, so it sees the shortened key.
        Call GetPlotType()
        DTables = 0
        Dim DataTables As Boolean
        DataTables = ᡢ = "Ternary" Or ᡢ = "XY Plot" Or ᡢ = "Diamond" Or ᡢ = "LogLog" Or ᡢ = "LogLinear" Or ᡢ = "Log Linear"
        ' The point-count box and its label show only when there are points.
        If PointCount = 0 Then
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If
        TChart1.Dock = DockStyle.Fill
        TChart1.Width = Me.Width
        If View = False Then
            PointsToolStripLabel3.Text = CStr(PointCount)
        Else
            PointsToolStripLabel3.Text = CStr(0)
        End If
        Dim X As Long
        ' Drops everything up to the first hyphen found in the first nine characters; for example,
        ' "AB-Sample" becomes "Sample", and a name without an early hyphen is left as it is.
        For X = 1 To 9
            If Mid(Thisname, X, 1) = "-" Then
                Thisname = Mid(Thisname, X + 1, 100)
                Exit For
            End If
        Next
        ' Builds a title such as "AFM(12)-Sample" from the type, ArrayCount8 and the trimmed name.
        Me.Text = GraphType & "(" & CStr(ArrayCount8) & ")" & "-" & Thisname
        Exit Sub
Skip:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Load Error")
    End Sub

    ''' <summary>
    ''' Makes item 7 the only checked border-size choice. It sets BordSize1 to 3 before InitBar1 and
    ''' GetGraphType rebuild the chart, so the rebuild uses the new size.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        InitBar1()
        GetGraphType()

    End Sub

    ''' <summary>
    ''' Same pattern as item 7, with a border size of 1.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        InitBar1()
        GetGraphType()
    End Sub
End Class
