' Chart window that draws rock and geochemistry classification diagrams on a TeeChart control. On
' load it copies the diagram's points and settings from shared globals into the names the plot
' routines read. It then reduces GraphType to a GraphName, hides menu items that do not apply,
' sizes the chart as a square and hands off to GetPlotType to draw. Wackes adds the field lines,
' legend rows and class labels for one diagram. CompactObjects and UnDoStatus maintain the user's
' annotations and interaction modes, and closing asks for confirmation before disposing the chart
' and the form.
Imports Steema.TeeChart.Extras
Imports System.IO
Imports System.Math
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Renders
Imports ZaldeTo.SearchSql

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem

    Private FieldsFlag As Boolean
    Private FieldsColor As Color
    Private FieldLabelsFlag As Boolean
    ''' <summary>
    ''' Pixel positions of the class labels, filled at indexes 1 to 3 by Wackes; index 0 is never
    ''' written here.
    ''' </summary>
    Private ClassLabelPixX(3), ClassLabelPixY(3) As Single
    Private bacnt As Integer
    ''' <summary>
    ''' One annotation tool per slot, paired by index with the ba* arrays below. Slots 1 to bacnt
    ''' are in use and slot 0 is not touched by CompactObjects.
    ''' </summary>
    Private baTextTag() As Object
    Private bafarb() As Color
    Private BAfasize() As Single
    Private BAfaStyle() As String
    Private Bafbold(), Bafitalic(), Bafunder() As Boolean
    Private baText() As String
    Private baVisFlag(), baPlaceFlag() As Boolean
    Private baMemo() As String
    ''' <summary>
    ''' Annotation anchors in data coordinates, turned back into pixels with Points1.CalcXPosValue
    ''' and CalcYPosValue whenever annotations are repositioned.
    ''' </summary>
    Private baXPos(), baYPos() As Double
    Private FormLoadedFlag As Boolean
    Private GraphTitle As String
    Private baobKeepFlag, baobKeepFlag2, baobKeepFlag3, asMazPt, bibCreateFlag, IntervalTogglerValue As Boolean
    Private bibKeepFlag, bibKeepFlag2, bibKeepFlag3, bibKeepFlag4 As Boolean
    Private bibMoverFlag, bibMoverFlag2, bibMoverFlag3, bibMoverFlag4, bibMoverFlag5, bibMoverFlag6 As Boolean
    Private saveflag, saveflag2 As Boolean

