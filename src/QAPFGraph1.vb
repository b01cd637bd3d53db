' Draws the boundaries and lettered key for three wacke classes on a chart. When PSSFormat1 is
' set, Wackes resets the DrawLine2 tool and adds three fixed segments in chart units. It then
' fills a three-row key in DataGridView2. When LabelsOn is set, it places the letters A to C: each
' position is worked out in chart units, passed through ConvXtoPix2 and ConvYtoPix2, kept in
' B1/B2, and turned back into axis values in cot2/hoit2 through the first series of TChart1 before
' InitClassLabel is called. The fields below hold the form's shared chart, drawing and label
' state.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports System.Math
Imports FlexCell
Imports System.Drawing.Printing
Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    Public Sub Wackes()

        ' When PSSFormat1 is False, no segments are added and whatever lines DrawLine2 already
        ' holds are left untouched; the grid key below is filled either way.
        If PSSFormat1 = True Then
            DrawLine2.Pen.Color = ftheme
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means a repeated call replaces the earlier segments instead of
            ' leaving them alongside the three new ones.
            DrawLine2.Lines.Clear()
            Dim uxg, laxg, uyg, layg As Single
            Dim Agauche, Ahaut As Single
            uxg = 10
            laxg = 5
            uyg = 50
            Agauche = uxg * 0.5 + 45
            layg = 0
            Ahaut = 90
            ' Positions are in chart units, with uyg and layg as the start point and Agauche and
            ' Ahaut as the end: with uxg = 10, Agauche = 10*0.5+45 = 50, so this segment runs from
            ' (50,0) straight up to (50,90).
            Dim DrawLine40 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine40.StartPos = New Steema.TeeChart.Drawing.PointDouble(uyg, layg)
            DrawLine40.EndPos = New Steema.TeeChart.Drawing.PointDouble(Agauche, Ahaut)
            ' Keeps the user from drawing extra lines with the mouse, so the tool shows only the
            ' fixed segments.
            DrawLine2.EnableDraw = False

            ' Both branches start where the vertical segment ends, at (50,90); this one ends at
            ' 5*0+47.5 = 47.5, giving (47.5,95).
            uyg = uxg * 0.5 + 45
            Agauche = laxg * 0 + 47.5
            layg = 90
            Ahaut = 95
            Dim DrawLine41 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine41.StartPos = New Steema.TeeChart.Drawing.PointDouble(uyg, layg)
            DrawLine41.EndPos = New Steema.TeeChart.Drawing.PointDouble(Agauche, Ahaut)
            DrawLine2.EnableDraw = False

            uyg = uxg * 0.5 + 45
            ' The laxg*1 term moves the end to 52.5, so the two branches fan out evenly either
            ' side of x = 50 up to y = 95.
            Agauche = laxg * 1 + 47.5
            layg = 90
            Ahaut = 95
            Dim DrawLine42 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine42.StartPos = New Steema.TeeChart.Drawing.PointDouble(uyg, layg)
            DrawLine42.EndPos = New Steema.TeeChart.Drawing.PointDouble(Agauche, Ahaut)
            DrawLine2.EnableDraw = False
        End If ' pssformat

        ' 27 rows are set up but only the first three are filled here; column 0 holds the same
        ' letter used as the chart label text and column 1 holds the class name.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Every value is written through CurrentCell, so after this method the grid's current cell
        ' is row 2, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Wacke"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Feldspathic Wacke"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Lithic Wacke"

        If LabelsOn = True Then
            ' MaxLabels records how many label slots are in use; B1, B2, cot2 and hoit2 are
            ' written at indices 1 to 3, so they must already have an upper bound of at least 3
            ' when this runs.
            MaxLabels = 3
            Dim X As Single
            Dim Y As Single
            Dim txt As String
            Dim L As Single
            L = 3
            ' With L = 3, X = 1.5+48.5 = 50 and Y = 97, which puts label A on the x = 50 line,
            ' above the branch tips at y = 95.
            X = (L * 0.5) + 48.5
            Y = 100 - 3
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            B1(1) = X
            B2(1) = Y
            ' The converted values are treated as screen pixels by the first series of TChart1 and
            ' turned back into axis values, so cot2/hoit2 keep each label's place in the chart's
            ' own units.
            cot2(1) = TChart1.Series(0).XScreenToValue(B1(1))
            hoit2(1) = TChart1.Series(0).YScreenToValue(B2(1))
            txt = "A."
            InitClassLabel(1, X, Y, txt)
            ' B and C share L = 11 and Y = 89: B sits at 11*0.08+44.5 = 45.38, left of the
            ' vertical segment, and C at 11*0.65+44.5 = 51.65, right of it.
            L = 11
            X = L * 0.08 + 44.5
            Y = 100 - 11
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            B1(2) = X
            B2(2) = Y
            cot2(2) = TChart1.Series(0).XScreenToValue(B1(2))
            hoit2(2) = TChart1.Series(0).YScreenToValue(B2(2))
            txt = "B."
            InitClassLabel(2, X, Y, txt)
            X = L * 0.65 + 44.5
            Y = 100 - 11
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            B1(3) = X
            B2(3) = Y
            cot2(3) = TChart1.Series(0).XScreenToValue(B1(3))
            hoit2(3) = TChart1.Series(0).YScreenToValue(B2(3))

            txt = "C."
            InitClassLabel(3, X, Y, txt)
        End If ' Labelson
    End Sub
