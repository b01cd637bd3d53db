' Shows sample data as one line series on a TeeChart chart inside a form, with most of its
' settings taken from the shared Module1 values. On load it reads the settings and graph type from
' Module1 and calls InitVariables and GetGraphCoords. It then maps older graph type names to short
' ones before GetPlotType runs, and sets the caption and point count. PlotXYLine copies the sample
' values, labels and colours into the form's arrays, picks linear or log and fixed or automatic
' axes, and adds one point per sample index, converting each symbol code through ConvertSymbol.
' PlotTemplate separately draws reference lines from the Template arrays on DrawLine5. The
' border-size menu items rebuild the line through InitLine1, UnDoStatus clears the form's flags,
' and closing asks the user to confirm before the chart and form are disposed.
Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    Dim DefaultGraph As Boolean
    ''' <summary>
    ''' Copy of Module1.Title11, taken on load.
    ''' </summary>
    Dim Grid As String
    ''' <summary>
    ''' Count of samples, set from NumSamps1 in PlotXYLine. GetColors also uses it as the highest
    ''' field index to colour, so what GetColors does depends on whether PlotXYLine has run.
    ''' </summary>
    Dim NumberField As Integer
    ''' <summary>
    ''' Flags that UnDoStatus sets to False in one call, together with those on the next line.
    ''' </summary>
    Dim Undrag, UnHidden, UnExTem, UnColorRange, UnColorPoint, UnSelect, UnMove, UnMovePoints As Boolean
    Dim UnColorRangeT, UnColorPointT, UnColorData, UnShapeRangeT, UnShapeData, UnNew, UnSorts, UnEdit, UnStatistics, UnUndo As Boolean
    ''' <summary>
    ''' Colour per field, indexed from 1 to NumberField. GetColors grows it one slot at a time from
    ''' 1, so it never sets index 0.
    ''' </summary>
    Dim FieldColor() As Long
    ''' <summary>
    ''' Pen colour of the template lines that PlotTemplate draws.
    ''' </summary>
    Dim DashColor As Color
    ''' <summary>
    ''' Copied from AutoPlotScale. True lets every axis fit itself to the data; False pins the axes
    ''' to the sample-index range and to XMin..XMax.
    ''' </summary>
    Dim OverLaps As Boolean
    ''' <summary>
    ''' Copied from ry. True shows Line1's point markers and False hides them.
    ''' </summary>
    Dim ZeroPoint As Boolean
    ''' <summary>
    ''' Despite the X in the names, these hold the vertical-axis range, copied from mMinY and mMaxY.
    ''' </summary>
    Dim XMin, XMax As Single
    ''' <summary>
    ''' As declared, these arrays have upper bound 5000, so slots 0 to 5000. PlotXYLine reads
    ''' FlexArrayY, FlexArraySymbol and PointColor from index 0 to NumberField - 1.
    ''' </summary>
    Dim FlexArrayY(5000) As Double
    Dim FlexArraySymbol(5000) As String
    Dim PointColor(5000) As Color
    ''' <summary>
    ''' Symbol code per sample, expected in 1 to 12. ConvertSymbol rewrites any other code to 5 in
    ''' place.
    ''' </summary>
    Dim FlexArrayYSymbol(5000) As Integer
    ''' <summary>
    ''' Converted symbol per sample, from 33 to 44, written by ConvertSymbol.
    ''' </summary>
    Dim Line1FlexArraySymbol(5000) As Integer

    ''' <summary>
    ''' Any error jumps to Err_Handler, which only restores the default cursor, so the rest of the
    ''' setup is silently skipped.
    ''' </summary>
    Private Sub LineGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo Err_Handler

        InitVariables()
        DefaultGraph = True
        AddHandler Line1.GetPointerStyle, AddressOf Line1_GetPointerStyle
        AddHandler Line1.GetSeriesMark, AddressOf Line1_GetSeriesMark
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow

        ' With Module1.Num at 0 the form opens in view mode, which later makes the point-count
        ' label show 0.
        If Module1.Num = 0 Then Module1.View = True
        Grid = Module1.Title11
        GraphType = Module1.GraphType

        ' GetGraphCoords runs while GraphType still holds the unmapped name from Module1; the
        ' mapping below changes it only afterwards.
        GetGraphCoords()

        'For reverse compatibility
        If Module1.GraphType = "Carbonatites, IUGS" Then GraphType = "Carbonatites"
        ' Each test reads Module1.GraphType and no two tests share a name, so at most one
        ' assignment applies. A name matched by none keeps the value copied earlier. For example
        ' "QAP-Plutonic, IUGS" becomes "QAP-Plutonic", and "ACF" and "AKF" both become "Ternary".
        If Module1.GraphType = "Charnockites, IUGS" Then GraphType = "Charnockites"
        If Module1.GraphType = "Melilite-Plutonic, IUGS" Then GraphType = "Melilite-Plutonic"
        If Module1.GraphType = "Melilite-Volcanic, IUGS" Then GraphType = "Melilite-Volcanic"
        If Module1.GraphType = "QAP-Plutonic, IUGS" Then GraphType = "QAP-Plutonic"
        If Module1.GraphType = "FAP-Plutonic, IUGS" Then GraphType = "FAP-Plutonic"
        If Module1.GraphType = "PlagPxOl-Gabbroic, IUGS" Then GraphType = "PlagPxOl-Gabbroic"
        If Module1.GraphType = "PlagPxHbl-Gabbroic, IUGS" Then GraphType = "PlagPxHbl-Gabbroic"
        If Module1.GraphType = "OlOpxCpx-UMafic, IUGS" Then GraphType = "OlOpxCpx-UMafic"
        If Module1.GraphType = "OlPxHbl-UMafic, IUGS" Then GraphType = "OlPxHbl-UMafic"
        If Module1.GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then GraphType = "PlagOPxCPx-Gabbroic"
        If Module1.GraphType = "QAP-Volcanic, IUGS" Then GraphType = "QAP-Volcanic"
        If Module1.GraphType = "FAP-Volcanic, IUGS" Then GraphType = "FAP-Volcanic"
        If Module1.GraphType = "TAS-Le Bas, 1986" Then GraphType = "TAS-Le Bas, 1986"
        If Module1.GraphType = "TAS-Middlemost, 1994" Then GraphType = "TAS-Middlemost, 1994"
        If Module1.GraphType = "TAS-Plutonic, Middlemost, 1994" Then GraphType = "TAS-Plutonic"
        If Module1.GraphType = "Sandstones, Selley, 1984" Then GraphType = "Sandstones"
        If Module1.GraphType = "Sandstones, Pettijohn, 1975" Then GraphType = "Sandstones2"
        If Module1.GraphType = "Arenites, Pettijohn, 1975" Then GraphType = "Arenites"
        If Module1.GraphType = "Wackes, Pettijohn, 1975" Then GraphType = "Wackes"
        If Module1.GraphType = "QAPF-Plutonic, IUGS" Then GraphType = "QAPF-Plutonic"
        If Module1.GraphType = "QAPF-Volcanic, IUGS" Then GraphType = "QAPF-Volcanic"
        If Module1.GraphType = "Ternary1" Then GraphType = "Ternary"
        If Module1.GraphType = "XY Plot" Then GraphType = "XY Plot"
        If Module1.GraphType = "LogLog" Then GraphType = "LogLog"
        If Module1.GraphType = "LogLinear" Then GraphType = "LogLinear"
        If Module1.GraphType = "Diamond" Then GraphType = "Diamond"
        If Module1.GraphType = "Ti/Zr, PearceCann, 1973" Then GraphType = "Ti/Zr, PearceCann, 1973"
        ' This entry adds a comma after the "Y", so the mapped name differs from the stored one.
        If Module1.GraphType = "Ti/Zr/Y PearceCann, 1973" Then GraphType = "Ti/Zr/Y, PearceCann, 1973"
        If Module1.GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then GraphType = "MnO/TiO2/P2O5, Mullen, 1983"
        If Module1.GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If Module1.GraphType = "Jensen Cation, 1976" Then GraphType = "Jensen Cation, 1976"
        If Module1.GraphType = "AFM" Then GraphType = "AFM"
        If Module1.GraphType = "ACF" Then GraphType = "Ternary"
        If Module1.GraphType = "AKF" Then GraphType = "Ternary"
        If Module1.GraphType = "Batchelor and Bowden, 1985" Then GraphType = "Batchelor and Bowden, 1985"
        If Module1.GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then GraphType = "Y+Nb vs Rb, Pearce et al, 1984"
        If Module1.GraphType = "Y vs Nb, Pearce et al, 1984" Then GraphType = "Y vs Nb, Pearce et al, 1984"
        If Module1.GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then GraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
        If Module1.GraphType = "Yb vs Ta, Pearce et al, 1984" Then GraphType = "Yb vs Ta, Pearce et al, 1984"
        If Module1.GraphType = "AnAbOr-Barker, 1979" Then GraphType = "AnAbOr-Barker, 1979"
        ' Runs after the mapping, so GraphType holds the short name at this point.
        GetPlotType()
        Module1.DTables = 0

        If GraphType = "Ternary" Or GraphType = "XY Plot" Or GraphType = "Diamond" Or GraphType = "LogLog" Or GraphType = "LogLinear" Or GraphType = "Log Linear" Then
        End If
        ' With no samples the text box and its label are hidden. Visible takes 0 and 1 here as
        ' False and True.
        If NumSamps1 = 0 Then
            ToolStripTextBox2.Visible = 0
            ToolStripLabel3.Visible = 0
        Else
            ToolStripTextBox2.Visible = 1
            ToolStripLabel3.Visible = 1
        End If

        TChart1.Dock = 5 ' Fills the form

        ' View mode shows 0 in the point count even when samples exist.
        If Module1.View = False Then
            PointsToolStripLabel3.Text = NumSamps1
        Else
            PointsToolStripLabel3.Text = 0
        End If
        ' Drops everything up to and including the first dash found in the first nine characters
        ' of Module1.Thisname and writes the result back to Module1. For "12-Basalt" the dash at
        ' position 3 leaves "Basalt". Mid keeps at most 100 characters after the dash, and a name
        ' with no dash in that range is left unchanged.
        Dim GetRidOfDash As Long
        For GetRidOfDash = 1 To 9
            If Mid(Module1.Thisname, GetRidOfDash, 1) = "-" Then
                Module1.Thisname = Mid(Module1.Thisname, GetRidOfDash + 1, 100)
                Exit For
            End If
        Next GetRidOfDash
        ' The caption uses the raw Module1.GraphType, not the mapped name, followed by ArrayCount9
        ' in brackets.
        Me.Text = Module1.GraphType & "(" & Module1.ArrayCount9 & ")" & "-" & Module1.Thisname
        Exit Sub