#Region "Wackes, QUartz, Feldspathic, Lithic"
    Public Sub Wackes()
        '--- Wackes
        If FieldsFlag Then
            ' Field boundaries are drawn only when FieldsFlag is set; the legend rows below are
            ' filled either way.
            With DrawLine2
                .Pen.Color = FieldsColor
                .Pen.Width = 1

            End With
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means repeated calls, such as redraws, do not pile up duplicate
            ' boundary lines.
            DrawLine2.Lines.Clear()

            Dim ThisXmax As Single = 10
            Dim ThisYval As Single = 5
            Dim ThisYval2 As Single = 50
            Dim ThisXx As Single
            Dim ThisYy As Single
            Dim ThisXx2 As Single
            Dim ThisYy2 As Single

            ' With ThisXmax = 10 this gives x = 50. The first line is therefore the vertical
            ' segment from (50, 0) to (50, 90).
            ThisXx2 = CSng((ThisXmax * 0.5 + 45))
            ThisYy2 = CSng(0)
            ThisYy = CSng(90)
            ThisXx = CSng(ThisYval2)
            Dim ThisLine1 As Object = New DrawLineItem(DrawLine2)
            ThisLine1.StartPos = New PointDouble(ThisXx2, ThisYy2)
            ThisLine1.EndPos = New PointDouble(ThisXx, ThisYy)
            ' Each new DrawLineItem is created against DrawLine2 and then used as a line of that
            ' tool. EnableDraw is reset after each one so the mouse cannot add further lines to
            ' the tool.
            DrawLine2.EnableDraw = False


            '--- Increment ----
            ThisXx2 = CSng((ThisXmax * 0.5 + 45))
            ' The two short lines both start at (50, 90). With ThisYval = 5 they end at (47.5, 95)
            ' and (52.5, 95), splitting the top into two fields.
            ThisXx = CSng(ThisYval * 0 + 47.5)
            ThisYy2 = CSng(90)
            ThisYy = CSng(95)
            Dim ThisLine2 As Object = New DrawLineItem(DrawLine2)
            ThisLine2.StartPos = New PointDouble(ThisXx2, ThisYy2)
            ThisLine2.EndPos = New PointDouble(ThisXx, ThisYy)
            DrawLine2.EnableDraw = False

            ThisXx2 = CSng((ThisXmax * 0.5 + 45))
            ThisXx = CSng(ThisYval * 1 + 47.5)
            ThisYy2 = CSng(90)
            ThisYy = CSng(95)
            Dim ThisLine3 As Object = New DrawLineItem(DrawLine2)
            ThisLine3.StartPos = New PointDouble(ThisXx2, ThisYy2)
            ThisLine3.EndPos = New PointDouble(ThisXx, ThisYy)
            DrawLine2.EnableDraw = False

        End If
        ' The rows are sized before any cell is addressed. Only rows 0 to 2 are filled, so the
        ' remaining rows stay blank.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each value is written by first moving CurrentCell to the target cell, so the selection
        ' ends on row 2, column 1.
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

        If FieldLabelsFlag Then
            Dim ThisXXx As Single
            Dim ThisYYy As Single

            ' Each label is placed in data units, converted to pixels, then read back through
            ' Series(0) as data values. Label A sits at (3*0.5+48.5, 97) = (50, 97).
            ClassLabelCount = 3
            ThisXXx = CSng(3 * 0.5 + 48.5)
            ThisYYy = CSng(97)

            ' The converted values are stored as pixel positions below. The X variable is
            ' overwritten in place before the Y conversion is called with it.
            ConvXtoPix2(ThisXXx, ThisYYy, ThisXXx)
            ConvYtoPix2(ThisXXx, ThisYYy, ThisYYy)

            ClassLabelPixX(1) = ThisXXx
            ClassLabelPixY(1) = ThisYYy

            ' The round trip uses pixels cast to Integer, so ClassLabelX/Y can differ from the
            ' placed data value by up to one pixel's worth of data units.
            ClassLabelX(1) = CSng(TChart1.Series(0).XScreenToValue(CInt(ClassLabelPixX(1))))
            ClassLabelY(1) = CSng(TChart1.Series(0).YScreenToValue(CInt(ClassLabelPixY(1))))
            Dim ThisLabel4 As String
            ThisLabel4 = "A."

            InitClassLabel(1, CInt(ThisXXx), CInt(ThisYYy), ThisLabel4)
            Dim ThisXBG As Single = 11

            ' ThisXBG = 11 puts label B at x = 11*0.08+44.5 = 45.38 and label C at 11*0.65+44.5 =
            ' 51.65, both at y = 89.
            ThisXXx = CSng(ThisXBG * 0.08 + 44.5)
            ThisYYy = CSng(89)

            ConvXtoPix2(ThisXXx, ThisYYy, ThisXXx)
            ConvYtoPix2(ThisXXx, ThisYYy, ThisYYy)

            ClassLabelPixX(2) = ThisXXx
            ClassLabelPixY(2) = ThisYYy
            ClassLabelX(2) = CSng(TChart1.Series(0).XScreenToValue(CInt(ClassLabelPixX(2))))
            ClassLabelY(2) = CSng(TChart1.Series(0).YScreenToValue(CInt(ClassLabelPixY(2))))

            ThisLabel4 = "B."

            InitClassLabel(2, CInt(ThisXXx), CInt(ThisYYy), ThisLabel4)


            ThisXXx = CSng(ThisXBG * 0.65 + 44.5)
            ThisYYy = CSng(89)


            ConvXtoPix2(ThisXXx, ThisYYy, ThisXXx)
            ConvYtoPix2(ThisXXx, ThisYYy, ThisYYy)

            ClassLabelPixX(3) = ThisXXx
            ClassLabelPixY(3) = ThisYYy

            ClassLabelX(3) = CSng(TChart1.Series(0).XScreenToValue(CInt(ClassLabelPixX(3))))
            ClassLabelY(3) = CSng(TChart1.Series(0).YScreenToValue(CInt(ClassLabelPixY(3))))

            ThisLabel4 = "C."
            InitClassLabel(3, CInt(ThisXXx), CInt(ThisYYy), ThisLabel4)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Runs on every activation, not just the first, so the z-order is restored whenever the window
    ''' regains focus.
    ''' </summary>
    Private Sub XYGraph1_Activated_Anim(sender As Object, e As EventArgs) Handles Me.Activated
        UpdateZOrder()
    End Sub

    Private Sub XYGraph1_Click(sender As Object, e As EventArgs) Handles Me.Click
    End Sub

