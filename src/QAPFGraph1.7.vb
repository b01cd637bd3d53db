' Hosts a mineral-diagram window (QAPF and Diamond plots among them). It copies sample values from
' Module1 and other shared arrays into zero-based form arrays, lists them in Grid1, and builds
' legend arrays for the chosen symbol mode. Menu handlers store font, colour, tick, grid, field
' and line-size choices in form or module fields, then redraw through InitXY followed by
' GetGraphType, or through GetPlotType. Dialogs report Cancel through the shared CancelSelect
' flag, which the handlers reset to 0 after reading it. Drawing tools set mode flags that EndEdit
' clears all at once.
Imports System.Drawing.Printing
Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Symbol number of each sample, zero-based once GetGraphCoords has run; it is always kept in
    ''' the range 1 to 14.
    ''' </summary>
    Dim Symb() As Single
    Dim SymbCount As Long
    ''' <summary>
    ''' OLE colour values, read by index in GetGraphCoords just after ConvertColors runs for that
    ''' index.
    ''' </summary>
    Dim DataColor() As Long
    ''' <summary>
    ''' Per-sample colours made from DataColor, shifted to zero-based indexes by GetGraphCoords.
    ''' </summary>
    Dim DColor() As Color
    Dim NumSamples As Long
    ''' <summary>
    ''' Lchars2, LX2, LY2 and DColor4 are one-based legend arrays with SymbCount entries, filled by
    ''' GetNumSymbols2.
    ''' </summary>
    Dim Lchars2() As String
    Dim Symb1() As Single
    Dim LX2() As Single
    Dim LY2() As Single
    Dim SampleLabel() As String
    Dim SampleName() As String
    Dim Box1 As Boolean
    Dim DrawingPoints As Boolean
    Dim BoxText As Boolean
    Dim DrawingCircle As Boolean
    Dim DrawingBox As Boolean
    Dim ReversePoints As Boolean
    Dim DrawingText As Boolean
    Dim DColor4() As Color
    Dim SymbSizes() As Double
    Dim GraphTitle As String
    ''' <summary>
    ''' Min1 to Min4 are the form's zero-based copies of the Module1 arrays of the same names.
    ''' </summary>
    Dim Min1() As Double
    Dim Min2() As Double
    Dim Min3() As Double
    Dim Min4() As Double
    Dim ValueText11 As String
    Dim ValueTextFontSize11 As Single
    Dim ValueTextFontBold11 As Boolean
    Dim ValueTextFontItalic11 As Boolean
    Dim ValueTextFontUnderline11 As Boolean
    Dim AxesLabelColor1 As Color
    Dim AxesTitleColor1 As Color
    Dim GraphTitleFont As String
    Dim GraphTitleBold As Boolean
    Dim GraphTitleFontSize As Single
    Dim GraphTitleItalic As Boolean
    Dim GraphTitleColor As Color
    Dim GraphTitleUnderline As Boolean
    Dim GraphTitleStrikeOut As Boolean
    ''' <summary>
    ''' Pixel position of the top centre of the diagram, filled by the coordinate conversions in the
    ''' title handler and then used to place the title.
    ''' </summary>
    Dim DiagBorderX As Integer
    Dim DiagBorderY As Integer
    Dim DiagBackColor1 As System.Drawing.Color
    Dim ValueTextFontColor11 As System.Drawing.Color
    Dim DisplayFields1 As Boolean
    Dim ShowTicks As Boolean
    Dim MHD As Boolean
    Dim XCoord1() As Single
    Dim DrawColor As Color
    Dim ShowGrid As Boolean
    Dim UndoDrawFlag As Boolean
    Dim DrawingLine As Boolean
    Dim EditEnded As Boolean
    Dim ReverseLabel As Boolean
    Dim DrawingArrow As Boolean
    Dim SymbolSize As Single
    Dim SymbolSolid11 As Boolean
    Dim BorderStyle11 As Short
    ''' <summary>
    ''' Only element 1 is used here, as the movable title box set by the title handler.
    ''' </summary>
    Dim TitleRectangle() As Steema.TeeChart.Tools.RectangleTool
    Dim ValueTextAnnotation As Steema.TeeChart.Tools.Annotation

    Public Sub GetGraphCoords()
        ' Any runtime error skips the rest of the copy and Convert1, and only resets the cursor.
        On Error GoTo ParseError
        'Symb() values are the symbol numbers
        'Min() values are concentrations for the Minerals
        Dim i As Long
        ' XVal is read one-based, so it must hold indexes up to NumSamples.
        ReDim Preserve XVal(NumSamples)
        For i = 1 To NumSamples
            ReDim Preserve XCoord1(i)
            ReDim Preserve Min1(i), Min2(i), Min3(i), Min4(i), DColor(i)
            ReDim Preserve Symb(i), SampleLabel(i), SampleName(i), Symb1(i), SymbSizes(i)
            Min1(i) = Module1.Min1(i)
            Min2(i) = Module1.Min2(i)
            Min3(i) = Module1.Min3(i)
            Min4(i) = Module1.Min4(i)
            SymbSizes(i) = SymbSize1
            XCoord1(i) = XVal(i)
            ConvertColors(i)
            ' A SampleCol of 0 blanks column 0 of DataB, so the labels come out empty.
            If SampleCol = 0 Then DataB(0, i) = ""
            SampleLabel(i) = DataB(SampleCol, i)
            ' Symbol numbers outside 1 to 14 are replaced by 5 in the shared Symbol array as well
            ' as in the local copies.
            If Symbol(i) < 1 Or Symbol(i) > 14 Then Symbol(i) = 5
            Symb1(i) = Symbol(i)
            SampleName(i) = DataB(NameCol, i)
            Symb(i) = Symbol(i)
            ' DataColor(i) has to be set by ConvertColors(i) above before this conversion reads
            ' it.
            DColor(i) = ColorTranslator.FromOle(DataColor(i))
            ' Each pass copies entry i down to i-1, so the arrays become zero-based. With
            ' NumSamples = 3, indexes 0 to 2 end up holding samples 1 to 3, and index 3 keeps a
            ' copy of sample 3.
            Min1(i - 1) = Min1(i)
            Min2(i - 1) = Min2(i)
            Min3(i - 1) = Min3(i)
            Min4(i - 1) = Min4(i)
            DColor(i - 1) = DColor(i)
            SampleLabel(i - 1) = SampleLabel(i)
            XCoord1(i - 1) = XCoord1(i)
            SampleName(i - 1) = DataB(NameCol, i)
            Symb(i - 1) = Symbol(i)
            Symb1(i - 1) = Symb1(i)
        Next i
        ' Convert1 runs only after every sample has been copied and shifted.
        Convert1()
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the colour picked in ColorDialog1 as DrawColor. Errors only reset the cursor.
    ''' </summary>
    Public Sub Color1()
        On Error GoTo DispError
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets CancelSelect to -1, which is used up and reset to 0 so the
        ' next dialog starts clear.
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            DrawColor = ColorDialog1.Color
        End If
        Exit Sub
