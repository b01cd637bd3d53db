' Menu and toolbar handlers for an XY chart form. Each settings handler reads a dialog or toggles
' a menu check, stores the choice in form or shared fields, and then redraws the chart, usually by
' calling InitXY and then GetGraphType. The title is drawn in one of two ways: PlotTitle uses the
' chart header, and PlotTitlec uses a locked rectangle annotation placed at the top centre of the
' plot area. The symbol legend is built in two steps: GetNumSymbols2 fills 1-based parallel
' arrays, then DisplaySymbols writes them into a rich text box. A cancelled dialog is signalled by
' CancelSelect = -1, which the handler that reads it resets to 0.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart
Imports System.Drawing
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart.Tools
Partial Public Class XYGraph1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Title style flags copied from the font dialog; PlotTitle applies them to
	''' TChart1.Header.Font.
	''' </summary>
	Private TitleFontBold, TitleFontItalic, TitleFontUnderline, TitleFontStrikeOut As Boolean
	''' <summary>
	''' PlotTitlec uses slot 1 only, so the array must already hold at least two entries when it
	''' runs; otherwise its error handler just resets the cursor.
	''' </summary>
	Private AnnotationTools() As RectangleTool
	''' <summary>
	''' OldColor is the Color set by the diagram colour handler and is also used for axis label
	''' colour; oldcolor1 keeps the font dialog's colour.
	''' </summary>
	Private OldColor, oldcolor1 As Color
	''' <summary>
	''' Mirrors of menu state: tickmark1 follows the Tick Marks check, Fieldlines follows the Fields
	''' check, and SymbolSolid1 is copied from SymbolSolid after the symbol dialog closes.
	''' </summary>
	Private tickmark1, Fieldlines, SymbolSolid1 As Boolean
	Private SymbSize As Single
	''' <summary>
	''' numsymb is the count of legend entries in the parallel arrays below, which are used from
	''' index 1 to numsymb; slot 0 is never filled.
	''' </summary>
	Private numsymb As Integer
	Private symbcode(), symbucode() As Integer
	Private Sname() As String
	Private tsymbcolor() As Color
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
	''' <summary>
	''' Applies one font choice to the bottom, right and left axis labels, then redraws.
	''' </summary>
	Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
		On Error GoTo EndHere
		
		' The colour picker is hidden here, so the dialog's Color is not the colour applied to the
		' labels below.
		FontDialog1.ShowColor = False
		
		If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
		
		' CancelSelect is reset to 0 before leaving so that a later dialog check does not see a
		' stale -1.
		If CancelSelect = - 1 Then
			CancelSelect = 0
			Exit Sub
		End If
		Annotation1.Active = False
		
		oldcolor1 = FontDialog1.Color
		AxesFont1 = FontDialog1.Font.Name
		AxesFontSize1 = FontDialog1.Font.Size
		AxesFontBold1 = FontDialog1.Font.Bold
		AxesFontItalic1 = FontDialog1.Font.Italic
		AxesFontUnderline1 = FontDialog1.Font.Underline
		AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
		' ToOle turns the Color into an OLE colour integer, the same form DefaultColor uses.
		AxesFontColor1 = System.Drawing.ColorTranslator.ToOle(OldColor)
		
		Points1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
		Points1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
		Points1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
		Points1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
		Points1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
		Points1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
		Points1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
		Points1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
		Points1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
		Points1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
		Points1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
		Points1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
		Points1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
		
		Points1.Chart.Axes.Bottom.Labels.Font.Color = OldColor
		Points1.Chart.Axes.Right.Labels.Font.Color = OldColor
		Points1.Chart.Axes.Left.Labels.Font.Color = OldColor
		' InitXY followed by GetGraphType is the redraw pair used after every settings change in
		' this form.
		InitXY()
		GetGraphType()
' Any error jumps here and the handler returns without the redraw.
EndHere: 
	End Sub
	Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
		On Error GoTo EndHere
		
		If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
		
		If (CancelSelect = - 1) Then
			CancelSelect = 0
			Exit Sub
		End If
		' The diagram colour is kept twice: as an OLE integer in DefaultColor and as a Color in
		' OldColor.
		DefaultColor = System.Drawing.ColorTranslator.ToOle(ColorDialog1.Color)
		OldColor = ColorDialog1.Color
		InitXY()
		GetGraphType()
EndHere: 
	End Sub
	Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
		
		Color1()
	End Sub
	Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
		On Error GoTo EndHere
		
		' Title11 is seeded with the current title so SetTitle can start from it. The result is
		' copied back to GraphTitle only after the font dialog.
		Title11 = GraphTitle
		
		SetTitle.ShowDialog()
		
		' A value of -1 after SetTitle closes abandons the title change, and neither the font nor
		' the text is touched.
		If (CancelSelect = - 1) Then
			CancelSelect = 0
			Exit Sub
		End If
		
		FontDialog1.ShowColor = True
		
		' Cancelling only the font dialog keeps the previous font fields, but the new text is
		' still taken at GraphTitle = Title11.
		If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
		
			' The fields ending in 1 feed PlotTitlec's annotation; the unsuffixed ones below feed
			' PlotTitle's chart header. Both sets get the same values.
			TitleFont1 = FontDialog1.Font.Name
			TitleFontSize1 = FontDialog1.Font.Size
			TitleFontBold1 = FontDialog1.Font.Bold
			TitleFontItalic1 = FontDialog1.Font.Italic
			TitleFontUnderline1 = FontDialog1.Font.Underline
			TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
			TitleFontColor1 = System.Drawing.ColorTranslator.ToOle(FontDialog1.Color)
			TitleFontName = FontDialog1.Font.Name
			TitleFontSize = FontDialog1.Font.Size
			TitleFontBold = FontDialog1.Font.Bold
			TitleFontItalic = FontDialog1.Font.Italic
			TitleFontUnderline = FontDialog1.Font.Underline
			TitleFontStrikeOut = FontDialog1.Font.Strikeout
			TitleFontColor = FontDialog1.Color
		End If
		GraphTitle = Title11
		
		PlotTitle()
EndHere: 
	End Sub
	''' <summary>
	''' Draws the title as a transparent annotation that cannot be resized, edited or dragged,
	''' centred just above the plot area in pixel units.
	''' </summary>
	Public Sub PlotTitlec()
		On Error GoTo EndHere
		Dim Xf1 As Single
		Dim Yf1 As Single
		Dim x1, y1 As Single
		
		AnnotationTools(1).Shape.AutoSize = True
		AnnotationTools(1).AllowResize = False
		AnnotationTools(1).AllowEdit = False
		AnnotationTools(1).AllowDrag = False
		AnnotationTools(1).AutoSize = True
		AnnotationTools(1).Shape.Transparent = True
		AnnotationTools(1).Shape.Font.Color = TitleFontColor
		AnnotationTools(1).Shape.Font.Name = TitleFont1
		AnnotationTools(1).Shape.Font.Size = TitleFontSize1
		AnnotationTools(1).Shape.Font.Bold = TitleFontBold1
		AnnotationTools(1).Shape.Font.Italic = TitleFontItalic1
		AnnotationTools(1).Shape.Font.Underline = TitleFontUnderline1
		AnnotationTools(1).Shape.Font.Strikeout = TitleFontStrikeOut1
		AnnotationTools(1).Shape.CustomPosition = True
		AnnotationTools(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
		' Text and font are set before the position is worked out, because with AutoSize the
		' annotation's Bounds depend on them.
		AnnotationTools(1).Text = GraphTitle
		AnnotationTools(1).Active = True
		AnnotationTools(1).TextAlign = System.Drawing.StringAlignment.Center
		' The midpoint of the bottom axis, e.g. minimum 40 and maximum 80 give (80 - 40) / 2 + 40
		' = 60; Yf1 is the top of the left axis.
		Xf1 = (Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2 + Points1.Chart.Axes.Bottom.Minimum
		Yf1 = Points1.Chart.Axes.Left.Maximum
		' These calls fill x1 and y1, which are then used as pixel positions because PositionUnits
		' is Pixels.
		ConvXtoPix2(Xf1, Yf1, x1)
		ConvYtoPix2(Xf1, Yf1, y1)
  
		' Subtracting half the width centres the text on x1, e.g. x1 = 300 and width 120 give Left
		' = 240; subtracting the full height puts the text's bottom edge on the top of the axis.
		AnnotationTools(1).Left = x1 - AnnotationTools(1).Bounds.Width / 2
		AnnotationTools(1).Top = y1 - AnnotationTools(1).Bounds.Height
		AnnotationTools(1).Shape.Visible = True
		' Exit Sub keeps the normal path out of the error handler below.
		Exit Sub
EndHere: 
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Applies the title font and text to the chart header. For some graph types it also pins the
	''' header at a fixed pixel top and centres it across the chart width.
	''' </summary>
	Public Sub PlotTitle()
		On Error GoTo EndHere
		
		TChart1.Header.Font.Name = TitleFontName
		TChart1.Header.Font.Size = TitleFontSize
		TChart1.Header.Font.Bold = TitleFontBold
		TChart1.Header.Font.Italic = TitleFontItalic
		TChart1.Header.Font.Underline = TitleFontUnderline
		TChart1.Header.Font.Strikeout = TitleFontStrikeOut
		TChart1.Header.Font.Color = TitleFontColor
		TChart1.Header.Text = GraphTitle
		TChart1.Header.TextAlign = System.Drawing.StringAlignment.Center
		' GraphType is matched by exact string, so a type spelled any other way falls through with
		' no case matched.
		Select Case (GraphType)
			Case "TAS-Le Bas, 1986"
				TChart1.Header.CustomPosition = True
				TChart1.Header.Top = 100
				' Centres the header horizontally, e.g. chart width 800 and header width 200 give
				' Left = 800 / 2 - 200 / 2 = 300.
				TChart1.Header.Left = TChart1.Width / 2 - TChart1.Header.Width / 2
			Case "TAS-Middlemost, 1994"
				TChart1.Header.CustomPosition = True
				TChart1.Header.Top = 100
				TChart1.Header.Left = TChart1.Width / 2 - TChart1.Header.Width / 2
			Case "TAS-Plutonic, Middlemost, 1994"
				TChart1.Header.CustomPosition = True
				TChart1.Header.Top = 50
				TChart1.Header.Left = TChart1.Width / 2 - TChart1.Header.Width / 2
			' These graph types, and those in the empty cases below, get no custom position from
			' this routine.
			Case "R1/R2, Batchelor and Bowden, 1985", "Y+Nb vs Rb, Pearce et al, 1984", "Y vs Nb, Pearce et al, 1984", "Ta+Yb vs Rb, Pearce et al, 1984"
			Case "Yb vs Ta, Pearce et al, 1984"
			Case "Ti/Zr, PearceCann, 1973"
				TChart1.Header.CustomPosition = True
				TChart1.Header.Top = 50
				TChart1.Header.Left = TChart1.Width / 2 - TChart1.Header.Width / 2
			Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977", "Zr/TiO2-SiO2, Winchester and Floyd 1977", "XY Plot"
			Case "LogLog", "LogLinear"
				
		End Select
		Exit Sub
EndHere: 
		Cursor.Current = Cursors.Default
		 
	End Sub
	Private Sub BordersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
		' After the Borders dialog closes, its Borderstyle1 value is copied and the chart is
		' redrawn; no cancel flag is checked here.
		Borders1.ShowDialog()
		ងᙂ = Borderstyle1
		InitXY()
		GetGraphType()
	End Sub
	Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
		
		' The menu check and tickmark1 are flipped together so the redraw sees the new state.
		Annotation1.Active = False
		
		If (TickMarksToolStripMenuItem.Checked = True) Then
			TickMarksToolStripMenuItem.Checked = False
			tickmark1 = False
		Else
			TickMarksToolStripMenuItem.Checked = True
			tickmark1 = True
		End If
		
		InitXY()
		GetGraphType()
	End Sub
	Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click
	End Sub
	Private Sub FieldLabelsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldLabelsToolStripMenuItem.Click
		If (FieldLabelsToolStripMenuItem.Checked = True) Then
			FieldLabelsToolStripMenuItem.Checked = False
			DisplayLabels = False
			' DisplayLabels1 is the integer form of the flag: CInt gives -1 for True and 0 for
			' False.
			DisplayLabels1 = CInt(DisplayLabels)
		Else
			FieldLabelsToolStripMenuItem.Checked = True
			DisplayLabels = True
			DisplayLabels1 = CInt(DisplayLabels)
		End If
		
		InitXY()
		GetGraphType()
	End Sub
	''' <summary>
	''' Fields switches field lines and field labels together, keeping both menu checks and their
	''' integer mirrors in step.
	''' </summary>
	Private Sub FieldsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldsToolStripMenuItem.Click
		If (FieldsToolStripMenuItem.Checked = True) Then
			FieldsToolStripMenuItem.Checked = False
			FieldLabelsToolStripMenuItem.Checked = False
			DisplayLabels = False
			DisplayLabels1 = CInt(DisplayLabels)
			Fieldlines = False
			Fieldlines1 = CInt(Fieldlines)
			' Turning fields off also empties DrawLine2's lines before the redraw.
			DrawLine2.Lines.Clear()
		Else
			FieldsToolStripMenuItem.Checked = True
			FieldLabelsToolStripMenuItem.Checked = True
			DisplayLabels = True
			DisplayLabels1 = CInt(DisplayLabels)
			Fieldlines = True
			Fieldlines1 = CInt(Fieldlines)
		End If
		
		InitXY()
		GetGraphType()
	End Sub
	''' <summary>
	''' The Show Grid check and awi are flipped together, then the chart is redrawn.
	''' </summary>
	Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
		If (ShowGridToolStripMenuItem.Checked = True) Then
			ShowGridToolStripMenuItem.Checked = False
			awi = False
		Else
			awi = True
			ShowGridToolStripMenuItem.Checked = True
		End If
		
		InitXY()
		GetGraphType()
	End Sub
	
	''' <summary>
	''' ToolStripMenuItem5 to 9 act as one radio group for border size; item 6 gives 2, item 8 gives
	''' 4 and item 9 gives 5. These redraw through GetPlotType rather than InitXY/GetGraphType.
	''' </summary>
	Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
		ToolStripMenuItem5.Checked = False
		ToolStripMenuItem6.Checked = False
		ToolStripMenuItem7.Checked = False
		ToolStripMenuItem8.Checked = True
		ToolStripMenuItem9.Checked = False
		BordSize1 = 4
		GetPlotType()
	End Sub
	Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
		ToolStripMenuItem5.Checked = False
		ToolStripMenuItem6.Checked = False
		ToolStripMenuItem7.Checked = False
		ToolStripMenuItem8.Checked = False
		ToolStripMenuItem9.Checked = True
		BordSize1 = 5
		GetPlotType()
	End Sub
	Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
		With PageSetupDialog1
			.Document = PrintDocument1
			' The dialog edits the document's default page settings, and they are written back
			' only when the user presses OK.
			.PageSettings = PrintDocument1.DefaultPageSettings
   
			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				PrintDocument1.DefaultPageSettings = .PageSettings
			End If
		End With
	End Sub
	Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
		ToolStripMenuItem5.Checked = False
		ToolStripMenuItem6.Checked = True
		ToolStripMenuItem7.Checked = False
		ToolStripMenuItem8.Checked = False
		ToolStripMenuItem9.Checked = False
		BordSize1 = 2
		GetPlotType()
	End Sub
	Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
		' SymbolSolid and SymbSize1 are read after the symbol dialog closes, then the chart is
		' redrawn with them.
		SymbolDesc.ShowDialog()
		SymbolSolid1 = SymbolSolid
		SymbSize = SymbSize1
		InitXY()
		GetGraphType()
	End Sub
	Private Sub SampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
		' Sample, Rockname and Standard act as a radio group. Sample and Rockname rebuild the
		' legend; Standard reopens the symbol dialog and redraws the chart instead.
		SampleToolStripMenuItem.Checked = True
		RocknameToolStripMenuItem.Checked = False
		StandardToolStripMenuItem.Checked = False
		GetNumSymbols2()
		DisplaySymbols()
	End Sub
	Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
		SampleToolStripMenuItem.Checked = False
		RocknameToolStripMenuItem.Checked = False
		StandardToolStripMenuItem.Checked = True
		SymbolDesc.ShowDialog()
		SymbolSolid1 = SymbolSolid
		SymbSize = SymbSize1
		InitXY()
		GetGraphType()
	End Sub
	Private Sub RocknameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RocknameToolStripMenuItem.Click
		SampleToolStripMenuItem.Checked = False
		RocknameToolStripMenuItem.Checked = True
		StandardToolStripMenuItem.Checked = False
		GetNumSymbols2()
		DisplaySymbols()
	End Sub
	
	''' <summary>
	''' Builds one legend entry per data value, stored at indexes 1 to NumVal. For example, NumVal =
	''' 3 sizes each array to 0..3, fills slots 1 to 3 and leaves numsymb = 3. If neither Sample nor
	''' Rockname is checked, numsymb stays 0 and the arrays are left as they were.
	''' </summary>
	Sub GetNumSymbols2()
		On Error GoTo EndHere
		
		' i is Short, so NumVal above 32767 overflows it and the error handler ends the
		' routine.
		Dim i As Short
		
		numsymb = 0
		If (SampleToolStripMenuItem.Checked = True) Then
			numsymb = 0
			For i = 0 To NumVal - 1
				'Increment symbol value
				numsymb = numsymb + 1

				' ReDim Preserve grows all four arrays by one slot per pass and keeps the entries
				' already written, so they stay the same length.
				ReDim Preserve symbcode(numsymb)
				ReDim Preserve symbucode(numsymb)
				ReDim Preserve Sname(numsymb)
				ReDim Preserve tsymbcolor(numsymb)

				' symbucode and symbcode both get the same symbol value; DisplaySymbols reads
				' symbcode.
				symbucode(numsymb) = SymbolV(i)
				symbcode(numsymb) = SymbolV(i)
				Sname(numsymb) = SampleNo(i)
				tsymbcolor(numsymb) = ColorV(i)
			Next i
		ElseIf (RocknameToolStripMenuItem.Checked = True) Then 
			numsymb = 0
			For i = 0 To NumVal - 1
				'Increment symbol value
				numsymb = numsymb + 1

				ReDim Preserve symbcode(numsymb)
				ReDim Preserve symbucode(numsymb)
				ReDim Preserve Sname(numsymb)
				ReDim Preserve tsymbcolor(numsymb)

				symbucode(numsymb) = SymbolV(i)
				symbcode(numsymb) = SymbolV(i)
				' The Rockname view takes names from SampleName, while the Sample view uses
				' SampleNo. Codes and colours are the same in both views.
				Sname(numsymb) = SampleName(i)
				tsymbcolor(numsymb) = ColorV(i)
			Next i
		End If
EndHere: 
	End Sub
	Private Sub TChart1_CancelMouse(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	
	' The legend fonts are made once and shared by every display: the legend box keeps drawing
	' with the fonts it is given, so they are never disposed and no new ones pile up.
	Private Shared ReadOnly legendHeadFont As New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
	Private Shared ReadOnly legendEntryFont As New System.Drawing.Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
	Private Shared ReadOnly legendGlyphFont As New System.Drawing.Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
	''' <summary>
	''' Writes the legend into SymbLeg1's rich text box: a bold heading, then one line per entry
	''' showing the number, the symbol glyph and the name. The 1-based loop matches GetNumSymbols2's
	''' arrays, so numsymb = 0 gives the heading alone.
	''' </summary>
	Sub DisplaySymbols()
		On Error GoTo EndHere
		
		Dim i As Long
		SymbLeg1.Show()
		
		SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
		' The box is hidden while the text is built and shown again at the end.
		SymbLeg1.RichTextBoxPrintCtrl1.Visible = False

		
		
 
		' Each SelectedText assignment inserts at the caret and moves the caret past it, so the
		' text is built in order using the formatting set just before each insert.
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
 
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = legendHeadFont
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
		SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)

		SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
		For i = 1 To numsymb
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = legendEntryFont
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = tsymbcolor(i)
			SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = CStr(i) & ". "
			' The symbol code is written as a single character in the symbol font, in that entry's
			' colour.
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = legendGlyphFont
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = tsymbcolor(i)
			SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(symbcode(i))
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = legendEntryFont
			SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
			SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & Sname(i)
			SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
		Next i
		
		' The caret is moved back near the start once all entries are written.
		SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
		SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