#Region "Declarations"

#Region "Components"
    ''' <summary>
    ''' Declared WithEvents so that event handlers in the partial class can attach to these
    ''' components through Handles clauses.
    ''' </summary>
    Friend WithEvents RectangleTool1 As Steema.TeeChart.Tools.RectangleTool
    Friend WithEvents DChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rotate1 As Steema.TeeChart.Tools.Rotate
    Friend WithEvents DrawLine3 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine4 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine5 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ClassificationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawLine6 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ChartLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LegendScrollBar1 As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem

#End Region

#Region "SharedFields"
    ' This window's number among the QAPF windows (the sheet counter Module1.ArrayCount stays apart).
    Private ArrayCount As Integer
    
    Private ftheme As Color
    Private LabelsOn As Boolean
    Private PSSFormat1 As Boolean
    Private B1() As Single
    Private B2() As Single
    Private MaxLabels As Integer
    Private cot2() As Single
    Private hoit2() As Single
    ''' <summary>
    ''' Sized to five slots, indices 0 to 4, as are LeftRect and TopRect below.
    ''' </summary>
    Private RectTool10(4) As Steema.TeeChart.Tools.Annotation
    Private RectTool10A(), RectTool10B() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' fx2, fy2, xg2 and yg2 each have 28 elements, indices 0 to 27.
    ''' </summary>
    Private fx2(27), fy2(27), h, YTW As Single
    Private xg2(27), yg2(27) As Double
    Private LeftRect(4), TopRect(4), nLabelCounter, NTicks, py336, SavedFullHeight, SymbNum, CurrentPoint, ArrayStart, FirstPointToLabel As Integer
    Private DisplayAxesLabels, DisplayKey, AutoScalePlot, ZoomBoxDrawn, DoingDraw, LotsOfLines, PastScreenPlot, Modifying, CloseProject1 As Boolean
    Private PlotColor, AxisTickColor, AxisLabelColor As Color
    Private DataFont, AxisTickFont, AxisLabelFont, SmallSymbolFont, SizeFont As Font
    Private TheAxesFont, LastUndoDraw As String
    Private TitleSize As Single
    Private line1, UnDoLineArrow, UndoText, DrawEllipse, DrawEllipse1, DrawBox1, DrawBigText, UndoDrawBox1, LineDraw, ESpin, EditText, PolyDraw, UnDoBox, UndoDrawText1, DrawPen As Boolean
    Private TextNum1, BoxNum4, BoxNum7, BoxNum12, LineNum1, LineNum3, NumSymbols, DrawArray As Integer
#End Region


#End Region

End Class