Err_Handler:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks only this item among border-size items 5 to 9, sets Module1.BordSize1 to 3, and
    ''' rebuilds Line1 through InitLine1 before calling GetGraphType.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click

        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        Module1.BordSize1 = 3
        InitLine1()
        GetGraphType()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same pattern as ToolStripMenuItem7_Click, with border size 1.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        Module1.BordSize1 = 1
        InitLine1()
        GetGraphType()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Sets each of the eighteen Un flags of this form to False, then clears the three draw flags
    ''' and DrawLine1.EnableDraw.
    ''' </summary>
    Sub UnDoStatus()

        Undrag = False
        UnHidden = False
        UnExTem = False

        UnColorRange = False
        UnColorPoint = False
        UnSelect = False

        UnMove = False
        UnMovePoints = False
        UnSelect = False

        UnColorRangeT = False
        UnColorPointT = False
        UnColorData = False

        UnShapeRangeT = False
        UnColorPointT = False
        UnShapeData = False

        UnNew = False
        UnSorts = False
        UnShapeData = False

        UnEdit = False
        UnStatistics = False
        UnUndo = False
        ' The shapes TChart1_MouseDown records for a press.
        DrawObj = False : DrawObj2 = False : DrawLine11 = False
        DrawLine1.EnableDraw = False
    End Sub

    ''' <summary>
    ''' Builds FieldColor from the colour codes in Module1.Color, one entry per field from 1 to
    ''' NumberField.
    ''' </summary>
    Sub GetColors()
        On Error GoTo Err_Handler
        ' Assign colors to individual classes
        ' Here, the colors are set for each of the fields
        Dim i As Long
        ' ReDim Preserve grows the array by one slot per pass and keeps the colours already set.
        ' With NumberField 0 or less the loop is skipped and FieldColor stays as it was.
        For i = 1 To NumberField
            ReDim Preserve FieldColor(i)
            ' A code outside 1 to 14 is replaced by 5 and written back to Module1.Color, so the
            ' original code is lost. For example Color(3) = 20 becomes 5, and FieldColor(3) takes
            ' ColSet1(5).
            If Module1.Color(i) < 1 Or Module1.Color(i) > 14 Then Module1.Color(i) = 5
            If Module1.Color(i) = 1 Then FieldColor(i) = Module1.ColSet1(1)
            If Module1.Color(i) = 2 Then FieldColor(i) = Module1.ColSet1(2)
            If Module1.Color(i) = 3 Then FieldColor(i) = Module1.ColSet1(3)
            If Module1.Color(i) = 4 Then FieldColor(i) = Module1.ColSet1(4)
            If Module1.Color(i) = 5 Then FieldColor(i) = Module1.ColSet1(5)
            If Module1.Color(i) = 6 Then FieldColor(i) = Module1.ColSet1(6)
            If Module1.Color(i) = 7 Then FieldColor(i) = Module1.ColSet1(7)
            If Module1.Color(i) = 8 Then FieldColor(i) = Module1.ColSet1(8)
            If Module1.Color(i) = 9 Then FieldColor(i) = Module1.ColSet1(9)
            If Module1.Color(i) = 10 Then FieldColor(i) = Module1.ColSet1(10)
            If Module1.Color(i) = 11 Then FieldColor(i) = Module1.ColSet1(11)
            If Module1.Color(i) = 12 Then FieldColor(i) = Module1.ColSet1(12)
            If Module1.Color(i) = 13 Then FieldColor(i) = Module1.ColSet1(13)
            If Module1.Color(i) = 14 Then FieldColor(i) = Module1.ColSet1(14)
            If Module1.Color(i) = 15 Then FieldColor(i) = Module1.ColSet1(15)
        Next i
        Exit Sub
' An error only restores the default cursor; colours set before the failing index are kept.
Err_Handler:
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub LineGraph_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub LineGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub LineGraph_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        UpdateZOrder()
    End Sub

    ''' <summary>
    ''' Asks before closing. No cancels the close; Yes disposes the chart, and the form once the
    ''' close has finished.
    ''' </summary>
    Private Sub LineGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim AMsg As String = "Exiting will delete all. Do you want to close the chart and delete all?"
        Dim ACaption As String = "Close chart?"
        Dim AResponse As Object = MessageBox.Show(AMsg, ACaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If AResponse = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        End If

        If AResponse = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        ' Only a Yes reaches this point, because No cancels the close and returns. The chart is
        ' disposed at once.
        TChart1.Dispose()

        ' The IsDisposed check skips the queued Dispose if the form has already been disposed by
        ' the time it runs.
        Me.BeginInvoke(New MethodInvoker(Sub() If Not Me.IsDisposed Then Me.Dispose()))
    End Sub

    ''' <summary>
    ''' The pen settings and the clearing of old lines run for every graph type, but new lines are
    ''' added only for "XY Plot", so any other type ends with no template lines.
    ''' </summary>
    Public Sub PlotTemplate()   ' Subroutine to plot an external legend line

        Dim LineItem() As Steema.TeeChart.Tools.DrawLineItem
        On Error GoTo Err_Handler

        ' External Axis type Plots
        ' Have to load data first before plotting template
        DrawLine5.Pen.Color = DashColor
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        DrawLine5.Lines.Clear()

        DrawLine5.Pen.Style = Drawing2D.DashStyle.Solid
        If GraphType = "XY Plot" Then
            Dim lastC, i As Integer
            Dim x0, y0, x1, y1 As Single

            lastC = TemplateRow
            ' TemplateRow gives the count of entries in Template1, Template3, Template2 and Template4,
            ' read from index 1. Zero or less adds nothing.
            For i = 1 To lastC
                ReDim Preserve LineItem(i)
                ' Each item joins (Template1(i), Template3(i)) to (Template2(i), Template4(i)).
                ' With values 0, 2, 10 and 2 it is a horizontal line from (0, 2) to (10, 2). The
                ' values pass through Single variables first.
                x0 = Template1(i)
                y0 = Template3(i)
                x1 = Template2(i)
                y1 = Template4(i)
                ' Each item is built against DrawLine5; the LineItem array only keeps references
                ' to them, grown by one slot per pass from index 1.
                LineItem(i) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
                LineItem(i).StartPos = New Steema.TeeChart.Drawing.PointDouble(x0, y0)
                LineItem(i).EndPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
                ' Turning off EnableDraw stops the mouse from drawing further lines on this tool.
                DrawLine5.EnableDraw = False
            Next i

        End If
        Exit Sub
' Unlike the other handlers here, this one reports a failure in a message box with the error text.
Err_Handler:
        Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
    End Sub

    ''' <summary>
    ''' Plots one point per sample at x = sample index and y = its value, after choosing log or
    ''' linear and fixed or automatic axes.
    ''' </summary>
    Public Sub PlotXYLine()         ' Scatter ' Plot the line for XY plots

        Dim j As Long
        On Error GoTo Err_Handler
        ' The line joins the samples GetGraphCoords copied (values of the bar 1 column from index
        ' 0, their labels and colours) on the scale InitVariables took.
        NumberField = NumSamps1 : FlexArrayY = NewX : FlexArraySymbol = NewLabels
        PointColor = NewColors
        OverLaps = AutoPlotScale : XMin = mMinY : XMax = mMaxY : ZeroPoint = ry
        ' Only the "BarLogLinear" type gets base-10 logarithmic left and right axes with minor
        ' ticks shown. That branch also hides and disables ToolStripMenuItem21.
        If Module1.GraphType = "BarLogLinear" Then 'This is some subroutine used for Log-Linear plots
            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = True
            Line1.Chart.Axes.Left.Logarithmic = True
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Left.LogarithmicBase = 10
            Line1.Chart.Axes.Right.LogarithmicBase = 10
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = True
            Line1.Chart.Axes.Right.MinorTicks.Visible = True
            Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Line1.Chart.Axes.Bottom.MinorTickCount = 8
            Line1.Chart.Axes.Left.MinorTickCount = 8
            Line1.Chart.Axes.Right.MinorTickCount = 8
            Line1.Chart.Axes.Top.MinorTickCount = 8
            ToolStripMenuItem21.Enabled = 0
            ToolStripMenuItem21.Visible = 0
        Else
            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = False
            Line1.Chart.Axes.Left.Logarithmic = False
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = False
            Line1.Chart.Axes.Right.MinorTicks.Visible = False
            Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Line1.Chart.Axes.Bottom.MinorTickCount = 9
            Line1.Chart.Axes.Left.MinorTickCount = 9
            Line1.Chart.Axes.Right.MinorTickCount = 9
            Line1.Chart.Axes.Top.MinorTickCount = 9
        End If

        Line1.Chart.Axes.Bottom.Labels.OnAxis = 0
        Line1.Chart.Axes.Left.Labels.OnAxis = 1
        Line1.Chart.Axes.Right.Labels.OnAxis = 1
        Line1.Chart.Axes.Top.Labels.OnAxis = 0
        Line1.Chart.Axes.Bottom.Labels.Style = 0
        Line1.Chart.Axes.Left.Labels.Style = 0
        Line1.Chart.Axes.Right.Labels.Style = 0
        Line1.Chart.Axes.Top.Labels.Style = 0
        Select Case OverLaps
            Case False
                ' Fixed scaling: bottom and top run from 0 to NumberField - 1, one unit per sample
                ' index, and left and right run from XMin to XMax. With 12 samples the bottom axis
                ' spans 0 to 11.
                Line1.Chart.Axes.Right.AutomaticMaximum = False
                Line1.Chart.Axes.Bottom.AutomaticMaximum = False
                Line1.Chart.Axes.Left.AutomaticMaximum = False
                Line1.Chart.Axes.Top.AutomaticMaximum = False
                Line1.Chart.Axes.Right.AutomaticMinimum = False
                Line1.Chart.Axes.Bottom.AutomaticMinimum = False
                Line1.Chart.Axes.Left.AutomaticMinimum = False
                Line1.Chart.Axes.Top.AutomaticMinimum = False
                Line1.Chart.Axes.Bottom.Maximum = NumberField - 1
                Line1.Chart.Axes.Bottom.Minimum = 0
                Line1.Chart.Axes.Top.Maximum = NumberField - 1
                Line1.Chart.Axes.Top.Minimum = 0
                Line1.Chart.Axes.Left.Maximum = XMax
                Line1.Chart.Axes.Left.Minimum = XMin
                Line1.Chart.Axes.Right.Maximum = XMax
                Line1.Chart.Axes.Right.Minimum = XMin
                Line1.GetVertAxis.SetMinMax(XMin, XMax)
            Case True
                ' Automatic scaling: every axis fits the data added below, and the increments are
                ' set only after the points exist.
                Line1.Chart.Axes.Bottom.AutomaticMaximum = True
                Line1.Chart.Axes.Right.AutomaticMaximum = True
                Line1.Chart.Axes.Left.AutomaticMaximum = True
                Line1.Chart.Axes.Top.AutomaticMaximum = True
                Line1.Chart.Axes.Right.AutomaticMinimum = True
                Line1.Chart.Axes.Bottom.AutomaticMinimum = True
                Line1.Chart.Axes.Left.AutomaticMinimum = True
                Line1.Chart.Axes.Top.AutomaticMinimum = True
        End Select

        ' The left and right axis ends are rounded in both scaling modes.
        Line1.Chart.Axes.Left.MinimumRound = True
        Line1.Chart.Axes.Left.MaximumRound = True
        Line1.Chart.Axes.Right.MinimumRound = True
        Line1.Chart.Axes.Right.MaximumRound = True

        If ZeroPoint = True Then Line1.Pointer.Visible = 1 Else Line1.Pointer.Visible = 0 'Zero Point position
        ' Old points are removed first, so repeated calls redraw the series rather than append to
        ' it.
        Line1.Clear()

        ' With no ordering on either value list, points keep the order in which they are added.
        Line1.XValues.Order = 0

        Line1.YValues.Order = 0

        ' With NumberField 0 the loop is skipped; otherwise j starts at 0, matching the 0-based
        ' sample arrays.
        For j = 0 To NumberField - 1 'loops through all the values in the array
            ' Fills Line1FlexArraySymbol(j) before the point is added.
            ConvertSymbol(j)      ' Function to convert the symbols used from FlexArrayXY to those available in TeeChart
            Line1.Add(j, FlexArrayY(j), FlexArraySymbol(j), PointColor(j))
        Next j

        ' An empty plot still gets one transparent, unlabelled point at (33, 33), so the series
        ' has data for the axes and for the automatic extents below.
        If NumberField = 0 Then Line1.Add(33, 33, "", System.Drawing.Color.Transparent)

        Select Case OverLaps

            Case False

            Case True
                ' The data extents are stored in XMax1, XMin1, YMax1 and YMin1, and each axis gets
                ' a tenth of its range as its increment: x from 0 to 11 gives 1.1, and y from 2 to
                ' 52 gives 5. Right copies the left range and top copies the bottom range, so
                ' paired axes match. For the lone placeholder point the range is 0.
                XMax1 = Line1.Chart.Axes.Bottom.MaxXValue
                XMin1 = Line1.Chart.Axes.Bottom.MinXValue
                YMax1 = Line1.Chart.Axes.Left.MaxYValue
                YMin1 = Line1.Chart.Axes.Left.MinYValue

                Line1.Chart.Axes.Bottom.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
                Line1.Chart.Axes.Left.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
                Line1.Chart.Axes.Right.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
                Line1.Chart.Axes.Top.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
        End Select

        ' Repaints the chart with the new points.
        TChart1.Draw()

        Exit Sub
Err_Handler:
        ' Errors only restore the cursor, leaving the axes and points as they were when the
        ' failure happened.
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub           ' This is drawing the regular lines

    Sub GetGraphType()

    End Sub

    Sub ConvertSymbol(ByRef I As Integer)   ' Function to convert the symbols used from FlexArrayXY to those available in TeeChart
        ' Codes outside 1 to 12 are rewritten to 5 in FlexArrayYSymbol itself, then code n maps to
        ' 32 + n. Code 3 gives 35, and code 0 is first set to 5 and gives 37.
        If FlexArrayYSymbol(I) < 1 Or FlexArrayYSymbol(I) > 12 Then FlexArrayYSymbol(I) = 5
        If FlexArrayYSymbol(I) = 1 Then Line1FlexArraySymbol(I) = 33
        If FlexArrayYSymbol(I) = 2 Then Line1FlexArraySymbol(I) = 34
        If FlexArrayYSymbol(I) = 3 Then Line1FlexArraySymbol(I) = 35
        If FlexArrayYSymbol(I) = 4 Then Line1FlexArraySymbol(I) = 36
        If FlexArrayYSymbol(I) = 5 Then Line1FlexArraySymbol(I) = 37
        If FlexArrayYSymbol(I) = 6 Then Line1FlexArraySymbol(I) = 38
        If FlexArrayYSymbol(I) = 7 Then Line1FlexArraySymbol(I) = 39
        If FlexArrayYSymbol(I) = 8 Then Line1FlexArraySymbol(I) = 40
        If FlexArrayYSymbol(I) = 9 Then Line1FlexArraySymbol(I) = 41
        If FlexArrayYSymbol(I) = 10 Then Line1FlexArraySymbol(I) = 42
        If FlexArrayYSymbol(I) = 11 Then Line1FlexArraySymbol(I) = 43
        If FlexArrayYSymbol(I) = 12 Then Line1FlexArraySymbol(I) = 44
        If FlexArrayYSymbol(I) = 13 Then Line1FlexArraySymbol(I) = 45
        If FlexArrayYSymbol(I) = 14 Then Line1FlexArraySymbol(I) = 46

    End Sub

End Class
