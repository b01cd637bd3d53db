' A form that plots XY scatter points in a TeeChart chart and adds layers to it: a template read
' from a comma-separated file, a polynomial curve fit, a classification legend window and
' positioned text annotations. The point data lives in parallel arrays (x6, y6, ID6, Angle6,
' LineTitle6, Label6, Color6) that share one index, and Sort2 reorders them together before
' CurveFit1 fits them. Modal dialogs for curve fitting and resizing report back through the shared
' Cancel1 flag, which the caller reads and then resets to 0. The legend and the fit line Line2 are
' toggled against each other: showing the legend deactivates Line2, and CurveFit2 hides the
' legend.
Imports System.IO

Partial Public Class XYGraph1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' TDragPointOK is True after a click lands on a pointer and False after a plain series click.
	''' Template1 becomes True once a template has been plotted, and it blocks loading a second one.
	''' </summary>
	Private TDragPointOK, Template1 As Boolean
	Private TemplateX6(), TemplateY6() As Single
	Private TemplateTitle6() As String
	Private TemplateColor6() As Object
	Private TemplateMaxIndex6 As Long
	Private ErrMsg1 As String
	Private MaxIndex6, MaxIndex8, MaxIndex5, Index8 As Integer
	Private CurveFit1Button, SelectedFlag1, ok10, N_Title As Boolean
	''' <summary>
	''' Parallel point arrays indexed from 0 to MaxIndex6 - 1; any code that reorders one of them
	''' must reorder all of them in step, as Sort2 does.
	''' </summary>
	Private x6(), y6(), ID6(), Angle6() As Single
	Private LineTitle6(), Label6() As String
	Private Color6() As Color
	Private TmaxX, TmaxY As Double
	''' <summary>
	''' ANNOT9 holds title annotations anchored at X8/Y8 and gated by Flag8, and ANNOT6 holds
	''' data-point labels anchored at x7/y7. ResizePlots1 and CheckObject1 both use these arrays
	''' from index 1.
	''' </summary>
	Private ANNOT9(), Annotation9(), ANNOT6() As Steema.TeeChart.Tools.RectangleTool
	Private Flag8() As Boolean
	Private X8(), Y8() As Double
	Private x7(), y7() As Single

	Private Sub TChart1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.MouseEnter
	End Sub

	Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
		' Any error while converting the mouse position jumps to the empty handler at the end, so
		' the X and Y boxes simply keep their last values.
		On Error GoTo ErrHand

		'x and y values to be displayed/formatted
		Dim XVal1 As Single
		Dim YVal1 As Single

		' Format rounds the axis value to ValueFormat1, and the resulting string is then converted
		' back to Single, so the box shows the rounded number as rendered by Single.
		XVal1 = Format(Points1.XScreenToValue(e.X), ValueFormat1)
		YVal1 = Format(Points1.YScreenToValue(e.Y), ValueFormat1)

		XToolStripTextBox1.Text = XVal1
		YToolStripTextBox1.Text = YVal1

ErrHand:

	End Sub

	Private Sub TChart1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp

	End Sub

	Private Sub Points1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Points1.Click
		TDragPointOK = False
	End Sub

	''' <summary>
	''' p is the index of the clicked point within Points1, and x and y are its pixel coordinates.
	''' All three are handed to DisplayPoint.
	''' </summary>
	Private Sub Points1_ClickPointer(ByVal s As Steema.TeeChart.Styles.CustomPoint, ByVal p As Integer, ByVal x As Integer, ByVal y As Integer) Handles Points1.ClickPointer
		TDragPointOK = True
		DisplayPoint(p, x, y)
	End Sub

	Private Sub DrawLine2_Select(ByVal t As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

	End Sub

	Private Sub Points1_DblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Points1.DblClick
	End Sub

	Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click


		Dim InPut1 As String                'input 
		Dim StrValue As Object              'array string variables
		Dim Index As Long                   'index for arrays

		On Error GoTo ErrHand

		' In Visual Basic, True compares equal to -1, so this test refuses a second template while
		' Template1 is True.
		If Template1 = -1 Then
			MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
			Exit Sub
		End If

		Dim OpenFileDialog1 As New OpenFileDialog

		OpenFileDialog1.Filter = _
			"Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"

		If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then
			Exit Sub
		End If

		Dim strInput1 As String = OpenFileDialog1.FileName

		' Filter1 is forced to 2, so templates are always split on commas. The tab case and the
		' empty case 3 are never reached from here.
		Filter1 = 2
		Select Case Filter1
			Case 1
				Delimiter1 = vbTab
				Skip1 = 0
			Case 2
				Delimiter1 = ","
				Skip1 = 0
			Case 3

		End Select

		Dim progStream As New FileStream(strInput1, FileMode.Open, FileAccess.Read)
		Dim readStream As New StreamReader(progStream)

		'Loop until end of file
		Index = 0
		' Rows are stored from index 1, so element 0 of each template array stays unused. Each row
		' grows the arrays by one and keeps the earlier rows.
		Do While Not readStream.EndOfStream
			'Read each line of file
			Index = Index + 1
			ReDim Preserve TemplateX6(Index)
			ReDim Preserve TemplateY6(Index)
			ReDim Preserve TemplateTitle6(Index)
			ReDim Preserve TemplateColor6(Index)
			InPut1 = readStream.ReadLine
			StrValue = Split(InPut1, Delimiter1)
			' Each row must hold at least four fields, in the order x, title, y, colour. A shorter
			' row, or a non-numeric x or y, raises an error that goes to ErrHand, and no template
			' is plotted.
			TemplateX6(Index) = StrValue(0)
			TemplateTitle6(Index) = StrValue(1)
			TemplateY6(Index) = StrValue(2)
			TemplateColor6(Index) = StrValue(3)
		Loop

		' TemplateMaxIndex6 is the row count. For an empty file it is 0, the segment loop below
		' does not run, and LineCount stays 0.
		TemplateMaxIndex6 = Index

		readStream.Close()
		progStream.Close()

		' Each title names one line of the template: PlotTemplate draws a segment between each two
		' successive points that share a title.
		LineCount = 0
		For Index = 2 To TemplateMaxIndex6
			If TemplateTitle6(Index) = TemplateTitle6(Index - 1) Then
				LineCount = LineCount + 1
				ReDim Preserve gx1(LineCount), gy1(LineCount), gx2(LineCount), gy2(LineCount)
				gx1(LineCount) = TemplateX6(Index - 1) : gy1(LineCount) = TemplateY6(Index - 1)
				gx2(LineCount) = TemplateX6(Index) : gy2(LineCount) = TemplateY6(Index)
			End If
		Next

		PlotTemplate()
		' Template1 is set only after PlotTemplate succeeds. After a failed load it stays False,
		' so the user can try again.
		Template1 = True
		Exit Sub

' Either stream may not have been created yet, depending on where the error happened, so each one
' is closed only if it exists.
ErrHand:
		ErrMsg1 = Err.Description
		If readStream IsNot Nothing Then readStream.Close()
		If progStream IsNot Nothing Then progStream.Close()
		MsgBox(ErrMsg1, MsgBoxStyle.Exclamation, "Open File Error")
	End Sub

	Private Sub ClassificationToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassificationToolStripMenuItem1.Click
		Dim strSymb1 As String
		Dim Temp1 As Integer

		On Error GoTo ErrHand

		SymbLeg1.Show()

		strSymb1 = ""
		Temp1 = 1

		' Every non-empty cell of DataGridView2 is appended, followed by two spaces. Temp1 starts
		' at 1 and is incremented before the test, so a newline comes before the 1st, 3rd, 5th
		' value and so on. For example, cells a, b, c, d give a newline, "a  b  ", a newline, "c
		' d  ", which is two values per line.
		For Each Item As DataGridViewRow In DataGridView2.Rows
			For Each Cell1 As DataGridViewCell In Item.Cells
				If Cell1.Value IsNot Nothing Then
					Temp1 = Temp1 + 1
					If Temp1 Mod 2 = 0 Then
						strSymb1 = strSymb1 + vbNewLine
					End If
					strSymb1 = strSymb1 + Cell1.Value.ToString() + "  "

				End If
			Next
		Next

		Dim TmpNum1 As Object = 0
		Dim TmpLtr1 As Object = 0
		' The box is emptied and hidden while the text is built up. Each SelectedText assignment
		' inserts at the caret using the selection colour, font, alignment and indent set just
		' before it.
		SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
		SymbLeg1.RichTextBoxPrintCtrl1.Visible = False

		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

		SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50

		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Classification Legend"

		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

		SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = strSymb1

		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbNewLine

		' The caret is moved back near the top before the box is shown again.
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
		SymbLeg1.RichTextBoxPrintCtrl1.Visible = True

		Exit Sub

ErrHand:

	End Sub

	Private Sub ActivateButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub CurveFit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click

		CurveFit.ShowDialog()

		' A Cancel1 value of -1 skips the fit and is reset to 0 so the next dialog starts cleared.
		' Any other value runs CurveFit2 with the degree now held in MDEG.
		If Cancel1 = -1 Then
			Cancel1 = 0
		Else
			CurveFit2()
		End If

	End Sub

	''' <summary>
	''' Uses TeeChart's PolyFitting function of degree MDEG as the source of Line2, recalculates it
	''' and shows the line. The legend is hidden and its menu item unchecked so the menu matches the
	''' chart.
	''' </summary>
	Public Sub CurveFit2()
		Points1.Chart.Legend.Visible = False
		ChartLegendToolStripMenuItem.Checked = False
		PolyFitting1.PolyDegree = MDEG
		PolyFitting1.Chart = TChart1.Chart
		Line2.Function = PolyFitting1
		PolyFitting1.Period = 2.0
		PolyFitting1.Recalculate()
		Line2.Active = True

		Dim formula As Object
		Dim i As Integer

		' Builds a display string term by term. A non-negative coefficient gets an explicit plus
		' sign, x is appended from the first-degree term on, and a power from degree 2 on. For
		' example, coefficients 1, 2.5 and -0.3 give "y= +1.00 +2.50*x -0.30*x^2".
		formula = "y="
		For i = 0 To PolyFitting1.PolyDegree
			formula += " "
			If PolyFitting1.Coefficient(i) >= 0 Then
				formula += "+"
			End If
			formula += PolyFitting1.Coefficient(i).ToString("0.00##")
			If i > 0 Then
				formula += "*x"
			End If
			If i > 1 Then
				formula += "^" & i.ToString
			End If
		Next i

	End Sub

	''' <summary>
	''' Fits the point arrays with LSQFIT2 and draws the fitted curve as straight DrawLine6 segments
	''' between neighbouring points. Sort2 runs first so that neighbouring indices are neighbouring
	''' x values.
	''' </summary>
	Public Sub CurveFit1()
		Dim LineItems1() As Steema.TeeChart.Tools.DrawLineItem
		On Error GoTo ErrHand

		' Coef is used from index 1, where Coef(1) is the constant term, up to MDEG + 2. Index 0
		' is left unused.
		ReDim Coef(MDEG + 2)

		Dim i As Integer

		For i = 1 To MDEG + 2
			Coef(i) = 0
		Next i
		ReDim SX1(MaxIndex6)
		ReDim SY1(MaxIndex6)
		Npts = MaxIndex6
		CurveFit1Button = True

		Call Sort2()

		For i = 0 To MaxIndex6 - 1
			SX1(i) = x6(i)
			SY1(i) = y6(i)
		Next i

		Call LSQFIT2(MaxIndex6, SX1, SY1, MDEG, SDEV, Coef)

		' Overwrites SY1 with the polynomial evaluated at each x. For example, MDEG 2 with Coef(1)
		' = 1, Coef(2) = 2, Coef(3) = 0.5 at x = 2 gives 1 + 4 + 2 = 7. For an MDEG outside 1 to
		' 4, SY1 keeps the copied y values.
		For i = 0 To MaxIndex6 - 1
			If MDEG = 1 Then SY1(i) = Coef(1) + Coef(2) * x6(i)
			If MDEG = 2 Then SY1(i) = Coef(1) +
					Coef(2) * x6(i) +
					Coef(3) * x6(i) ^ 2
			If MDEG = 3 Then SY1(i) = Coef(1) +
					Coef(2) * x6(i) +
					Coef(3) * x6(i) ^ 2 +
					Coef(4) * x6(i) ^ 3
			If MDEG = 4 Then SY1(i) = Coef(1) +
					Coef(2) * x6(i) +
					Coef(3) * x6(i) ^ 2 +
					Coef(4) * x6(i) ^ 3 +
					Coef(5) * x6(i) ^ 4
		Next i

		'Plot curve fit
		Dim Index7 As Integer = 0
		Dim X6a As Single
		Dim Y6a As Single
		Dim X7a As Single
		Dim Y7a As Single
		DrawLine6.Pen.Color = CancelPointColor
		DrawLine6.Pen.Width = 1

		DrawLine6.Active = True
		DrawLine6.EnableSelect = False
		DrawLine6.Lines.Clear()
		' Segment i joins point i + 1 to point i. It is drawn only when the right-hand point lies
		' above TmaxX on x and above TmaxY on the fitted y.
		For i = 0 To MaxIndex6 - 2

			If x6(i + 1) > TmaxX And SY1(i + 1) > TmaxY Then

				Index7 = Index7 + 1

				' Items are numbered from 1, so LineItems1(0) is never assigned.
				ReDim Preserve LineItems1(Index7)
				X6a = x6(i + 1)
				Y6a = SY1(i + 1)
				X7a = x6(i)
				Y7a = SY1(i)

				' Each item is constructed with DrawLine6 as its owner, after the Lines.Clear
				' above, so a new fit replaces the segments of the previous one.
				LineItems1(Index7) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine6)
				LineItems1(Index7).StartPos = New Steema.TeeChart.Drawing.PointDouble(X6a, Y6a)
				LineItems1(Index7).EndPos = New Steema.TeeChart.Drawing.PointDouble(X7a, Y7a)

				DrawLine6.EnableDraw = False
			End If


		Next i

		Exit Sub

ErrHand:
		ErrMsg1 = Err.Description
		MsgBox(ErrMsg1, MsgBoxStyle.Exclamation, "Curve Fitting Error")
	End Sub

	''' <summary>
	''' A bubble sort on x6 that leaves the points in ascending x order. Every swap is applied to
	''' all seven parallel arrays, so each point keeps its own ID, title, colour, angle, y value and
	''' label.
	''' </summary>
	Private Sub Sort2()
		'Sort x6 and y6 max to min
		Dim IDTmp1 As Single
		Dim x6Tmp1 As Single
		Dim y6Tmp1 As Single
		Dim Angle6Tmp1 As Single
		Dim Color6Tmp1 As Color
		Dim LineTitle6Tmp1 As String
		Dim Label6Tmp1 As String

		Dim i As Integer
		Dim j As Integer
		Dim TSwitch As Boolean

		' Each pass walks j downward and carries the smallest remaining x down to index i - 1.
		For i = 1 To MaxIndex6 - 1
			For j = MaxIndex6 - 1 To i Step -1
				If x6(j - 1) > x6(j) Then
					x6Tmp1 = x6(j - 1)
					x6(j - 1) = x6(j)
					x6(j) = x6Tmp1

					IDTmp1 = ID6(j - 1)
					ID6(j - 1) = ID6(j)
					ID6(j) = IDTmp1
					LineTitle6Tmp1 = LineTitle6(j - 1)
					LineTitle6(j - 1) = LineTitle6(j)
					LineTitle6(j) = LineTitle6Tmp1
					Color6Tmp1 = Color6(j - 1)
					Color6(j - 1) = Color6(j)
					Color6(j) = Color6Tmp1
					Angle6Tmp1 = Angle6(j - 1)
					Angle6(j - 1) = Angle6(j)
					Angle6(j) = Angle6Tmp1

					y6Tmp1 = y6(j - 1)
					y6(j - 1) = y6(j)
					y6(j) = y6Tmp1
					Label6Tmp1 = Label6(j - 1)
					Label6(j - 1) = Label6(j)
					Label6(j) = Label6Tmp1

					TSwitch = True
				End If
			Next j
			' If a pass made no swap, i is set to MaxIndex6. Next then pushes i past MaxIndex6 -
			' 1, which ends the sort early. TSwitch = 0 tests for False.
			If TSwitch = 0 Then
				i = MaxIndex6
			Else
				TSwitch = 0
			End If
		Next i

	End Sub

	Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
		Me.Close()

	End Sub

	Private Sub DrawLine1_Select(ByVal t As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select

		SelectedFlag1 = True
	End Sub

	''' <summary>
	''' Hit-tests a pixel against the title annotations. It first clears the highlight on every
	''' annotation, then highlights the first one whose box contains the pixel. That box starts at
	''' the anchor's screen position and extends by the annotation's width and height. After a hit,
	''' ok10 is True and Index8 holds the annotation's index. After a miss, ok10 is False and Index8
	''' keeps its old value.
	''' </summary>
	Public Sub CheckObject1(ByVal XPix, ByVal YPix)
		'RE-INITIALIZE ANNOTATIONS
		On Error GoTo ErrHand

		Dim X4tmp1 As Single
		Dim Y4Tmp1 As Single
		Dim Index As Integer

		For Index = 1 To MaxIndex8
			ANNOT9(Index).Shape.Pen.Visible = True
			ANNOT9(Index).Shape.Pen.Color = System.Drawing.Color.Black
			ANNOT9(Index).Shape.Pen.Visible = False
			ANNOT9(Index).Shape.Transparent = True
			ok10 = False
		Next Index

		'FIND ANNOTATION LOCATION
		For Index = 1 To MaxIndex8
			X4tmp1 = ANNOT9(Index).Width
			Y4Tmp1 = ANNOT9(Index).Height
			' AndAlso skips the bounds test when Flag8 is False, but the four bounds comparisons
			' use And, so all of them are evaluated. For example, an anchor at pixel x 200 with a
			' width of 80 accepts any XPix from 200 to 280.
			If Flag8(Index) = True AndAlso
				(XPix >= Points1.CalcXPosValue(X8(Index)) And
				 XPix <= Points1.CalcXPosValue(X8(Index)) + X4tmp1) And
				 YPix >= Points1.CalcYPosValue(Y8(Index)) And
				 YPix <= Points1.CalcYPosValue(Y8(Index)) + Y4Tmp1 Then
				Index8 = Index
				ok10 = True
				Index8 = Index
				ANNOT9(Index).Shape.Pen.Visible = True
				ANNOT9(Index).Shape.Pen.Color = System.Drawing.Color.Black
				ANNOT9(Index).Shape.Pen.Visible = True
				ANNOT9(Index).Shape.Transparent = False

				' Leaving the loop here stops the ok10 = False branch on later indices from
				' undoing the hit.
				Exit For

			Else
				ok10 = False
			End If
		Next Index
		Exit Sub
ErrHand:


	End Sub

	Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
		Dim CheckIt As Boolean = True
		On Error GoTo ErrHand
		' An unchecked item shows a fixed-size legend for Points1 on the right and deactivates the
		' fit line Line2. A checked item hides the legend again. In both cases the check mark is
		' flipped.
		Select Case ChartLegendToolStripMenuItem.Checked
			Case Is = False
				Line2.Active = False
				ChartLegendToolStripMenuItem.Checked = True
				Points1.Chart.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right
				Points1.Chart.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Values
				TChart1.Legend.Color = System.Drawing.Color.White
				TChart1.Legend.Series = Points1
				Points1.Chart.Legend.Transparent = False
				Points1.Chart.Legend.Transparency = 0
				Points1.Chart.Legend.Height = 200
				Points1.Chart.Legend.Width = 130
				Points1.Chart.Legend.AutoSize = False
				Points1.Chart.Legend.ResizeChart = False
				Points1.Chart.Legend.Visible = True
				Points1.Chart.Legend.Title.Font.Name = "Arial"
				Points1.Chart.Legend.Title.Font.Size = 12
				Points1.Chart.Legend.Title.Text = "Legend"
				Points1.Chart.Legend.Title.Visible = True
				LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
				Points1.Chart.Legend.CustomPosition = False
				Points1.Chart.Legend.TopLeftPos = 1
			Case Is = CheckIt
				Points1.Chart.Legend.Visible = False
				ChartLegendToolStripMenuItem.Checked = False
		End Select
ErrHand:

	End Sub

	Private Sub ResizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
		'Resize plot (XY(Scatter), Labels, Curve fit) for new window size
		On Error GoTo ErrHand


		ResizePlot2.ShowDialog()

		' The same Cancel1 pattern as the curve fit menu: -1 means skip the resize and reset the
		' flag to 0.
		If Cancel1 = -1 Then
			Cancel1 = 0
		Else
			ResizePlots1()
		End If

		Exit Sub

ErrHand:


	End Sub

	''' <summary>
	''' Re-sizes and re-centres TChart1, then places every annotation back on its data anchor. The
	''' Normal and Maximized branches do identical work. A minimised window skips both branches, but
	''' PlotTitle still runs.
	''' </summary>
	Public Sub ResizePlots1()
		'Resize plot (XY(Scatter), Labels, Curve fit) for new window size
		On Error GoTo ErrHand

		Dim tmpx7 As Single
		Dim tmpy7 As Single
		Dim tmpy8 As Single
		Dim tmpx8 As Single

		Dim Index5 As Integer
		Dim Index1 As Integer
		Dim index6 As Integer

		If WindowState = FormWindowState.Normal Then

			TChart1.Dock = DockStyle.None

			' With Autosizemap set, the chart fills the form width and the client height below the
			' tool and menu strips. Otherwise it takes the fixed size held in Phgt and Pwid.
			If Autosizemap = True Then
				TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
				TChart1.Width = Me.Width
			Else
				TChart1.Height = CInt(Phgt)
				TChart1.Width = CInt(Pwid)
			End If

			'Positions TeeChart1
			Dim TmpPoint7 As New Point
			' Centres the chart horizontally. For example, form width 1000 and chart width 800
			' give X = 100; when Autosizemap is True the widths match and X is 0.
			TmpPoint7.X = CInt((Me.Width / 2) - (TChart1.Width / 2))
			' The chart's top edge is placed just below the menu and tool strips.
			TmpPoint7.Y = ToolStrip1.Height + MenuStrip1.Height
			TChart1.Location = TmpPoint7

			Dim IX8ANOT As Integer
			Dim IY8ANOT As Integer
			Dim ix7 As Integer
			Dim iy7 As Integer

			If N_Title = True Then
				'Resize Title Text
				Annotation9(1).PositionUnits = Steema.TeeChart.PositionUnits.Percent
				For Index5 = 1 To MaxIndex8
					' The chart is drawn before each conversion, so that the anchor is converted
					' against the chart at its new size.
					TChart1.Draw()
					ANNOT9(Index5).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					tmpy7 = Y8(Index5)
					tmpx7 = X8(Index5)
					ConvXtoPix2(tmpx7, tmpy7, ix7)
					IX8ANOT = ix7
					ANNOT9(Index5).Left = IX8ANOT
					ConvYtoPix2(tmpx7, tmpy7, iy7)
					IY8ANOT = iy7

					' A title annotation is centred vertically on its anchor. For example, an
					' anchor at pixel y 300 with a height of 20 gives a Top of 290.
					ANNOT9(Index5).Top = IY8ANOT - (ANNOT9(Index5).Height / 2)
				Next Index5

				'Resize Data Point Text
				For Index1 = 1 To MaxIndex5
					ANNOT6(Index1).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					TChart1.Draw()
					ANNOT6(Index1).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					tmpy8 = y7(Index1)
					tmpx8 = x7(Index1)
					ConvXtoPix2(tmpx8, tmpy8, ix7)
					IX8ANOT = ix7
					' A point label starts a quarter of its width left of the anchor and hangs
					' below it. For example, a width of 40 moves its left edge 10 pixels left of
					' the point.
					ANNOT6(Index1).Left = IX8ANOT - (ANNOT6(Index1).Bounds.Width / 4)
					ConvYtoPix2(tmpx8, tmpy8, iy7)
					IY8ANOT = iy7
					ANNOT6(Index1).Top = IY8ANOT
				Next Index1
			End If
		End If

		'Resize window after maximize
		If WindowState = FormWindowState.Maximized Then

			TChart1.Dock = DockStyle.None

			If Autosizemap = True Then
				TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
				TChart1.Width = Me.Width
			Else
				TChart1.Height = CInt(Phgt)
				TChart1.Width = CInt(Pwid)
			End If

			'Positions TeeChart1
			Dim TmpPoint7 As New Point
			TmpPoint7.X = CInt((Me.Width / 2) - (TChart1.Width / 2))
			TmpPoint7.Y = ToolStrip1.Height + MenuStrip1.Height
			TChart1.Location = TmpPoint7

			Dim IX8ANOT As Integer
			Dim IY8ANOT As Integer
			Dim ix7 As Integer
			Dim iy7 As Integer

			If N_Title = True Then
				'Resize Title Text
				Annotation9(1).PositionUnits = Steema.TeeChart.PositionUnits.Percent
				For Index5 = 1 To MaxIndex8
					TChart1.Draw()
					ANNOT9(Index5).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					tmpy7 = Y8(Index5)
					tmpx7 = X8(Index5)
					ConvXtoPix2(tmpx7, tmpy7, ix7)
					IX8ANOT = ix7
					ANNOT9(Index5).Left = IX8ANOT
					ConvYtoPix2(tmpx7, tmpy7, iy7)
					IY8ANOT = iy7

					ANNOT9(Index5).Top = IY8ANOT - (ANNOT9(Index5).Height / 2)
				Next Index5

				'Resize Data Point Text
				For index6 = 1 To MaxIndex5
					ANNOT6(index6).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					TChart1.Draw()

					ANNOT6(index6).PositionUnits = Steema.TeeChart.PositionUnits.Percent
					tmpy8 = y7(index6)
					tmpx8 = x7(index6)

					ConvXtoPix2(tmpx8, tmpy8, ix7)
					IX8ANOT = ix7
					ANNOT6(index6).Left = IX8ANOT - (ANNOT6(index6).Bounds.Width / 4)

					ConvYtoPix2(tmpx8, tmpy8, iy7)
					IY8ANOT = iy7
					ANNOT6(index6).Top = IY8ANOT
				Next index6
			End If
		End If

		' PlotTitle runs after every resize, whatever the window state.
		PlotTitle()

		Exit Sub

ErrHand:
	End Sub

	Private Sub ActionSelectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RectangleTool1.KeyDown

	End Sub

	Private Sub RectangleTool1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Annotation1.KeyDown

	End Sub

	Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
		'THIS ALLOWS THE USER TO DRAW ANNOTATIONS
		If ToolStripMenuItem13.Checked = True Then
			ToolStripMenuItem13.Checked = False
			AddClassLabels = False

		Else
			InitAnnotCallout()
			ToolStripMenuItem13.Checked = True
			AddClassLabels = True
		End If
	End Sub

	Private Sub TChart1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Resize
	End Sub

	Private Sub TChart1_SizeChanged(sender As Object, e As EventArgs) Handles TChart1.SizeChanged

	End Sub
End Class