EndHere: 
	End Sub
	Private Sub axActiveXBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
	End Sub
	Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
		' The legend scroll bar is turned off for the copy and back on afterwards, so it is not
		' drawn into the bitmap.
		LegendScrollBar1.Active = False
		
		My.Computer.Clipboard.Clear()
		
		TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
		
		LegendScrollBar1.Active = True
	End Sub
	Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
		DeleteAllDrawings()
	End Sub
	Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
		On Error GoTo EndHere
		Dim webHelper As New System.Diagnostics.Process()

		' Shell execute opens the PDF in the viewer registered for that file type. The file is
		' taken from the application folder, and a failure to start is reported.
		webHelper.StartInfo.UseShellExecute = True
		webHelper.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")

		webHelper.Start()
		Exit Sub
EndHere: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation)
	End Sub
	Private Sub RockClassificationWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
		' Starts the wizard executable from AppPath in a normal window that takes focus.
		Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
	End Sub
	Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
		AboutBox1.Show()
	End Sub
	Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
		BoxDraw1()
	End Sub
	Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
		LineDraw1()
	End Sub
	Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
		SymbolText()
	End Sub
	Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
		PenDraw1()
	End Sub
	Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
		InsertText1()
	End Sub
	Private Sub FontsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
		ChangeFonts()
	End Sub
	Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
		Ellipse1()
	End Sub
	Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		Ellipse1()

	End Sub
	Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
		
		Color1()
		
	End Sub

    ''' <summary>
    ''' This menu item and ToolStripButton11 both call Ellipse1.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub
End Class
