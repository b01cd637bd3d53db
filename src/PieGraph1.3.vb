' Builds, styles and lays out a pie chart on a TeeChart control inside a form with toolbars and
' scroll bars. InitVariables runs first: it creates the inactive rectangle and annotation tools
' and copies shared settings into form fields. GetPlotType then calls InitXY to style the chart
' and hide the axes, PlotPie to load the slices, and ResizePlots1 to size the chart. The
' SizeChanged handler uses the fields fitToWindow, chartWidth, chartHeight, hasAnnotations,
' labelCount and textCount to show or hide the scroll bars, centre the chart and move the label
' tools back onto their data points. Every procedure that uses On Error GoTo ends quietly when an
' error occurs.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class PieGraph1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Both arrays are used from index 1, and InitVariables allocates them; index 0 of labelTools
	''' holds only an inactive placeholder.
	''' </summary>
	Dim labelTools(), titleTools() As Steema.TeeChart.Tools.RectangleTool
	''' <summary>
	''' The array has slots 0 to 3, and InitVariables fills only 1 to 3.
	''' </summary>
	Dim calloutAnnotations(3), calloutAnnotation As Steema.TeeChart.Tools.Annotation
	''' <summary>
	''' labelX and labelY keep each label's position in data units, so a resize can turn them back
	''' into pixels. chartWidth and chartHeight give the chart size used when fitToWindow is False.
	''' </summary>
	Dim labelX(20), labelY(20), chartWidth, chartHeight, symbolSize, textFontSize As Single
	''' <summary>
	''' labelCount and textCount set the upper bounds of the repositioning loops in SizeChanged.
	''' labelsFlag is -1 when NoLabels is 0 and 0 otherwise.
	''' </summary>
	Dim labelCount, textCount, titleLeft, titleTop, arrayCount, drawMode, drawStep, labelsFlag As Integer
	''' <summary>
	''' hasAnnotations controls whether a resize moves the title, label and text tools. fitToWindow
	''' chooses between filling the window and using the fixed chartWidth and chartHeight.
	''' </summary>
	Dim hasAnnotations, fitToWindow, calloutShown, calloutMoving, displayLabels, fieldLines, autoScale As Boolean
	Dim drawFlag, isDrawing, textBold, textItalic As Boolean
	Dim axisLineColor, fontColor, titleColor, axesTitleColor As Color
	Dim minSymbolFont, axesTitleFont, axesFont, symbolFont, smallFont As Font
	Dim plotTitleText, titleFontName, textFontName As String, textLines(4) As String

	''' <summary>
	''' The scroll-bar layout below is based on the chart's current size, before this handler
	''' resizes it.
	''' </summary>
	Private Sub PieGraph1_SizeChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Me.SizeChanged
		Dim pixX, pixY As Integer
		Dim chartPos, maxChartPos As System.Drawing.Point
		On Error GoTo SizeChanged_Error

		' The space available is the client height minus both toolbars. For example, a client
		' height of 600 with strips of 25 and 24 leaves 551, so a 560-pixel chart turns the bars
		' on. Or evaluates both sides.
		If TChart1.Width > Me.Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
			HScrollBar1.Height = 20
			VScrollBar1.Width = 20
			HScrollBar1.Width = ClientSize.Width
			HScrollBar1.Left = 0
			HScrollBar1.Top = ClientSize.Height - 20
			HScrollBar1.Enabled = True
			HScrollBar1.Visible = True
			' The vertical bar starts under the toolbars and stops above the horizontal bar. The
			' extra 1 pixel matches the offset of 1 in its Top.
			VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
			VScrollBar1.Left = ClientSize.Width - 20
			VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
			VScrollBar1.Enabled = True
			VScrollBar1.Visible = True
		Else
			HScrollBar1.Height = 20
			VScrollBar1.Width = 20
			HScrollBar1.Width = Me.Width
			HScrollBar1.Left = 0
			' The hidden bars are still sized and placed, so their geometry is already set when
			' they reappear.
			HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
			HScrollBar1.Enabled = False
			HScrollBar1.Visible = False
			VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
			VScrollBar1.Left = Me.Width - 20
			VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
			VScrollBar1.Enabled = False
			VScrollBar1.Visible = False
		End If

		If TChart1.Width > Me.Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
			HScrollBar1.Height = 20
			VScrollBar1.Width = 20
			HScrollBar1.Width = ClientSize.Width
			HScrollBar1.Left = 0
			HScrollBar1.Top = ClientSize.Height - 20
			HScrollBar1.Enabled = True
			HScrollBar1.Visible = True
			VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
			VScrollBar1.Left = ClientSize.Width - 20
			VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
			VScrollBar1.Enabled = True
			VScrollBar1.Visible = True
		Else
			HScrollBar1.Height = 20
			VScrollBar1.Width = 20
			HScrollBar1.Width = Me.Width
			HScrollBar1.Left = 0
			HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
			HScrollBar1.Enabled = False
			HScrollBar1.Visible = False
			VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
			VScrollBar1.Left = Me.Width - 20
			VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
			VScrollBar1.Enabled = False
			VScrollBar1.Visible = False
		End If

		' In the Normal state the chart is undocked so that its size and location can be set by
		' hand.
		If WindowState = System.Windows.Forms.FormWindowState.Normal Then
			TChart1.Dock = System.Windows.Forms.DockStyle.None
			If fitToWindow Then
				TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
				TChart1.Width = Me.Width
			Else
				TChart1.Height = CInt(chartHeight)
				TChart1.Width = CInt(chartWidth)
			End If
			' This centres the chart horizontally. A form width of 800 and a chart width of 600
			' give X = 100. CInt rounds halves to even, so 100.5 becomes 100.
			chartPos.X = CInt(Me.Width / 2 - TChart1.Width / 2)
			chartPos.Y = ToolStrip1.Height + MenuStrip1.Height
			TChart1.Location = chartPos
			If hasAnnotations Then
				Dim xVal, yVal As Single
				Dim n As Integer
				For n = 1 To labelCount
					' The chart is redrawn on each pass so the axis scales match the new size
					' before data coordinates are turned into pixels.
					TChart1.Draw()
					labelTools(n).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
					labelTools(n).EndEdit()
					yVal = labelY(n)
					xVal = labelX(n)
					' ConvXtoPix2 and ConvYtoPix2 return their results through pixX and pixY,
					' which are then copied to the tool position.
					ConvXtoPix2(xVal, yVal, pixX)
					labelTools(n).Left = pixX
					ConvYtoPix2(xVal, yVal, pixY)
					' The label is centred vertically on its point. With pixY at 200 and a height
					' of 20, Top is 190.
					labelTools(n).Top = CInt(pixY - labelTools(n).Height / 2)
				Next n
				For n = 1 To textCount
					textTools(n).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
					TChart1.Draw()
					textTools(n).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
					xVal = textX(n)
					yVal = textY(n)
					ConvXtoPix2(xVal, yVal, pixX)
					textTools(n).Left = pixX
					ConvYtoPix2(xVal, yVal, pixY)
					' Text tools are placed by their top edge rather than centred, unlike the
					' labels.
					textTools(n).Top = pixY
				Next n
			End If
		End If

		' The Maximized branch repeats the Normal layout and also moves the title tool.
		If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
			TChart1.Dock = System.Windows.Forms.DockStyle.None
			If fitToWindow Then
				TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
				TChart1.Width = Me.Width
			Else
				TChart1.Height = CInt(chartHeight)
				TChart1.Width = CInt(chartWidth)
			End If
			maxChartPos.X = CInt(Me.Width / 2 - TChart1.Width / 2)
			maxChartPos.Y = ToolStrip1.Height + MenuStrip1.Height
			TChart1.Location = maxChartPos
			If hasAnnotations Then
				titleTools(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
				' xVal is the midpoint of the top axis range and yVal is the top of the left axis.
				' For example, a range of 0 to 10 gives xVal = 5.
				Dim xVal As Single = (Pie1.Chart.Axes.Top.MaxXValue - Pie1.Chart.Axes.Top.MinXValue) / 2 + Pie1.Chart.Axes.Top.MinXValue
				Dim yVal As Single = Pie1.Chart.Axes.Left.Maximum
				ConvXtoPix2(xVal, yVal, titleLeft)
				ConvYtoPix2(xVal, yVal, titleTop)
				' Subtracting half the width centres the title on that midpoint. Subtracting the
				' full height makes the title's bottom edge sit at the top of the plot.
				titleTools(1).Left = CInt(titleLeft - titleTools(1).Bounds.Width / 2)
				titleTools(1).Top = titleTop - titleTools(1).Bounds.Height
				Dim n As Integer
				For n = 1 To labelCount
					TChart1.Draw()
					labelTools(n).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
					labelTools(n).EndEdit()
					yVal = labelY(n)
					xVal = labelX(n)
					ConvXtoPix2(xVal, yVal, pixX)
					labelTools(n).Left = pixX
					ConvYtoPix2(xVal, yVal, pixY)
					' In this state the label height comes from Bounds.Height, not from Height as
					' in the Normal branch.
					labelTools(n).Top = CInt(pixY - labelTools(n).Bounds.Height / 2)
				Next n
				For n = 1 To textCount
					TChart1.Draw()
					textTools(n).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
					xVal = textX(n)
					yVal = textY(n)
					ConvXtoPix2(xVal, yVal, pixX)
					textTools(n).Left = pixX
					ConvYtoPix2(xVal, yVal, pixY)
					textTools(n).Top = pixY
				Next n
			End If
		End If

		' The title is redrawn in every window state once the annotations have been moved,
		' including Minimized.
		If hasAnnotations Then
			PlotTitle()
		End If

' An error anywhere above jumps here and the handler returns, so the layout may be left half
' updated.
SizeChanged_Error:
	End Sub

	Private Sub ChartEditorToolStripMenuItem_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
		' This opens TeeChart's built-in chart editor on the whole chart.
		TChart1.ShowEditor()
	End Sub

	''' <summary>
	''' This must run before InitXY, which deactivates textTools 1 to 20 and would fail if they had
	''' not been created.
	''' </summary>
	Public Sub InitVariables()
		On Error GoTo InitVariables_Error

		Dim i As Integer

		' Only the placeholder at index 0 is created here.
		ReDim labelTools(0)
		labelTools(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)

		labelTools(0).Active = False

		ReDim titleTools(1)
		titleTools(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)

		titleTools(1).Active = False

		' The array has 31 slots. Slots 1 to 30 receive inactive tools and slot 0 stays empty.
		ReDim textTools(30)
		For i = 1 To 30
			textTools(i) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
			textTools(i).Active = False
		Next

		For i = 1 To 3
			calloutAnnotations(i) = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
			calloutAnnotations(i).Active = False
		Next

		calloutAnnotation = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)

		calloutAnnotation.Active = False

		' calloutShown is cleared before InitAnnotCallout runs, and calloutMoving is cleared after
		' it.
		calloutShown = False
		InitAnnotCallout()
		calloutMoving = False

		' Slice marks are shown only when NoLabels is 0. They use a small, transparent Arial font
		' and the integer style 2, which is cast to the marks style.
		If NoLabels = 0 Then
			Pie1.Marks.AutoSize = True
			Pie1.Marks.Font.Name = "Arial"
			Pie1.Marks.Font.Size = 6
			Pie1.Marks.Visible = True

			Pie1.Marks.AutoSize = True

			Pie1.Marks.Style = 2

			Pie1.Marks.Style = 2

			Pie1.Marks.Transparent = True
		Else
			Pie1.Marks.Visible = False
		End If

		DrawLine2.Active = False

		DrawLine3.Active = False

		DrawLine4.Active = False

		DrawLine5.Active = False

		DrawLine6.Active = False

		TChart1.Zoom.Direction = CType(3, Steema.TeeChart.ZoomDirections)

		arrayCount = ArrayCount2
		displayLabels = CBool(DisplayLabels1)
		fieldLines = Fieldlines1
		' FromOle turns an OLE colour integer into a Color. The same conversion is used for every
		' colour setting below.
		axisLineColor = System.Drawing.ColorTranslator.FromOle(CInt(DefaultColor))
		Tickmarks1 = 0
		tickMarks = CBool(Tickmarks1)
		autoScale = AutoPlotScale
		' Both dimensions start at the client height minus the toolbars, so the default chart is
		' square.
		chartWidth = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
		chartHeight = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
		HScrollBar1.Value = 50
		VScrollBar1.Value = 50
		fitToWindow = False
		' ResizePlots1 and Options > Chart Size... keep the chart size under these names (pixels,
		' and Xplotsize, Yplotsize in cm).
		GetPapsize5()
		Plotwsize = chartWidth : Plothsize = chartHeight : Autosizemap = fitToWindow
		' Centimetres equal pixels divided by dots per inch, times 2.54. For example, 551 pixels
		' at 96 dpi gives about 14.58 cm.
		Xplotsize = Plotwsize / Plotdpix * 2.54 : Yplotsize = Plothsize / Plotdpiy * 2.54
		fontColor = System.Drawing.ColorTranslator.FromOle(CInt(FontColor1))
		PenColor = System.Drawing.Color.Black
		drawFlag = False
		symbolSize = SymbSize1
		symbolSolid = SymbolSolid
		linePlot = LinePlot
		plotTitleText = Title11
		minSymbolFont = New System.Drawing.Font("Minsymbol", 12, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
		pointCount = Num
		' Each setting that is True adds its flag with Or, so any combination of bold, italic,
		' underline and strikeout can be built.
		Dim style As System.Drawing.FontStyle = Drawing.FontStyle.Regular
		If AxesTFontBold1 Then style = style Or Drawing.FontStyle.Bold
		If AxesTFontItalic1 Then style = style Or Drawing.FontStyle.Italic
		If AxesTFontUnderline1 Then style = style Or Drawing.FontStyle.Underline
		If AxesTFontStrikeOut1 Then style = style Or Drawing.FontStyle.Strikeout
		' GraphicsUnit.Pixel makes the size a pixel count rather than points.
		axesTitleFont = New System.Drawing.Font(AxesTFont1, AxesTFontSize1, style, Drawing.GraphicsUnit.Pixel)
		axesTitleColor = System.Drawing.ColorTranslator.FromOle(CInt(AxesTFontColor1))
		Dim styledat As System.Drawing.FontStyle = Drawing.FontStyle.Regular
		If AxesFontBold1 Then styledat = styledat Or Drawing.FontStyle.Bold
		If AxesFontItalic1 Then styledat = styledat Or Drawing.FontStyle.Italic
		If AxesFontUnderline1 Then styledat = styledat Or Drawing.FontStyle.Underline
		If AxesFontStrikeOut1 Then styledat = styledat Or Drawing.FontStyle.Strikeout
		axesFont = New System.Drawing.Font(AxesFont1, AxesFontSize1, styledat, Drawing.GraphicsUnit.Pixel)
		axesColor = System.Drawing.ColorTranslator.FromOle(CInt(AxesFontColor1))
		titleFontName = TitleFont1
		titleFontSize = TitleFontSize1
		Dim stylet As System.Drawing.FontStyle = Drawing.FontStyle.Regular
		If TitleFontBold1 Then stylet = stylet Or Drawing.FontStyle.Bold
		If TitleFontItalic1 Then stylet = stylet Or Drawing.FontStyle.Italic
		If TitleFontUnderline1 Then stylet = stylet Or Drawing.FontStyle.Underline
		If TitleFontStrikeOut1 Then stylet = stylet Or Drawing.FontStyle.Strikeout
		' The stylet flags built above are applied to symbolFont below.
		titleColor = System.Drawing.ColorTranslator.FromOle(CInt(TitleFontColor1))
		' PlotTitle draws the title from these; Set Title... changes them.
		TitleStr = plotTitleText : TitleFont = titleFontName : TitleFontColor = titleColor
		TitleFontBold = TitleFontBold1 : TitleFontItalic = TitleFontItalic1
		TitleFontUnderline = TitleFontUnderline1
		symbolFont = New System.Drawing.Font("Symbol", 8, stylet, Drawing.GraphicsUnit.Pixel)
		Dim styletsymb As System.Drawing.FontStyle = Drawing.FontStyle.Regular
		NewSymbolFont = New System.Drawing.Font("Arial", 12, styletsymb, Drawing.GraphicsUnit.Pixel)
		NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)
		smallFont = New System.Drawing.Font("Small Fonts", 6, styletsymb, Drawing.GraphicsUnit.Pixel)
		textFontName = "Arial"
		textFontSize = 10
		textBold = False
		textItalic = False

		' textLines has slots 0 to 4, and only 1 to 4 are cleared.
		For i = 1 To 4
			textLines(i) = ""
		Next i

		UndoDrawToolStripMenuItem.Enabled = False
		GlobPatSize = 12
		GlobPatType = 108
		GlobPatFont = "WingDings"
		SelSymbol = "33"

		' View is True exactly when there are no data points.
		If (Num = 0) Then
			View = True
		Else
			View = False
		End If
		drawMode = 0
		isDrawing = False
		drawStep = 1
		If (NoLabels = 0) Then
			labelsFlag = -1
		Else
			labelsFlag = 0
		End If
		' A border size outside 1 to 5, such as 0 or 7, is reset to 3. After the reset, exactly
		' one of the five size menu items is checked.
		If BordSize1 < 1 Or BordSize1 > 5 Then
			BordSize1 = 3
		End If
		ToolStripMenuItem5.Checked = False
		ToolStripMenuItem6.Checked = False
		ToolStripMenuItem7.Checked = False
		ToolStripMenuItem8.Checked = False
		ToolStripMenuItem9.Checked = False
		If BordSize1 = 1 Then ToolStripMenuItem5.Checked = True
		If BordSize1 = 2 Then ToolStripMenuItem6.Checked = True
		If BordSize1 = 3 Then ToolStripMenuItem7.Checked = True
		If BordSize1 = 4 Then ToolStripMenuItem8.Checked = True
		If BordSize1 = 5 Then ToolStripMenuItem9.Checked = True

		Exit Sub
InitVariables_Error:
		' On an error the default cursor is restored and the rest of the setup is skipped.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' The order matters: InitXY styles the chart first, PlotPie then loads the slices, and
	''' ResizePlots1 sizes the chart after the data is in place.
	''' </summary>
	Public Sub GetPlotType()
		On Error GoTo GetPlotType_Error

		InitXY()

		PlotPie()
		ResizePlots1()

		Exit Sub
GetPlotType_Error:
	End Sub

	''' <summary>
	''' Resets the drawing tools, styles every axis and hides it, chooses the 2D or 3D look from the
	''' menu check, clears the header, and then draws the title and resizes.
	''' </summary>
	Public Sub InitXY()
		Dim lim As Boolean = True
		On Error GoTo InitXY_Error

		Dim i As Integer
		Dim CMND2 As Short
		TChart1.Draw()

		DrawLine1.EnableDraw = False
		' Only text tools 1 to 20 are turned off, so tools 21 to 30 keep their current state.
		For i = 1 To 20
			textTools(i).Active = False
		Next i

		DrawLine2.Lines.Clear()
		DrawLine5.Lines.Clear()

		Pie1.Chart.Panel.Color = System.Drawing.Color.White
		Pie1.Chart.Panel.Brush.Color = System.Drawing.Color.White
		CMND2 = symbolSize / 4

		Pie1.ValueFormat = String.Format("##0")
		Pie1.Chart.Axes.Bottom.AxisPen.Color = axisLineColor

		Pie1.Chart.Axes.Left.AxisPen.Color = axisLineColor
		Pie1.Chart.Axes.Right.AxisPen.Color = axisLineColor
		Pie1.Chart.Axes.Top.AxisPen.Color = axisLineColor

		Pie1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
		Pie1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
		Pie1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
		Pie1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
		Pie1.Chart.Axes.Left.Ticks.Length = 7
		Pie1.Chart.Axes.Right.Ticks.Length = 7
		Pie1.Chart.Axes.Bottom.Ticks.Length = 7
		Pie1.Chart.Axes.Top.Ticks.Length = 7
		Pie1.Chart.Axes.Left.Ticks.Width = 1
		Pie1.Chart.Axes.Right.Ticks.Width = 1
		Pie1.Chart.Axes.Bottom.Ticks.Width = 1
		Pie1.Chart.Axes.Top.Ticks.Width = 1

		Pie1.Chart.Axes.Bottom.Ticks.Color = axisLineColor
		Pie1.Chart.Axes.Left.Ticks.Color = axisLineColor
		Pie1.Chart.Axes.Right.Ticks.Color = axisLineColor
		Pie1.Chart.Axes.Top.Ticks.Color = axisLineColor

		Pie1.Chart.Axes.Bottom.MinorTicks.Color = axisLineColor
		Pie1.Chart.Axes.Left.MinorTicks.Color = axisLineColor
		Pie1.Chart.Axes.Right.MinorTicks.Color = axisLineColor
		Pie1.Chart.Axes.Top.MinorTicks.Color = axisLineColor

		Pie1.Chart.Axes.Right.Labels.Visible = False
		Pie1.Chart.Axes.Bottom.Labels.Visible = False
		Pie1.Chart.Axes.Left.Labels.Visible = False
		Pie1.Chart.Axes.Top.Labels.Visible = False

		Pie1.Chart.Axes.Left.Ticks.Visible = False
		Pie1.Chart.Axes.Right.Ticks.Visible = False
		Pie1.Chart.Axes.Bottom.Ticks.Visible = False
		Pie1.Chart.Axes.Top.Ticks.Visible = False

		' 3D mode turns on perspective, walls, the Rotate tool and a 10-unit explode of the
		' largest slice. 2D mode turns all of these off.
		If (DChartToolStripMenuItem.Checked = True) Then
			Pie1.Chart.Aspect.View3D = True
			Pie1.Chart.Walls.Visible = True
			Pie1.Chart.Aspect.Orthogonal = False
			Pie1.Chart.Aspect.Chart3DPercent = 15
			Rotate1.Active = True
			Pie1.ExplodeBiggest = 10
		Else
			Pie1.Chart.Aspect.View3D = False
			Pie1.Chart.Walls.Visible = False
			Rotate1.Active = False
			Pie1.ExplodeBiggest = 0
		End If

		' The axis pen width comes from BordSize1, which InitVariables keeps between 1 and 5.
		Pie1.Chart.Axes.Bottom.AxisPen.Width = CInt(BordSize1)
		Pie1.Chart.Axes.Right.AxisPen.Width = CInt(BordSize1)
		Pie1.Chart.Axes.Left.AxisPen.Width = CInt(BordSize1)
		Pie1.Chart.Axes.Top.AxisPen.Width = CInt(BordSize1)

		' When showGrid is False, every grid is hidden. When it is True, ShowGrid1 decides how the
		' grids look.
		If (showGrid = False) Then
			Pie1.Chart.Axes.Bottom.Grid.Visible = False
			Pie1.Chart.Axes.Left.Grid.Visible = False
			Pie1.Chart.Axes.Right.Grid.Visible = False
			Pie1.Chart.Axes.Top.Grid.Visible = False
		ElseIf (showGrid = lim) Then
			ShowGrid1()
		End If

		Pie1.Visible = True
		TChart1.Chart.Header.Visible = True
		TChart1.Chart.Header.Font.Name = "Arial"
		TChart1.Chart.Header.Font.Size = 8
		TChart1.Chart.Header.Font.Bold = TitleFontBold1
		TChart1.Chart.Header.Font.Italic = TitleFontItalic1
		TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
		TChart1.Chart.Header.Font.Color = titleColor
		' The header text stays empty, so the visible title is the one that PlotTitle draws.
		TChart1.Chart.Header.Text = ""

		Pie1.Chart.Axes.Right.Visible = False
		Pie1.Chart.Axes.Bottom.Visible = False
		Pie1.Chart.Axes.Left.Visible = False
		Pie1.Chart.Axes.Top.Visible = False

		PlotTitle()
		ResizePlots1()

		Exit Sub
InitXY_Error:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Xcoord is RightVal plus half the absolute value of TopVal. For example, 10 and -6 give 13.
	''' </summary>
	Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
		Xcoord = RightVal + (System.Math.Abs(TopVal / 2))
	End Sub

	Public Sub PlotPie()
		Dim CurRecord As Long

		' The series is cleared first, so each call rebuilds the pie from scratch instead of
		' adding to the old slices.
		Pie1.Clear()

		' With no ordering, the slices keep the order of Min1.
		Pie1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
		Pie1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None

		Pie1.ColorEach = True

		' This format shows each slice as a percentage with up to two decimals, such as 12.5 %.
		Pie1.PercentFormat = "##0.## %"

		' A pointCount of 0 adds no slices. Min1 must hold at least pointCount entries
		' starting at index 0.
		For CurRecord = 0 To pointCount - 1
			Pie1.Add(Min1(CurRecord))
		Next CurRecord

		' Circled keeps the pie round whatever shape the chart has.
		Pie1.Circled = True

	End Sub

	''' <summary>
	''' There is no Handles clause, so this runs only when attached with AddHandler. It restyles the
	''' chart and then resizes it.
	''' </summary>
	Private Sub ReplotOnResize(eventSender As System.Object, eventArgs As System.EventArgs)
		InitXY()
		ResizePlots1()
	End Sub

	''' <summary>
	''' The empty body leaves every pointer style as the series sets it.
	''' </summary>
	Public Sub Pie1_GetPointerStyle(series As Object, e As GetPointerStyleEventArgs)

	End Sub

End Class