DispError:
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub BoxDraw1()
        ' UnDoStatus is called before the box mode is switched on.
        UnDoStatus()
        Box1 = True
        DrawingBox = True
        DrawLine1.Active = True
        ' The box outline is drawn with the diagram colour, one pixel wide, while the user drags a
        ' rectangle with DrawLine1.
        DrawLine1.Pen.Color = DiagBackColor1
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub
    ''' <summary>
    ''' Ends every drawing mode together, so no box, circle, line, arrow, text or point mode
    ''' survives the end of an edit.
    ''' </summary>
    Private Sub EndEdit(ByVal sender As Object, ByVal e As System.EventArgs)
        If EditEnded = False Then EditEnded = True
        Cursor.Current = Cursors.Default
        DrawingArrow = False
        ReverseLabel = False
        DrawingBox = False
        DrawingCircle = False
        ReversePoints = False
        DrawingText = False
        DrawingLine = False
        DrawingPoints = False
        BoxText = False
        UndoDrawFlag = False
    End Sub
    Private Sub UndoDrawToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UndoDraw()
    End Sub
    Public Sub DisplayGrid()
        'Displays values on grid
        On Error GoTo ParseError
        Dim fmtStr0 As String
        Dim fmtStr1 As String
        Dim fmtStr2 As String
        Dim fmtStr3 As String
        Dim i As Long
        ' Row 0 is left for headings, so row i + 1 shows zero-based sample i. This depends on
        ' GetGraphCoords having shifted the arrays first.
        Grid1.Rows = NumSamples + 1
        Grid1.Cols = 6
        For i = 0 To NumSamples - 1
            ' Fills at most 2000 rows; any samples past index 1999 are not written into the grid.
            If i > 1999 Then Exit For
            Grid1.Cell(i + 1, 0).Text = CStr(i + 1)
            ' "##0" rounds to a whole number with no leading zeros, so 12.6 shows as "13" and 0.2
            ' shows as "0".
            fmtStr0 = Format(Min1(i), "##0")
            fmtStr1 = Format(Min2(i), "##0")
            fmtStr2 = Format(Min3(i), "##0")
            fmtStr3 = Format(Min4(i), "##0")
            ' On QAPF and Diamond plots a sample whose first mineral value is zero or less shows
            ' Min4 in column 2 in its place. For example, Min1 = 0 and Min4 = 35 put "35" in that
            ' column.
            If GraphType = "QAPF-Plutonic, IUGS" Or GraphType = "QAPF-Volcanic, IUGS" Or GraphType = "Diamond" Then
                If Min1(i) > 0 Then
                    Grid1.Cell(i + 1, 1).Text = SampleLabel(i)
                    Grid1.Cell(i + 1, 2).Text = fmtStr0
                    Grid1.Cell(i + 1, 3).Text = fmtStr1
                    Grid1.Cell(i + 1, 4).Text = fmtStr2
                Else
                    Grid1.Cell(i + 1, 1).Text = SampleLabel(i)
                    Grid1.Cell(i + 1, 2).Text = fmtStr3
                    Grid1.Cell(i + 1, 3).Text = fmtStr1
                    Grid1.Cell(i + 1, 4).Text = fmtStr2
                End If
            Else
                Grid1.Cell(i + 1, 1).Text = SampleLabel(i)
                Grid1.Cell(i + 1, 2).Text = fmtStr0
                Grid1.Cell(i + 1, 3).Text = fmtStr1
                Grid1.Cell(i + 1, 4).Text = fmtStr2
            End If
        Next i
        ' Focus moves to the first data cell only when at least one sample was listed.
        If NumSamples >= 1 Then Grid1.Cell(1, 1).SetFocus()
        ' View becomes False when there is data to show, and True when the grid is empty.
        If NumSamples >= 1 Then
            View = False
        Else
            View = True
        End If
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Takes the text font and colour from FontDialog1 and switches on text-drawing mode. Errors
    ''' leave the method without resetting the cursor.
    ''' </summary>
    Public Sub InsertText1()
        'insert text on graph
        On Error GoTo DispError
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            ' UnDoStatus runs only when the dialog was confirmed, before the new mode flags are
            ' set.
            UnDoStatus()
            'Insert text
            DrawingText = True
            BoxText = True
            ' ValueText11 receives the font name, not the text itself.
            ValueText11 = FontDialog1.Font.Name
            ValueTextFontSize11 = FontDialog1.Font.Size
            ValueTextFontBold11 = FontDialog1.Font.Bold
            ValueTextFontItalic11 = FontDialog1.Font.Italic
            ValueTextFontUnderline11 = FontDialog1.Font.Underline
            ValueTextFontColor11 = FontDialog1.Color
        End If
        Exit Sub
