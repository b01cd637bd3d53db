' Draws a QAPF-style diamond chart on a TeeChart control: an upper triangle with base y=0 from x=0
' to x=100 and apex (50,100), mirrored below with apex (50,-100). InitVariables creates the
' annotation and rectangle tools, copies module-level settings into form fields and sets the menu
' check marks; it has to run before PlotTicks, because RectTool10(1..4) are created in
' InitVariables in this file. GetPlotType resets the chart with InitXY, plots the diagram for the
' current GraphType, adds tick marks and axis titles with PlotTicks, and ends with PlotTitle. The
' form-level fields h, YTW, LeftRect and TopRect carry the title sizes and final pixel positions.
Imports LogicNP.CryptoLicensing
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds two strokes at each tenth along all four sides of the diamond, all held by the
    ''' DrawLine3 tool, then styles, shows or hides the four axis titles and places them in pixels
    ''' around the diamond.
    ''' </summary>
    Public Sub PlotTicks()
        ' Any runtime error jumps to theerror, which only restores the cursor, so lines and titles
        ' already set stay as they are and the remaining steps are skipped.
        On Error GoTo theerror
        'This will plot tickmarks on the diagram

        Dim dDSize As Single
        ' Start and end points of one stroke, in chart value units.
        Dim XTick1, YTick1, XTick2, YTick2 As Single

        Dim TotalCount As Integer = 0
        Dim I As Integer

        ' Local arrays filled from index 1; index 0 is never assigned.
        Dim DrawLine3Bottom() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Bottom2() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Right() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Right2() As Steema.TeeChart.Tools.DrawLineItem

        Dim DrawLine3Top() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Top2() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Left() As Steema.TeeChart.Tools.DrawLineItem
        Dim DrawLine3Left2() As Steema.TeeChart.Tools.DrawLineItem


        DrawLine3.Pen.Color = TickColorQAPFGraph11
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        ' Clearing here stops repeated calls from stacking old ticks; the lower-half block further
        ' down does not clear, so both halves end up in the same Lines collection.
        DrawLine3.Lines.Clear()

        If ShowTicks Then
            ' Nine passes, I = 10, 20, ..., 90, one tick height per pass.
            For I = 10 To 90 Step 10
                ' dDSize = 100 - I, the width of the upper triangle at height I; for I=30 it is
                ' 70.
                dDSize = 100 - (I * 0.5) - (I * 0.5)

                TotalCount = TotalCount + 1
                ' Each pass grows the arrays by one slot, so after the loop they run to index 9.
                ReDim Preserve DrawLine3Bottom(TotalCount)
                ReDim Preserve DrawLine3Bottom2(TotalCount)
                ReDim Preserve DrawLine3Right(TotalCount)
                ReDim Preserve DrawLine3Right2(TotalCount)

                ' (I/2, I) lies on the edge from (0,0) to (50,100); the stroke runs 2.5 units
                ' left, horizontally. For I=30: from (15,30) to (12.5,30).
                XTick1 = I * 0.5 : YTick1 = I : XTick2 = I * 0.5 - 2.5 : YTick2 = I
                ' The item is built on DrawLine3, which draws it; the local array only keeps a
                ' reference to it.
                DrawLine3Bottom(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Bottom(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Bottom(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                ' Turns off drawing new lines with the mouse through this tool.
                DrawLine3.EnableDraw = False

                'Lettering ticks
                XTick1 = I * 0.5 : YTick1 = I : XTick2 = I * 0.5 - 1.5 : YTick2 = I + 3
                ' Second, slanted stroke from the same point, 1.5 left and 3 up: for I=30, from
                ' (15,30) to (13.5,33).
                DrawLine3Bottom2(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Bottom2(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Bottom2(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False

                ' dDSize + I/2 = 100 - I/2 is the x of the right edge at height I; for I=30 the
                ' stroke goes from (85,30) to (87.5,30).
                XTick1 = dDSize * 1 + (I * 0.5) : YTick1 = I : XTick2 = dDSize * 1 + (I * 0.5) + 2.5 : YTick2 = I
                DrawLine3Right(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Right(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Right(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False

                'Lettering ticks
                XTick1 = dDSize * 1 + (I * 0.5) : YTick1 = I : XTick2 = dDSize * 1 + (I * 0.5) + 1.5 : YTick2 = I + 3
                ' Slanted stroke on the right edge: for I=30, from (85,30) to (86.5,33).
                DrawLine3Right2(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Right2(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Right2(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False

            Next I
        End If

        'Write axes title
        If DisplayAxesLabels Then
            'Write the bottom axis text
            RectTool10(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            ' With pixel units, Left and Top can be set straight from axis pixel positions further
            ' down; AutoSize lets Bounds follow the text, and those Bounds are read after
            ' TChart1.Draw.
            RectTool10(1).TextAlign = StringAlignment.Center
            RectTool10(1).Shape.AutoSize = True
            RectTool10(1).AllowEdit = False
            RectTool10(1).AutoSize = True
            RectTool10(1).Shape.Transparent = True
            RectTool10(1).Shape.Font.Color = TickColorQAPFGraph11
            RectTool10(1).Shape.Font.Name = AxesTFont1
            RectTool10(1).Shape.Font.Size = AxesTFontSize1
            RectTool10(1).Shape.Font.Bold = AxesTFontBold1
            RectTool10(1).Shape.Font.Italic = AxesTFontItalic1
            RectTool10(1).Shape.Font.Underline = AxesTFontUnderline1
            RectTool10(1).Shape.Font.Strikeout = AxesTFontStrikeOut1
            RectTool10(1).Shape.CustomPosition = True
            ' AxesTitle(1) to (4) are copied from Module1.AxesTitle in InitVariables.
            RectTool10(1).Text = AxesTitle(1)
            RectTool10(1).Shape.Visible = True
            RectTool10(1).Active = True

            'Write the left axis text
            RectTool10(2).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            RectTool10(2).TextAlign = StringAlignment.Center
            RectTool10(2).AllowEdit = False
            RectTool10(2).AutoSize = True
            RectTool10(2).Shape.Transparent = True
            RectTool10(2).Shape.Font.Color = TickColorQAPFGraph11
            RectTool10(2).Shape.Font.Name = AxesTFont1
            RectTool10(2).Shape.Font.Size = AxesTFontSize1
            RectTool10(2).Shape.Font.Bold = AxesTFontBold1
            RectTool10(2).Shape.Font.Italic = AxesTFontItalic1
            RectTool10(2).Shape.Font.Underline = AxesTFontUnderline1
            RectTool10(2).Shape.Font.Strikeout = AxesTFontStrikeOut1
            RectTool10(2).Shape.CustomPosition = True
            RectTool10(2).Text = AxesTitle(2)
            RectTool10(2).Active = True

            'Write the right axis text
            RectTool10(3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            RectTool10(3).TextAlign = StringAlignment.Center
            RectTool10(3).AllowEdit = False
            RectTool10(3).AutoSize = True
            RectTool10(3).Shape.Transparent = True
            RectTool10(3).Shape.Font.Color = TickColorQAPFGraph11
            RectTool10(3).Shape.Font.Name = AxesTFont1
            RectTool10(3).Shape.Font.Size = AxesTFontSize1
            RectTool10(3).Shape.Font.Bold = AxesTFontBold1
            RectTool10(3).Shape.Font.Italic = AxesTFontItalic1
            RectTool10(3).Shape.Font.Underline = AxesTFontUnderline1
            RectTool10(3).Shape.Font.Strikeout = AxesTFontStrikeOut1
            RectTool10(3).Shape.CustomPosition = True
            RectTool10(3).Text = AxesTitle(3)
            RectTool10(3).Active = True

        Else
            ' Hidden titles are still positioned below, because the placement code runs whatever
            ' DisplayAxesLabels is.
            RectTool10(1).Active = False
            RectTool10(2).Active = False
            RectTool10(3).Active = False
        End If

        'Now do the same things for the Top and Left corners of the chart
        TotalCount = 0
        ' TotalCount restarts at 0 so the lower-half arrays again fill from index 1.
        DrawLine3.Pen.Color = TickColorQAPFGraph11
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        If ShowTicks Then
            For I = 10 To 90 Step 10
                dDSize = 100 - (I * 0.5) - (I * 0.5)
                TotalCount = TotalCount + 1
                ReDim Preserve DrawLine3Top(TotalCount)
                ReDim Preserve DrawLine3Top2(TotalCount)
                ReDim Preserve DrawLine3Left(TotalCount)
                ReDim Preserve DrawLine3Left2(TotalCount)


                ' 100 - I - 100 equals -I, which mirrors the upper half below y=0; for I=30 the
                ' right-edge stroke runs from (85,-30) to (87.5,-30).
                XTick1 = dDSize * 1 + (I * 0.5) : YTick1 = 100 - I - 100 : XTick2 = dDSize * 1 + (I * 0.5) + 2.5 : YTick2 = 100 - I - 100
                DrawLine3Top(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Top(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Top(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False

                ' The slanted stroke here goes 3 down rather than up: for I=30, from (85,-30) to
                ' (86.5,-33).
                XTick1 = dDSize * 1 + (I * 0.5) : YTick1 = 100 - I - 100 : XTick2 = dDSize * 1 + (I * 0.5) + 1.5 : YTick2 = 100 - I - 3 - 100
                DrawLine3Top2(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Top2(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Top2(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False


                ' Lower-left edge: for I=30, from (15,-30) to (12.5,-30), and its slanted partner
                ' below ends at (13.5,-33).
                XTick1 = I * 0.5 : YTick1 = 100 - I - 100 : XTick2 = I * 0.5 - 2.5 : YTick2 = 100 - I - 100
                DrawLine3Left(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Left(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Left(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False

                XTick1 = I * 0.5 : YTick1 = 100 - I - 100 : XTick2 = I * 0.5 - 1.5 : YTick2 = 100 - I - 3 - 100
                DrawLine3Left2(TotalCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
                DrawLine3Left2(TotalCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(XTick1, YTick1)
                DrawLine3Left2(TotalCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(XTick2, YTick2)
                DrawLine3.EnableDraw = False


            Next I
        End If

        ' Only the fourth title belongs to the lower half; titles 1 to 3 were set above.
        If DisplayAxesLabels Then

            RectTool10(4).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            RectTool10(4).TextAlign = StringAlignment.Center
            RectTool10(4).AllowEdit = False
            RectTool10(4).AutoSize = True
            RectTool10(4).Shape.Transparent = True
            RectTool10(4).Shape.Font.Color = TickColorQAPFGraph11
            RectTool10(4).Shape.Font.Name = AxesTFont1
            RectTool10(4).Shape.Font.Size = AxesTFontSize1
            RectTool10(4).Shape.Font.Bold = AxesTFontBold1
            RectTool10(4).Shape.Font.Italic = AxesTFontItalic1
            RectTool10(4).Shape.Font.Underline = AxesTFontUnderline1
            RectTool10(4).Shape.Font.Strikeout = AxesTFontStrikeOut1
            RectTool10(4).Shape.CustomPosition = True
            RectTool10(4).Text = AxesTitle(4)
            RectTool10(4).Active = True
        Else
            RectTool10(4).Active = False
        End If

        ' Painting first makes the autosized annotations take their current text size, so the
        ' Bounds read below fit the text being centred.
        TChart1.Draw()

        'Now position	 these text boxes correctly,
        'First the bottom title
        Dim dXPos As Integer

        ' CalcXPosValue(50) gives the pixel x of the apex column; subtracting half the width (h, a
        ' form-level field) centres the title on it.
        dXPos = Points1.Chart.Axes.Bottom.CalcXPosValue(50)
        h = RectTool10(1).Bounds.Width
        RectTool10(1).Left = dXPos - (h * 0.5)
        Dim XCoord, YCoord As Single
        Dim YPix As Integer
        ' y=102 lies 2 units above the upper apex; Top = YPix minus the box height puts the box's
        ' bottom edge on that line.
        XCoord = 50 : YCoord = 102
        ConvYtoPix2(XCoord, YCoord, YPix)
        RectTool10(1).Top = YPix - RectTool10(1).Bounds.Height

        'Now the left axis title
        dXPos = Points1.Chart.Axes.Bottom.CalcXPosValue(0)
        ' The left title ends at the pixel of x=0 (Left = pixel minus width) and is centred
        ' vertically on y=0.1 using YTW.
        h = RectTool10(2).Bounds.Width
        RectTool10(2).Left = dXPos - (h)
        XCoord = -2 : YCoord = 0.1!
        ConvYtoPix2(XCoord, YCoord, YPix)
        YTW = RectTool10(2).Bounds.Height
        RectTool10(2).Top = YPix - (YTW * 0.5)

        'Now the right axis title
        dXPos = Points1.Chart.Axes.Bottom.CalcXPosValue(100)
        ' The right title starts at the pixel of x=100 and is centred vertically on y=0.1 like the
        ' left one.
        RectTool10(3).Left = dXPos
        XCoord = 102 : YCoord = 0.1!
        ConvYtoPix2(XCoord, YCoord, YPix)
        YTW = RectTool10(3).Bounds.Height
        RectTool10(3).Top = YPix - (YTW * 0.5)

        'Now the top axis title
        dXPos = Points1.Chart.Axes.Bottom.CalcXPosValue(50)
        ' Title 4 is centred on x=50 with its top edge at y=-102, 2 units below the lower apex.
        h = RectTool10(4).Bounds.Width
        RectTool10(4).Left = dXPos - (h * 0.5)
        XCoord = 50.5! : YCoord = -102
        ConvYtoPix2(XCoord, YCoord, YPix)
        RectTool10(4).Top = YPix

        ' LeftRect and TopRect keep the final pixel positions, indices 1 to 4 matching RectTool10.
        LeftRect(1) = RectTool10(1).Left
        TopRect(1) = RectTool10(1).Top

        LeftRect(2) = RectTool10(2).Left
        TopRect(2) = RectTool10(2).Top

        LeftRect(3) = RectTool10(3).Left
        TopRect(3) = RectTool10(3).Top
        LeftRect(4) = RectTool10(4).Left
        TopRect(4) = RectTool10(4).Top
        ' Repaints so the titles appear at the positions just set.
        TChart1.Draw()


        Exit Sub
' Handler: only resets the cursor, with no message and no undo.
theerror:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        ' Opens the TeeChart editor on the whole chart.
        TChart1.ShowEditor()
    End Sub


    ''' <summary>
    ''' Creates the chart tool objects, loads display settings from module-level values and syncs
    ''' the menu check marks with them; PlotTicks and GetPlotType read the fields set here.
    ''' </summary>
    Sub InitVariables()

        On Error GoTo theerror

        ' One inactive rectangle tool each: RectTool10A at index 0, RectTool10B at index 1.
        ReDim RectTool10A(0)
        RectTool10A(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectTool10A(0).Active = False
        ReDim RectTool10B(1)
        RectTool10B(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectTool10B(1).Active = False

        'Re-dimension the array to hold the tools
        ReDim m_ClassLabel(30) 'We will have a maximum of 30 class labels
        Dim I As Integer
        ' Slots 1 to 30 are filled and slot 0 stays Nothing, so loops over these labels have to
        ' start at 1.
        For I = 1 To 30
            m_ClassLabel(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            m_ClassLabel(I).Active = False
        Next I
        ' InitXY hides the class labels (DrawRect) before the diagram draws them again.
        DrawRect = m_ClassLabel

        'Annotation Tools for the XY Diagram
        For I = 1 To 4
            ' PlotTicks configures and positions these four annotations, which is why this loop
            ' must have run before it.
            RectTool10(I) = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
            RectTool10(I).Active = False
        Next
        Modifying = False
        Call InitAnnotCallout()


        ' With NoLabels = 0, points get text marks in 6-point Arial with black arrows; any other
        ' value hides the marks. FirstPointToLabel below follows the same test.
        If NoLabels = 0 Then
            Points1.Marks.Shape.AutoSize = False
            Points1.Marks.Shape.Font.Name = "Arial"
            Points1.Marks.Shape.Font.Size = 6
            Points1.Marks.Shape.Visible = True
            Points1.Marks.Shape.AutoSize = False
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Points1.Marks.Shape.Transparent = True
            Points1.Marks.Arrow.Visible = True
            Points1.Marks.Arrow.Color = System.Drawing.Color.Black
        Else
            Points1.Marks.Shape.Visible = False
        End If
        ' All the line tools start off; PlotTicks turns DrawLine3 back on.
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both

        ArrayCount = ArrayCount4
        ' CBool turns any nonzero value into True and zero into False.
        DisplayFields1 = CBool(DisplayLabels1)
        DisplayAxesLabels = DisplayAxesLabels1
        DisplayKey = False

        MHD = CBool(FieldLines1)
        ' FromOle turns an OLE/Win32 integer colour into a Color.
        TickColorQAPFGraph11 = System.Drawing.ColorTranslator.FromOle(DefaultColor)
        ' CBool(-1) is True, so ShowTicks is True after this and the tick-marks menu item below
        ' ends up checked.
        Tickmarks1 = -1
        ShowTicks = CBool(Tickmarks1)
        PlotColor = System.Drawing.ColorTranslator.FromOle(FontColor1)
        AutoScalePlot = AutoPlotScale
        ' py336 and SavedFullHeight get the same value: client height minus the tool strip and
        ' menu strip heights.
        py336 = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        SavedFullHeight = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        ' Both scroll bars start at 50.
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        ZoomBoxDrawn = False
        DrawColor = System.Drawing.Color.Black
        DoingDraw = False
        SymbolSize = SymbSize1
        SymbolSolid11 = SymbolSolid
        ' Points start visible, as in the other graph windows (Options > Points Visible).
        PointerVis = True
        LotsOfLines = LinePlot
        SymbNum = 1
        DataFont = New System.Drawing.Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        ' Style flags are combined with Or; bold and italic set together give FontStyle.Bold Or
        ' FontStyle.Italic. Sizes are in pixels because of GraphicsUnit.Pixel.
        Dim ax12fs As FontStyle = FontStyle.Regular
        If AxesTFontBold1 = True Then ax12fs = ax12fs Or FontStyle.Bold
        If AxesTFontItalic1 = True Then ax12fs = ax12fs Or FontStyle.Italic
        If AxesTFontUnderline1 = True Then ax12fs = ax12fs Or FontStyle.Underline
        If AxesTFontStrikeOut1 = True Then ax12fs = ax12fs Or FontStyle.Strikeout
        AxisTickFont = New System.Drawing.Font(AxesTFont1, AxesTFontSize1, ax12fs, GraphicsUnit.Pixel)
        AxisTickColor = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)

        Dim axfs As FontStyle = FontStyle.Regular
        If AxesFontBold1 = True Then axfs = axfs Or FontStyle.Bold
        If AxesFontItalic1 = True Then axfs = axfs Or FontStyle.Italic
        If AxesFontUnderline1 = True Then axfs = axfs Or FontStyle.Underline
        If AxesFontStrikeOut1 = True Then axfs = axfs Or FontStyle.Strikeout
        AxisLabelFont = New System.Drawing.Font(AxesFont1, AxesFontSize1, axfs, GraphicsUnit.Pixel)
        AxisLabelColor = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)
        GraphTitleFont = TitleFont1
        GraphTitleFontSize = TitleFontSize1

        ' tf is built from the title flags but only applied to SmallSymbolFont; the graph title
        ' keeps just its font name, size and colour here.
        Dim tf As FontStyle = FontStyle.Regular
        If TitleFontBold1 = True Then tf = tf Or FontStyle.Bold
        If TitleFontItalic1 = True Then tf = tf Or FontStyle.Italic
        If TitleFontUnderline1 = True Then tf = tf Or FontStyle.Underline
        If TitleFontStrikeOut1 = True Then tf = tf Or FontStyle.Strikeout
        GraphTitleColor = System.Drawing.ColorTranslator.FromOle(TitleFontColor1)

        SmallSymbolFont = New System.Drawing.Font("Symbol", 8, tf, GraphicsUnit.Pixel)

        Dim kfs As FontStyle = FontStyle.Regular
        NewSymbolFont = New System.Drawing.Font("Arial", 12, kfs, GraphicsUnit.Pixel)
        ' FromOle(0) is black.
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)
        SizeFont = New System.Drawing.Font("Small Fonts", 6, kfs, GraphicsUnit.Pixel)
        TheAxesFont = "Arial"

        TitleSize = 10
        GraphTitleBold = False
        GraphTitleItalic = False

        AxesTitle(1) = Module1.AxesTitle(1)
        AxesTitle(2) = Module1.AxesTitle(2)
        AxesTitle(3) = Module1.AxesTitle(3)
        AxesTitle(4) = Module1.AxesTitle(4)

        UndoDrawToolStripMenuItem.Enabled = False

        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"
        'I need to know if this is the first time in.
        If Num = 0 Then
            View = True
        Else
            View = False
        End If

        CurrentPoint = 0
        PastScreenPlot = False
        ArrayStart = 1
        ' NumSamples follows Num, so with Num = 0 the range starting at ArrayStart 1 ends at 0.
        NumSamples = CLng(Num)

        If NoLabels = 0 Then
            ' -1 when marks are shown, 0 when they are hidden.
            FirstPointToLabel = -1
        Else
            FirstPointToLabel = 0
        End If


        ' Resetting DisplayFields1 overrides the CBool above, so the Else branch cannot run here
        ' and the field-labels item starts unchecked.
        DisplayFields1 = False
        If DisplayFields1 = False Then
            FieldLabelsToolStripMenuItem.Checked = False
        Else
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayFields1 = True
        End If

        ' ShowTicks is True here (see Tickmarks1 above), so this item ends up checked.
        If ShowTicks = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ShowTicks = True
        End If

        ' MHD comes from FieldLines1 above and sets the Fields menu check.
        If MHD = False Then
            FieldsToolStripMenuItem.Checked = False
        Else
            FieldsToolStripMenuItem.Checked = True
            MHD = True
        End If

        ' Forcing False here, and clearing DisplayAxesLabels1 below, means PlotTicks deactivates
        ' all four axis titles on the next draw.
        DisplayAxesLabels = False

        If DisplayAxesLabels = False Then
            ToolStripMenuItem17.Checked = False
            DisplayAxesLabels = False
            DisplayAxesLabels1 = False
        Else
            ToolStripMenuItem17.Checked = True
            DisplayAxesLabels = True
            DisplayAxesLabels1 = True
        End If

        ' Out-of-range border sizes fall back to 3: a value of 0 or 7 becomes 3, which checks
        ' ToolStripMenuItem7.
        If BordSize1 < 1 Or BordSize1 > 5 Then
            BordSize1 = 3
        End If

        ' All five border-size items are cleared first, so at most one is checked after the tests
        ' below.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False

        If BordSize1 = 1 Then
            ToolStripMenuItem5.Checked = True
        End If

        If BordSize1 = 2 Then
            ToolStripMenuItem6.Checked = True
        End If

        If BordSize1 = 3 Then
            ToolStripMenuItem7.Checked = True
        End If

        If BordSize1 = 4 Then
            ToolStripMenuItem8.Checked = True
        End If

        If BordSize1 = 5 Then
            ToolStripMenuItem9.Checked = True
        End If

        Exit Sub
' Handler: only resets the cursor; tools created before the error keep their state.
theerror:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets the chart with InitXY, draws the diagram and its ticks for the current GraphType, and
    ''' adds the title last.
    ''' </summary>
    Sub GetPlotType()

        ' InitXY runs before any plotting so each plot starts from a reset chart.
        Call InitXY()
        If GraphType = "QAPF-Plutonic" Then
            XToolStripLabel1.Text = "Top:"
            YToolStripLabel1.Text = "Left:"
            Call PlotQAPF()
            ' Ticks and axis titles come after PlotQAPF, and the two QAPF types then also call
            ' GetGraphType.
            Call PlotTicks()
            Call GetGraphType()
        ElseIf GraphType = "QAPF-Volcanic" Then
            XToolStripLabel1.Text = "Top:"
            YToolStripLabel1.Text = "Left:"
            Call PlotQAPF()
            Call PlotTicks()
            Call GetGraphType()
        ElseIf GraphType = "Diamond" Then
            XToolStripLabel1.Text = "Top:"
            YToolStripLabel1.Text = "Left:"
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            Call PlotQAPF()
            Call PlotTicks()
        Else
            XToolStripLabel1.Text = "Top:"
            YToolStripLabel1.Text = "Left:"
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            Call PlotQAPF()
            Call PlotTicks()
        End If

        ' Runs for every GraphType.
        Call PlotTitle()
    End Sub

    ''' <summary>
    ''' Returns through the ByRef Xcoord the value RightVal plus half of |TopVal|, the same
    ''' half-slope used for the tick x positions; RightVal 20 and TopVal 40 give 40.
    ''' </summary>
    Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Abs(TopVal / 2)
    End Sub
    
    ''' <summary>
    ''' Resets the chart and calls GetGraphType without calling PlotQAPF or PlotTicks.
    ''' </summary>
    Private Sub ToolStripButton14_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        Call InitXY()
        Call GetGraphType()
    End Sub
    Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)
    End Sub

End Class