#Region "Save and Close Interactive Chart page"
    Private Sub XYGraph1_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim AMsg As String _
                  = "Exiting will delete all. Do you want to close the chart and delete all?"
        Dim ACaption As String = "Close chart?"
        ' With YesNo only Yes or No can come back. No cancels the close and stops here, leaving
        ' the chart intact.
        Dim AResponse As Object = MessageBox.Show(AMsg, ACaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If AResponse = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        End If

        If AResponse = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        ' The chart is disposed while the form is still closing. Nothing after this point may use
        ' TChart1.
        TChart1.Dispose()

        '--- flush the memory once the close sequence has finished
        Me.BeginInvoke(New MethodInvoker(Sub() If Not Me.IsDisposed Then Me.Dispose()))
    End Sub
#End Region

#Region "In order of annotations; compacting the annotation objects to file"
    Public Sub CompactObjects()
        ' Any runtime error jumps to the end and abandons compaction part-way. bacnt then keeps
        ' its old value and the arrays may be partly shifted.
        On Error GoTo NoObjects
        '-- This removes bad annotations
        Dim i As Integer
        Dim J As Integer
        Dim banSize As Integer
        Dim banj As Integer
        banSize = bacnt
        banj = 0
        ' Walks slots from the highest down. For each hidden slot, every later slot up to the
        ' original bacnt is copied one place lower. Only the settings move: the annotation objects
        ' stay in their slots and are restyled from the shifted values.
        For i = bacnt To 1 Step -1

            ' Each annotation is taken out of edit mode before its Text is read. The shift reads
            ' the live Text of the next annotation, not baText.
            CType(baTextTag(i), Annotation).EndEdit()

            If baVisFlag(i) = False Then
                banj = banj + 1
                For J = i To bacnt - 1
                    bafarb(J) = bafarb(J + 1)
                    BAfasize(J) = BAfasize(J + 1)
                    BAfaStyle(J) = BAfaStyle(J + 1)
                    Bafbold(J) = Bafbold(J + 1)
                    Bafitalic(J) = Bafitalic(J + 1)
                    Bafunder(J) = Bafunder(J + 1)
                    baText(J) = CType(baTextTag(J + 1), Annotation).Text.ToString
                    baVisFlag(J) = baVisFlag(J + 1)
                    baPlaceFlag(J) = baPlaceFlag(J + 1)
                    baMemo(J) = baMemo(J + 1)

                    baXPos(J) = baXPos(J + 1)
                    baYPos(J) = baYPos(J + 1)

                    CType(baTextTag(J), Annotation).Shape.Font.Color = bafarb(J)
                    CType(baTextTag(J), Annotation).Shape.Font.Name = BAfaStyle(J)
                    CType(baTextTag(J), Annotation).Shape.Font.Size = CInt(BAfasize(J))
                    CType(baTextTag(J), Annotation).Shape.Font.Bold = Bafbold(J)
                    CType(baTextTag(J), Annotation).Shape.Font.Italic = Bafitalic(J)
                    CType(baTextTag(J), Annotation).Shape.Font.Underline = Bafunder(J)

                    ' CustomPosition must be on for the Left/Top assignments below to place the
                    ' annotation.
                    CType(baTextTag(J), Annotation).Shape.CustomPosition = True

                    CType(baTextTag(J), Annotation).Text = baText(J)
                    CType(baTextTag(J), Annotation).EndEdit()
                    ' The position is recomputed from the shifted data coordinates, so the
                    ' annotation lands on its point at the chart's current scale.
                    CType(baTextTag(J), Annotation).Left = Points1.CalcXPosValue(baXPos(J))
                    CType(baTextTag(J), Annotation).Top = Points1.CalcYPosValue(baYPos(J))


                Next
            End If
        Next

        ' Example: bacnt = 4 with slot 2 hidden. Slots 3 and 4 move to 2 and 3, banj = 1 and bacnt
        ' becomes 3. Slots 1 to 3 are re-activated and slot 4 is deactivated and disposed below.
        bacnt = bacnt - banj

        For i = 1 To bacnt
            CType(baTextTag(i), Tool).Active = True
        Next


        ' The arrays are not resized. Slots above the new bacnt keep references to components
        ' disposed here.
        If banSize > bacnt Then

            For i = bacnt + 1 To banSize
                CType(baTextTag(i), Annotation).EndEdit()
                CType(baTextTag(i), Tool).Active = False

                'clean up the memory
                CType(baTextTag(i), System.ComponentModel.Component).Dispose()
            Next
        End If
NoObjects:
    End Sub

#End Region

#Region "Form Load Normal"
    Private Sub XYGraph1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' InitVariables runs before anything else reads the shared settings. FormLoadedFlag is set
        ' only after it has run.
        InitVariables()
        FormLoadedFlag = True

        AddHandler Points1.GetPointerStyle, AddressOf Points1_GetPointerStyle
        AddHandler Points1.GetSeriesMark, AddressOf Points1__GetSeriesMark
        RectangleTool1.Active = False

        ' With Num = 0 the form opens in view mode: the data grid is not set up and the title
        ' shows only GraphName.
        If Num = 0 Then
            View = True
        End If

        GraphTitle = Title11
        ' GraphName starts as GraphType, so any type not matched below keeps its full string. This
        ' is how "Log Linear" and the Winchester names tested later can be reached.
        GraphName = GraphType
        If View = False Then
            Grid1.Rows = 2
            Grid1.Cols = 10


            Grid1.Rows = 2
            Grid1.Column(0).AutoFit()
            Grid1.Column(1).AutoFit()
            Grid1.Column(2).Width = 70
            Grid1.Column(3).Width = 70
            Grid1.Column(4).Width = 70

            ' The grid is padded to at least 50 rows for small data sets. Larger sets keep the 2
            ' rows set above.
            If NumVal < 50 Then
                Grid1.Rows = 50
            End If

            ' --- Title of each column in the grid
            With Grid1
                .Cell(0, 0).Text = "Row #"
                .Cell(0, 1).Text = "Sample #"
                .Cell(0, 2).Text = "X"
                .Cell(0, 3).Text = "Y"
            End With

        End If

        DataGridView2.ColumnCount = 3
        DataGridView2.RowCount = 20

        ' GetGraphCoords must run before the aliases below, since they copy the point arrays and
        ' settings it leaves.
        GetGraphCoords()
        ' The plot routines read the diagram's name and the points GetGraphCoords left (count
        ' NumVal, X RatioV, Y NumerV2, colour ColorV, symbol SymbolV, label SampleNo) under their
        ' own names; ConvertSymbol turns MySymbol into the pointer codes in Symbol, read as ep.
        g_Graph_Type = GraphType : ᢀ = GraphType : lnp = GraphType : patt = GraphType
        g_NumberOfPoints = NumVal : MySeries = NumVal : nog = NumVal : ArraySize = NumVal : ᢳ = NumVal
        g_X = RatioV : BigX = RatioV : mx = RatioV : Xval = RatioV : ᤇ = RatioV
        g_Y = NumerV2 : BigY = NumerV2 : myv = NumerV2 : Yval = NumerV2 : ᤈ = NumerV2
        g_Color = ColorV : MyColor = ColorV : ec = ColorV : GColor = ColorV : ᢔ = ColorV
        ᢢ = SampleNo
        MySymbol = SymbolV
        ' Symbol is sized to NumVal+1 elements so it can be indexed 1 to NumVal. ep is then
        ' assigned Symbol.
        ReDim Symbol(CInt(NumVal))
        ep = Symbol
        ' The generic plots' axis range: automatic, or the options dialog's (MinXT1..MaxYT1).
        scaleset = autoScale : angr = autoScale
        Xmin3 = MinX : Xmax3 = MaxX : Ymin3 = MinY : Ymax3 = MaxY
        xmn = MinX : xmx = MaxX : ymn = MinY : ymx = MaxY
        ' Most IUGS types only lose the ", IUGS" suffix. ACF and AKF share the generic "Ternary"
        ' plot, and the other listed types map to themselves.
        If GraphType = "Carbonatites, IUGS" Then GraphName = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then GraphName = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then GraphName = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then GraphName = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then GraphName = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then GraphName = "FAP-Plutonic"
        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then GraphName = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then GraphName = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then GraphName = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then GraphName = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then GraphName = "PlagOPxCPx-Gabbroic"
        If GraphType = "QAP-Volcanic, IUGS" Then GraphName = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then GraphName = "FAP-Volcanic"

        If GraphType = "TAS-Le Bas, 1986" Then GraphName = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then GraphName = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then GraphName = "TAS-Plutonic, Middlemost, 1994"
        If GraphType = "Sandstones, Selley, 1984" Then GraphName = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then GraphName = "Sandstones2"


        If GraphType = "Arenites, Pettijohn, 1975" Then GraphName = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then GraphName = "Wackes"

        If GraphType = "QAPF-Plutonic, IUGS" Then GraphName = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then GraphName = "QAPF-Volcanic"

        If GraphType = "Ternary1" Then GraphName = "Ternary"
        If GraphType = "XY Plot" Then GraphName = "XY Plot"
        If GraphType = "LogLog" Then GraphName = "LogLog"
        If GraphType = "LogLinear" Then GraphName = "LogLinear"
        If GraphType = "Diamond" Then GraphName = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then GraphName = "Ti/Zr, PearceCann, 1973"
        If GraphType = "Ti/Zr/Y PearceCann, 1973" Then GraphName = "Ti/Zr/Y, PearceCann, 1973"

        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then GraphName = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then GraphName = "MgO/FeOt/Al2O3, Pearce et al, 1977"

        If GraphType = "Jensen Cation, 1976" Then GraphName = "Jensen Cation, 1976"
        If GraphType = "AFM" Then GraphName = "AFM"
        If GraphType = "ACF" Then GraphName = "Ternary"
        If GraphType = "AKF" Then GraphName = "Ternary"

        If GraphType = "Batchelor and Bowden, 1985" Then GraphName = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then GraphName = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then GraphName = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then GraphName = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then GraphName = "Yb vs Ta, Pearce et al, 1984"

        If GraphType = "AnAbOr-Barker, 1979" Then GraphName = "AnAbOr-Barker, 1979"

        ' GraphName is fully settled from here on, so the menu checks below see the final name.
        DTables = 0

        ' The generic plots have no classification fields, so the Classification, Fields and Field
        ' Labels items are hidden and disabled.
        If GraphName = "Ternary" Or GraphName = "XY Plot" Or GraphName = "Diamond" Or GraphName = "LogLog" Or GraphName = "LogLinear" Or _
        GraphName = "Log Linear" Then
            ClassificationToolStripMenuItem1.Enabled = False
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            ClassificationToolStripMenuItem1.Visible = False
            FieldsToolStripMenuItem.Visible = False
            FieldLabelsToolStripMenuItem.Visible = False
            ToolStripMenuItem12.Enabled = True
            ToolStripSeparator17.Visible = False

        End If

        ' ToolStripMenuItem22 is removed for log-scaled plots and the named trace-element
        ' diagrams.
        If GraphName = "LogLog" Or GraphName = "LogLinear" Or GraphName = "Log Linear" Or _
        GraphName = "Y+Nb vs Rb, Pearce et al, 1984" Or _
        GraphName = "Y vs Nb, Pearce et al, 1984" Or _
        GraphName = "Ta+Yb vs Rb, Pearce et al, 1984" Or _
        GraphName = "Yb vs Ta, Pearce et al, 1984" Or _
        GraphName = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Or _
        GraphName = "Zr/TiO2-SiO2, Winchester and Floyd 1977" Then
            ToolStripMenuItem22.Enabled = False
            ToolStripMenuItem22.Visible = False
        End If


        ' With no points there is nothing to list or count, so the side panel and point counter
        ' are hidden.
        If NumVal = 0 Then
            Panel1.Visible = False
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
            ToolStripMenuItem12.Enabled = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True

        End If

        TChart1.Dock = DockStyle.None
        ' The chart is made square, as tall as the client area minus the tool strip and menu
        ' strip.
        TChart1.Height = (ClientSize.Height - ToolStrip1.Height _
                    - MenuStrip1.Height)
        TChart1.Width = TChart1.Height

        ' -- Center the graph
        Dim NewLocation As Point
        ' Centres on the outer form width. Example: Width 1000 and chart 600 give X = 200.
        NewLocation.X = CInt((Me.Width / 2) - (TChart1.Width / 2))
        NewLocation.Y = ToolStrip1.Height + MenuStrip1.Height
        TChart1.Location = NewLocation
        ' Options > Chart Size..., Edit > Refresh and a change of the window's size start from
        ' this size (Pwid, Phgt in pixels; Xplotsize, Yplotsize in cm).
        GetPapsize5()
        Pwid = TChart1.Width : Phgt = TChart1.Height
        ' Centimetres are pixels over dots per inch times 2.54. Example: 600 px at 96 dpi gives
        ' 15.875 cm.
        Xplotsize = Pwid / DpiX * 2.54 : Yplotsize = Phgt / DpiY * 2.54

        Grid1.Enabled = False
        DataGridView2.Enabled = False

        If View = False Then
            PointsToolStripLabel3.Text = CStr(NumVal)
        Else
            PointsToolStripLabel3.Text = CStr(0)

        End If

        ' --- This is to extract out the element name ----
        Dim I As Long
        ' Looks for a dash only within the first nine characters and keeps up to 100 characters
        ' after it. Example: "12-SiO2" becomes "SiO2"; a name with no early dash is left
        ' unchanged.
        For I = 1 To 9
            If Mid(Thisname, CInt(I), 1) = "-" Then
                Thisname = _
                Mid(Thisname, CInt(I + 1), 100)
                Exit For
            End If
        Next I


        If View = False Then
            Me.Text = GraphType & "(" & ArrayCount3 & ")-" & Thisname
        End If
        If View = True Then
            Me.Text = GraphName
        End If

        ' Row 0 exists because DataGridView2 was given 20 rows above.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)

        ' Drawing comes last, after the size, names and aliases it depends on are all set.
        GetPlotType()
        TChart1.Draw()

    End Sub

#End Region

#Region "Border Sizes Menu"

    ''' <summary>
    ''' The border-size items act as a radio group: the chosen one is checked and the others
    ''' cleared. BordSize1 is set before InitXY and GetGraphType run, so both calls see the new
    ''' value.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        InitXY()
        GetGraphType()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        InitXY()
        GetGraphType()
    End Sub


#End Region

    ''' <summary>
    ''' Switches off every pending interaction mode so the next mouse action starts clean. Some
    ''' flags are cleared twice, which has no further effect.
    ''' </summary>
    Public Sub UnDoStatus()
        baobKeepFlag = False
        baobKeepFlag2 = False
        baobKeepFlag3 = False
        asMazPt = False
        bibCreateFlag = False
        IntervalTogglerValue = False
        bibKeepFlag = False
        bibKeepFlag2 = False
        IntervalTogglerValue = False
        bibKeepFlag3 = False
        bibMoverFlag = False
        bibMoverFlag2 = False
        bibMoverFlag5 = False
        bibMoverFlag = False
        bibKeepFlag4 = False
        bibMoverFlag4 = False
        bibMoverFlag3 = False
        bibKeepFlag4 = False
        bibMoverFlag6 = False
        saveflag = False
        saveflag2 = False
        baobKeepFlag2 = False
        ' The shapes TChart1_MouseDown records for a press.
        Draw = False : Dbox = False : DRect = False : DEllipse = False : Dcircle = False
        ' Turns off mouse line drawing on DrawLine1 along with the shape modes.
        DrawLine1.EnableDraw = False
    End Sub
End Class