DispError:
    End Sub
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        'Fonts for Axes labels
        On Error GoTo ParseError
        ' The colour picker is hidden here, so the axis title colour comes from the diagram colour
        ' rather than from the dialog.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            ' The value annotation is hidden before the redraw.
            ValueTextAnnotation.Active = False
            AxesTitleColor1 = DiagBackColor1
            AxesTFont1 = FontDialog1.Font.Name
            AxesTFontSize1 = FontDialog1.Font.Size
            AxesTFontItalic1 = FontDialog1.Font.Italic
            AxesTFontBold1 = FontDialog1.Font.Bold
            AxesTFontUnderline1 = FontDialog1.Font.Underline
            AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
            ' The axis title colour is kept in OLE form for the shared settings.
            AxesTFontColor1 = ColorTranslator.ToOle(AxesTitleColor1)
            ' InitXY runs before GetGraphType so the redraw uses the new font settings.
            InitXY()
            GetGraphType()
        End If
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        'font for axes label
        On Error GoTo ParseError
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            ValueTextAnnotation.Active = False
            ' With the colour picker hidden, AxesLabelColor1 takes whatever colour FontDialog1
            ' last held. The stored AxesFontColor1 is the diagram colour.
            AxesLabelColor1 = FontDialog1.Color
            AxesFont1 = FontDialog1.Font.Name
            AxesFontSize1 = FontDialog1.Font.Size
            AxesFontBold1 = FontDialog1.Font.Bold
            AxesFontItalic1 = FontDialog1.Font.Italic
            AxesFontUnderline1 = FontDialog1.Font.Underline
            AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
            AxesFontColor1 = ColorTranslator.ToOle(DiagBackColor1)
            InitXY()
            GetGraphType()
        End If
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo ParseError
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            ' The colour is kept twice: as an OLE value in the shared DefaultColor and as a Color
            ' for this form. GetPlotType then redraws with it.
            DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
            DiagBackColor1 = ColorDialog1.Color
            GetPlotType()
        End If
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Color1()
    End Sub
    ''' <summary>
    ''' Applies the stored title font, colour and text to the chart header, centred.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo DispError
        TChart1.Header.Font.Name = GraphTitleFont
        ' CInt rounds half to even, so a size of 10.5 becomes 10 and 11.5 becomes 12.
        TChart1.Header.Font.Size = CInt(GraphTitleFontSize)
        TChart1.Header.Font.Bold = GraphTitleBold
        TChart1.Header.Font.Italic = GraphTitleItalic
        TChart1.Header.Font.Underline = GraphTitleUnderline
        TChart1.Header.Font.Strikeout = GraphTitleStrikeOut
        TChart1.Header.Font.Color = GraphTitleColor
        TChart1.Header.Text = GraphTitle
        TChart1.Header.TextAlign = StringAlignment.Center
        Exit Sub
DispError:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo DispError
        ' Title11 is loaded with the current title so the SetTitle dialog starts from it and hands
        ' the edited text back.
        Title11 = GraphTitle
        SetTitle.ShowDialog()
        ' The SetTitle dialog reports Cancel by setting CancelSelect to -1, which skips all title
        ' changes.
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            FontDialog1.ShowColor = True
            ' Cancel in the font dialog keeps the title font and colour; the new title is still
            ' applied.
            If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                ' The font is stored twice: in the shared Title settings, with the colour as an
                ' OLE value, and in this form's GraphTitle fields used below.
                TitleFont1 = FontDialog1.Font.Name
                TitleFontSize1 = FontDialog1.Font.Size
                TitleFontBold1 = FontDialog1.Font.Bold
                TitleFontItalic1 = FontDialog1.Font.Italic
                TitleFontUnderline1 = FontDialog1.Font.Underline
                TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
                TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
                GraphTitleFont = FontDialog1.Font.Name
                GraphTitleFontSize = FontDialog1.Font.Size
                GraphTitleBold = FontDialog1.Font.Bold
                GraphTitleItalic = FontDialog1.Font.Italic
                GraphTitleUnderline = FontDialog1.Font.Underline
                GraphTitleStrikeOut = FontDialog1.Font.Strikeout
                GraphTitleColor = FontDialog1.Color
            End If
            GraphTitle = Title11
            ' The title box is auto-sized, transparent and locked against resize, edit and drag,
            ' and it is placed in pixel units.
            TitleRectangle(1).Shape.AutoSize = True
            TitleRectangle(1).AllowResize = False
            TitleRectangle(1).AllowEdit = False
            TitleRectangle(1).AllowDrag = False
            TitleRectangle(1).AutoSize = True
            TitleRectangle(1).Shape.Transparent = True
            TitleRectangle(1).Shape.Font.Color = GraphTitleColor
            TitleRectangle(1).Shape.Font.Name = GraphTitleFont
            TitleRectangle(1).Shape.Font.Size = CInt(GraphTitleFontSize)
            TitleRectangle(1).Shape.Font.Bold = GraphTitleBold
            TitleRectangle(1).Shape.Font.Italic = GraphTitleItalic
            TitleRectangle(1).Shape.Font.Underline = GraphTitleUnderline
            TitleRectangle(1).Shape.Font.Strikeout = GraphTitleStrikeOut
            TitleRectangle(1).Shape.CustomPosition = True
            TitleRectangle(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            ' The text and font must be set before Bounds is read below, because the box size
            ' comes from its auto-sized text.
            TitleRectangle(1).Text = Title11
            TitleRectangle(1).Active = True
            ' The anchor is the middle of the bottom axis range at the top of the left axis. For
            ' an axis from 0 to 100 this gives X = 50.
            Dim XpixVal As Single = (Me.Points1.Chart.Axes.Bottom.Maximum - Me.Points1.Chart.Axes.Bottom.Minimum) / 2 + Me.Points1.Chart.Axes.Bottom.Minimum
            Dim YpixVal As Single = Me.Points1.Chart.Axes.Left.Maximum
            ConvXtoPix2(XpixVal, YpixVal, DiagBorderX)
            ConvYtoPix2(XpixVal, YpixVal, DiagBorderY)
            ' Centres the box on the anchor and puts it just above the top edge. For example, a
            ' pixel X of 400 and a width of 120 give Left = 340.
            TitleRectangle(1).Left = (DiagBorderX - (TitleRectangle(1).Bounds.Width / 2))
            TitleRectangle(1).Top = DiagBorderY - TitleRectangle(1).Bounds.Height
            TitleRectangle(1).Shape.Visible = True
        End If
        Exit Sub
DispError:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows the Borders1 dialog, copies the chosen Borderstyle1 into this form, and redraws.
    ''' </summary>
    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'border small, medium, or large
        Borders1.ShowDialog()
        BorderStyle11 = Borderstyle1
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Turns the tick marks on or off by flipping the menu check and ShowTicks together, then
    ''' redraws.
    ''' </summary>
    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        'show tick marks
        ValueTextAnnotation.Active = False
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            ShowTicks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ShowTicks = True
        End If
        InitXY()
        GetGraphType()
    End Sub
    Private Sub BorderSizeToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub
    ''' <summary>
    ''' Turns the field labels on or off. DisplayLabels1 follows the VB convention of -1 for on and
    ''' 0 for off.
    ''' </summary>
    Private Sub FieldLabelsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldLabelsToolStripMenuItem.Click
        'display field labels
        If FieldLabelsToolStripMenuItem.Checked = True Then
            FieldLabelsToolStripMenuItem.Checked = False
            DisplayFields1 = False
            DisplayLabels1 = 0
        Else
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayFields1 = True
            DisplayLabels1 = -1
        End If
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Fields and field labels switch together. Turning them off also clears the lines held by
    ''' DrawLine2 and sets MHD and Fieldlines1 to off.
    ''' </summary>
    Private Sub FieldsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldsToolStripMenuItem.Click
        'display fields 
        If FieldsToolStripMenuItem.Checked = True Then
            FieldsToolStripMenuItem.Checked = False
            FieldLabelsToolStripMenuItem.Checked = False
            DisplayFields1 = False
            DisplayLabels1 = 0
            MHD = False
            Fieldlines1 = 0
            DrawLine2.Lines.Clear()
        Else
            FieldsToolStripMenuItem.Checked = True
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayFields1 = True
            DisplayLabels1 = -1
            MHD = True
            Fieldlines1 = -1
        End If
        ' Both branches redraw through InitXY and then GetGraphType, so the change shows at once.
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Turns grid lines on or off through ShowGrid, then redraws.
    ''' </summary>
    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        'show grid lines
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            ShowGrid = False
        Else
            ShowGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Items 5 to 9 act as one group where only one can be checked. This item sets BordSize1 to 4,
    ''' and GetPlotType redraws.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        'draw in thin line
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub
    ''' <summary>
    ''' Checks only item 9 of the group, sets BordSize1 to 5 and redraws.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        'draw in thick line
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub
    ''' <summary>
    ''' The dialog opens with the document's current page settings, and they are written back only
    ''' when the user clicks OK.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        'select page to print 
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks only item 6 of the group, sets BordSize1 to 2 and redraws.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        'smallest 
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Copies the solid-symbol choice and symbol size from the SymbolDesc dialog into this form
    ''' before redrawing.
    ''' </summary>
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        'change symbol size
        SymbolDesc.ShowDialog()
        SymbolSolid11 = SymbolSolid
        SymbolSize = SymbSize1
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Sample, Rockname and Standard act as one group where only one can be checked. This item is
    ''' checked before GetNumSymbols2 runs, because that method reads the checks to decide which
    ''' labels to use.
    ''' </summary>
    Private Sub SampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        'sample name and rock name
        SampleToolStripMenuItem.Checked = True
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = False
        GetNumSymbols2()
        DisplaySymbols()
    End Sub
    ''' <summary>
    ''' Standard mode takes its symbol settings from the SymbolDesc dialog and redraws, without
    ''' rebuilding the legend arrays.
    ''' </summary>
    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        'use symbols stored in data file
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = True
        SymbolDesc.ShowDialog()
        SymbolSolid11 = SymbolSolid
        SymbolSize = SymbSize1
        InitXY()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Checks Rockname so that GetNumSymbols2 uses sample names as legend text.
    ''' </summary>
    Private Sub RocknameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RocknameToolStripMenuItem.Click
        'display rock name in general classication
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = True
        StandardToolStripMenuItem.Checked = False
        GetNumSymbols2()
        DisplaySymbols()
    End Sub
    ''' <summary>
    ''' Rebuilds the one-based legend arrays from the zero-based sample arrays. With 3 samples,
    ''' SymbCount becomes 3 and entries 1 to 3 come from samples 0 to 2. If neither Sample nor
    ''' Rockname is checked, SymbCount stays 0 and the arrays are left as they were.
    ''' </summary>
    Public Sub GetNumSymbols2()
        'get number of symbols for multiple symbol diagrams
        On Error GoTo ParseError
        SymbCount = CLng(0)
        Dim num(NumSamples) As Single
        Dim i As Short
        If SampleToolStripMenuItem.Checked = True Then
            SymbCount = 0
            For i = 0 To NumSamples - 1
                SymbCount += 1
                ReDim Preserve LX2(SymbCount), LY2(SymbCount), Lchars2(SymbCount), DColor4(SymbCount)
                ' LX2 and LY2 both receive the sample's symbol number.
                LY2(SymbCount) = Symb(i)
                LX2(SymbCount) = Symb(i)
                ' In Sample mode the legend text is the sample label from the SampleCol column.
                Lchars2(SymbCount) = SampleLabel(i)
                DColor4(SymbCount) = DColor(i)
            Next i
        ElseIf RocknameToolStripMenuItem.Checked = True Then
            SymbCount = 0
            For i = 0 To NumSamples - 1
                SymbCount += 1
                ReDim Preserve LX2(SymbCount), LY2(SymbCount), Lchars2(SymbCount), DColor4(SymbCount)
                LY2(SymbCount) = Symb(i)
                LX2(SymbCount) = Symb(i)
                ' In Rockname mode the legend text is the sample name from the NameCol column.
                Lchars2(SymbCount) = SampleName(i)
                DColor4(SymbCount) = DColor(i)
            Next i
        End If
        Exit Sub
ParseError:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub FontDialog1_Apply(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
