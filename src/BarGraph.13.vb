' Handles mouse interaction and drawing state for the bar graph form. A mouse down on the chart
' acts on whichever placement mode is armed: it creates a text or symbol annotation as a TeeChart
' RectangleTool, or counts a line drawn with DrawLine1. Each placement pushes an entry onto the
' UndoXX stack. Each annotation's style and position are kept in 1-based arrays that run parallel
' to CAnnotation and share the index NumberOfAnnotations, and CompactObjects removes entries whose
' PixelsFlag is False by shifting those arrays down. Mouse moves report the pointer's axis values
' in the toolbar, and the template menu reads line segments from a comma-separated file and hands
' them to PlotTemplate.
Option Explicit On
Imports System.IO
Imports System.IO.Ports
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placement modes read by the mouse down handler; DrawingAnnotations and AddNewSymbol are
    ''' cleared after every click, so each arming places one item.
    ''' </summary>
    Dim DrawingAnnotations As Boolean
    Dim DrawingObjects As Boolean
    Dim DrawingLine As Boolean
    ''' <summary>
    ''' Count and top index of the annotation arrays below; every array is 1-based and element 0 is
    ''' never filled here.
    ''' </summary>
    Dim NumberOfAnnotations As Integer
    Dim NumberOfLines As Integer
    Dim FreehandX As Integer
    Dim FreehandY As Integer
    ''' <summary>
    ''' Text of each annotation, refreshed from the live tool text when CompactObjects shifts
    ''' entries, so edits made in the chart are kept.
    ''' </summary>
    Dim AnnotationText() As String
    ''' <summary>
    ''' Despite the name, this holds chart value coordinates from XScreenToValue, which
    ''' CompactObjects turns back into pixels with CalcXPosValue and CalcYPosValue.
    ''' </summary>
    Dim XAxisPixels() As Single
    Dim YAxisPixels() As Single
    ''' <summary>
    ''' Set True when an annotation is created; CompactObjects deletes every entry whose flag is
    ''' False.
    ''' </summary>
    Dim PixelsFlag() As Boolean
    Dim CheckStart As Boolean
    ''' <summary>
    ''' Holds the font name of each annotation, not its text.
    ''' </summary>
    Dim IndividualAnnotationText() As String
    Dim IndividualAnnotationSize() As Single
    Dim IndividualAnnotationBold() As Boolean
    Dim IndividualAnnotationItalics() As Boolean
    Dim IndividualAnnotationUnderline() As Boolean
    Dim IndividualAnnotationColor() As Color
    Dim AnnotationFontName As String
    Dim AnnotationFontSize As Single
    Dim AnnotationFontBold As Boolean
    Dim AnnotationFontItalics As Boolean
    Dim AnnotationFontUnderline As Boolean
    Dim AnnotationFontColor As Color
    ''' <summary>
    ''' Pixel position of each annotation as placed.
    ''' </summary>
    Dim AnnotationXaxisPixels() As Single
    Dim AnnotationYaxisPixels() As Single
    ''' <summary>
    ''' Segment end points read from a template file, indexed from 1 to NumberOfMarkers1.
    ''' </summary>
    Dim CTempFirstPointX() As Single
    Dim CTempFirstPointY() As Single
    Dim CTempLastPointX() As Single
    Dim CTempLastPointY() As Single
    Dim NumberOfMarkers1 As Integer
    Dim LineColor1 As Color
    ''' <summary>
    ''' Set to -1 only after a template has been read and plotted, which blocks opening a second
    ''' one.
    ''' </summary>
    Dim HaveTemplateOpen As Integer
    Dim HorizLineCount As Integer
    Dim AddNewSymbol As Boolean
    Dim VertLineDrag As Boolean
    ''' <summary>
    ''' Undo stack of entry kinds ("UndoText" or "UndoLine"), with UndoCount1 as the index of the
    ''' top entry.
    ''' </summary>
    Dim UndoXX() As String
    Dim UndoCount1 As Integer
    Dim ErrorString As String
    Dim Dragdrop As Boolean
    ''' <summary>
    ''' Annotation tools on the chart, indexed in step with the style and position arrays.
    ''' </summary>
    Dim CAnnotation() As Steema.TeeChart.Tools.RectangleTool
    Private Sub TChart1_MouseDownHandler(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseDown 'Handles the mouse down event
        'Handles mouse click event on graph
        On Error GoTo Label1
        ' Click position is saved before any mode runs.
        FreehandX = e.X
        FreehandY = e.Y
        ' The font and colour Add Text, Symbol... and Fonts... chose, and the Draw Color... pen.
        AnnotationFontName = TextFontName : AnnotationFontSize = TextFontSize
        AnnotationFontBold = TextFontBold
        AnnotationFontItalics = TextFontItalic : AnnotationFontUnderline = TextFontUnderline
        AnnotationFontColor = TextColor : LineColor1 = SelectedColor
        ' CheckObject1 runs before any placement, with the raw click position.
        If CheckStart = True Then
            Call CheckObject1(e.X, e.Y)
        End If
        ' Text mode: creates an auto-sized, transparent annotation with placeholder text whose
        ' left edge is at the click.
        If DrawingAnnotations = True Then
            UndoCount1 = UndoCount1 + 1
            ReDim Preserve UndoXX(UndoCount1)
            UndoXX(UndoCount1) = "UndoText"
            NumberOfAnnotations += 1
            ReDim Preserve CAnnotation(NumberOfAnnotations)
            CAnnotation(NumberOfAnnotations) = New RectangleTool(TChart1.Chart)
            CAnnotation(NumberOfAnnotations).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            CAnnotation(NumberOfAnnotations).AllowResize = True
            CAnnotation(NumberOfAnnotations).AllowEdit = True
            CAnnotation(NumberOfAnnotations).AllowDrag = True
            CAnnotation(NumberOfAnnotations).AutoSize = True
            CAnnotation(NumberOfAnnotations).Shape.Transparent = True
            CAnnotation(NumberOfAnnotations).Shape.Font.Color = AnnotationFontColor
            CAnnotation(NumberOfAnnotations).Shape.Font.Name = AnnotationFontName
            CAnnotation(NumberOfAnnotations).Shape.Font.Size = AnnotationFontSize
            CAnnotation(NumberOfAnnotations).Shape.Font.Bold = AnnotationFontBold
            CAnnotation(NumberOfAnnotations).Shape.Font.Italic = AnnotationFontItalics
            CAnnotation(NumberOfAnnotations).Shape.Font.Underline = AnnotationFontUnderline
            CAnnotation(NumberOfAnnotations).Shape.CustomPosition = True
            CAnnotation(NumberOfAnnotations).Text = "Enter Text"
            CAnnotation(NumberOfAnnotations).EndEdit()
            CAnnotation(NumberOfAnnotations).Left = e.X
            ' Vertical centring uses Bounds.Height, which is only meaningful after the text has
            ' been set and EndEdit applied above.
            CAnnotation(NumberOfAnnotations).Top = e.Y - (CAnnotation(NumberOfAnnotations).Bounds.Height / 2)
            CAnnotation(NumberOfAnnotations).Shape.Visible = True
            ' Each parallel array grows to the new count so the new index is valid in all of them;
            ' an error part way leaves the steps already run in place.
            ReDim Preserve IndividualAnnotationColor(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationText(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationSize(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationBold(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationItalics(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationUnderline(NumberOfAnnotations)
            ReDim Preserve AnnotationText(NumberOfAnnotations)
            ReDim Preserve AnnotationXaxisPixels(NumberOfAnnotations)
            ReDim Preserve AnnotationYaxisPixels(NumberOfAnnotations)
            ReDim Preserve XAxisPixels(NumberOfAnnotations)
            ReDim Preserve YAxisPixels(NumberOfAnnotations)
            ReDim Preserve PixelsFlag(NumberOfAnnotations)
            PixelsFlag(NumberOfAnnotations) = True
            AnnotationText(NumberOfAnnotations) = "Enter Text"
            IndividualAnnotationColor(NumberOfAnnotations) = AnnotationFontColor
            IndividualAnnotationText(NumberOfAnnotations) = AnnotationFontName
            IndividualAnnotationSize(NumberOfAnnotations) = AnnotationFontSize
            IndividualAnnotationBold(NumberOfAnnotations) = AnnotationFontBold
            IndividualAnnotationItalics(NumberOfAnnotations) = AnnotationFontItalics
            IndividualAnnotationUnderline(NumberOfAnnotations) = AnnotationFontUnderline
            AnnotationXaxisPixels(NumberOfAnnotations) = CAnnotation(NumberOfAnnotations).Left
            AnnotationYaxisPixels(NumberOfAnnotations) = CAnnotation(NumberOfAnnotations).Top
            ' Value coordinates are stored so the annotation can be put back at the same data
            ' point after the axes change.
            XAxisPixels(NumberOfAnnotations) = Bar1.XScreenToValue(AnnotationXaxisPixels(NumberOfAnnotations))
            YAxisPixels(NumberOfAnnotations) = Bar1.YScreenToValue(AnnotationYaxisPixels(NumberOfAnnotations))
            CAnnotation(NumberOfAnnotations).Active = True
            CAnnotation(NumberOfAnnotations).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Symbol mode: like text mode, but the tool is sized to the symbol and centred on the
        ' click in both directions.
        If AddNewSymbol = True Then
            UndoCount1 = UndoCount1 + 1
            ReDim Preserve UndoXX(UndoCount1)
            UndoXX(UndoCount1) = "UndoText"
            NumberOfAnnotations += 1
            HorizLineCount += 1
            ReDim Preserve CAnnotation(NumberOfAnnotations)
            CAnnotation(NumberOfAnnotations) = New RectangleTool(TChart1.Chart)
            CAnnotation(NumberOfAnnotations).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            CAnnotation(NumberOfAnnotations).AllowResize = True
            CAnnotation(NumberOfAnnotations).AllowEdit = True
            CAnnotation(NumberOfAnnotations).AllowDrag = True
            CAnnotation(NumberOfAnnotations).AutoSize = False
            CAnnotation(NumberOfAnnotations).Shape.TextAlign = StringAlignment.Far
            '9657-2011 Remove shadow
            CAnnotation(NumberOfAnnotations).Shape.Transparent = True
            CAnnotation(NumberOfAnnotations).Shape.Font.Color = AnnotationFontColor
            CAnnotation(NumberOfAnnotations).Shape.Font.Name = AnnotationFontName
            CAnnotation(NumberOfAnnotations).Shape.Font.Size = AnnotationFontSize
            CAnnotation(NumberOfAnnotations).Shape.Font.Bold = AnnotationFontBold
            CAnnotation(NumberOfAnnotations).Shape.Font.Italic = AnnotationFontItalics
            CAnnotation(NumberOfAnnotations).Shape.Font.Underline = AnnotationFontUnderline
            CAnnotation(NumberOfAnnotations).Shape.CustomPosition = True
            CAnnotation(NumberOfAnnotations).Shape.TextFormat = TextFormat.Normal
            CAnnotation(NumberOfAnnotations).Text = SymbolType
            CAnnotation(NumberOfAnnotations).EndEdit()

            ' The chart's drawing font is set to the annotation font in pixel units so TextWidth
            ' measures the symbol as it will be drawn.
            Bar1.Chart.Graphics3D.Font.Name = AnnotationFontName
            Bar1.Chart.Graphics3D.Font.Size = AnnotationFontSize
            Bar1.Chart.Graphics3D.Font.Italic = AnnotationFontItalics
            Bar1.Chart.Graphics3D.Font.Bold = AnnotationFontBold
            Bar1.Chart.Graphics3D.Font.Underline = AnnotationFontUnderline
            Bar1.Chart.Graphics3D.Font.Color = AnnotationFontColor
            Bar1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            ' Height comes from the font line height and width from the measured symbol text,
            ' because AutoSize is off for symbols.
            CAnnotation(NumberOfAnnotations).Height = CAnnotation(NumberOfAnnotations).Shape.Font.DrawingFont.Height
            CAnnotation(NumberOfAnnotations).Width = Bar1.Chart.Graphics3D.TextWidth(SymbolType)

            ' Centres horizontally on the click; for example a 20-pixel-wide symbol clicked at X =
            ' 100 gets Left = 90.
            CAnnotation(NumberOfAnnotations).Left = e.X - (CAnnotation(NumberOfAnnotations).Width / 2)
            CAnnotation(NumberOfAnnotations).Top = e.Y - (CAnnotation(NumberOfAnnotations).Bounds.Height / 2)
            CAnnotation(NumberOfAnnotations).Shape.Visible = True
            CAnnotation(NumberOfAnnotations).Shape.TextAlign = StringAlignment.Center

            ReDim Preserve CAnnotation(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationColor(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationText(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationSize(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationBold(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationItalics(NumberOfAnnotations)
            ReDim Preserve IndividualAnnotationUnderline(NumberOfAnnotations)
            ReDim Preserve AnnotationText(NumberOfAnnotations)
            ReDim Preserve AnnotationXaxisPixels(NumberOfAnnotations)
            ReDim Preserve AnnotationYaxisPixels(NumberOfAnnotations)
            ReDim Preserve XAxisPixels(NumberOfAnnotations)
            ReDim Preserve YAxisPixels(NumberOfAnnotations)
            ReDim Preserve PixelsFlag(NumberOfAnnotations)
            PixelsFlag(NumberOfAnnotations) = True
            IndividualAnnotationColor(NumberOfAnnotations) = AnnotationFontColor
            IndividualAnnotationText(NumberOfAnnotations) = AnnotationFontName
            IndividualAnnotationSize(NumberOfAnnotations) = AnnotationFontSize
            IndividualAnnotationBold(NumberOfAnnotations) = AnnotationFontBold
            IndividualAnnotationItalics(NumberOfAnnotations) = AnnotationFontItalics
            IndividualAnnotationUnderline(NumberOfAnnotations) = AnnotationFontUnderline
            AnnotationXaxisPixels(NumberOfAnnotations) = CAnnotation(NumberOfAnnotations).Left
            AnnotationYaxisPixels(NumberOfAnnotations) = CAnnotation(NumberOfAnnotations).Top
            XAxisPixels(NumberOfAnnotations) = Bar1.XScreenToValue(AnnotationXaxisPixels(NumberOfAnnotations))
            YAxisPixels(NumberOfAnnotations) = Bar1.YScreenToValue(AnnotationYaxisPixels(NumberOfAnnotations))
            CAnnotation(NumberOfAnnotations).Active = True
            CAnnotation(NumberOfAnnotations).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            SetChartFonts()
        End If
        ' Both one-shot modes are cleared here even when neither was armed.
        AddNewSymbol = False
        DrawingAnnotations = False
        ' Line modes only record the undo entry, bump NumberOfLines and set the DrawLine1 pen
        ' colour; the line itself is drawn by the DrawLine tool, and these flags are not cleared
        ' here.
        If DrawingObjects = True Then
            UndoCount1 = UndoCount1 + 1
            ReDim Preserve UndoXX(UndoCount1)
            UndoXX(UndoCount1) = "UndoLine"
            NumberOfLines += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = LineColor1
            DrawLine1.EnableSelect = False
        End If
        If DrawingLine = True Then
            DrawLine1.Pen.Color = LineColor1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount1 = UndoCount1 + 1
            NumberOfLines += 1
            ReDim Preserve UndoXX(UndoCount1)
            UndoXX(UndoCount1) = "UndoLine"
        End If
        If VertLineDrag = True Then
            DrawLine1.Pen.Color = LineColor1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount1 = UndoCount1 + 1
            NumberOfLines += 1
            ReDim Preserve UndoXX(UndoCount1)
            UndoXX(UndoCount1) = "UndoLine"
        End If
        Exit Sub
Label1:
        ' Any error in the handler resets the cursor and ends the click with no message.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Removes flagged annotations by shifting later entries down over them, then disposes the
    ''' spare tools at the end.
    ''' </summary>
    Public Sub CompactObjects()
        'Compacts the objects on the graph - deletes annotations that have been moved off the graph
        On Error GoTo Label1
        Dim NumberOfAnnotationsSave As Integer
        Dim I As Integer
        Dim J As Integer
        Dim NumberDeleted As Integer
        ' The old count is kept so the tools past the new end can be disposed afterwards.
        NumberOfAnnotationsSave = NumberOfAnnotations
        NumberDeleted = 0
        ' Walking from the top down means an entry shifted by one deletion is never checked twice.
        For J = NumberOfAnnotations To 1 Step -1
            CAnnotation(J).EndEdit()
            If PixelsFlag(J) = False Then
                NumberDeleted += 1
                ' Shifting always runs to the original count, because NumberOfAnnotations is only
                ' reduced after the loop; for example with 3 entries and entry 2 flagged, entry 3
                ' is copied into 2, the count becomes 2, and tool 3 is disposed.
                For I = J To NumberOfAnnotations - 1
                    IndividualAnnotationColor(I) = IndividualAnnotationColor(I + 1)
                    IndividualAnnotationSize(I) = IndividualAnnotationSize(I + 1)
                    IndividualAnnotationText(I) = IndividualAnnotationText(I + 1)
                    IndividualAnnotationBold(I) = IndividualAnnotationBold(I + 1)
                    IndividualAnnotationItalics(I) = IndividualAnnotationItalics(I + 1)
                    IndividualAnnotationUnderline(I) = IndividualAnnotationUnderline(I + 1)
                    AnnotationText(I) = CAnnotation(I + 1).Text.ToString
                    PixelsFlag(I) = PixelsFlag(I + 1)
                    AnnotationXaxisPixels(I) = AnnotationXaxisPixels(I + 1)
                    AnnotationYaxisPixels(I) = AnnotationYaxisPixels(I + 1)
                    XAxisPixels(I) = XAxisPixels(I + 1)
                    YAxisPixels(I) = YAxisPixels(I + 1)
                    ' The tool objects stay in place, so each one is restyled, retexted and
                    ' repositioned from the shifted data.
                    CAnnotation(I).Shape.Font.Color = IndividualAnnotationColor(I)
                    CAnnotation(I).Shape.Font.Name = IndividualAnnotationText(I)
                    CAnnotation(I).Shape.Font.Size = IndividualAnnotationSize(I)
                    CAnnotation(I).Shape.Font.Bold = IndividualAnnotationBold(I)
                    CAnnotation(I).Shape.Font.Italic = IndividualAnnotationItalics(I)
                    CAnnotation(I).Shape.Font.Underline = IndividualAnnotationUnderline(I)
                    CAnnotation(I).Shape.CustomPosition = True
                    CAnnotation(I).Text = AnnotationText(I)
                    CAnnotation(I).EndEdit()
                    ' Pixel position is recomputed from the stored value coordinates, following
                    ' any axis change since placement.
                    CAnnotation(I).Left = Bar1.CalcXPosValue(XAxisPixels(I))
                    CAnnotation(I).Top = Bar1.CalcYPosValue(YAxisPixels(I))
                Next
            End If
        Next
        NumberOfAnnotations = NumberOfAnnotations - NumberDeleted
        ' Surviving tools are reactivated after the shift.
        For I = 1 To NumberOfAnnotations
            CAnnotation(I).Active = True
        Next I
        ' Tools past the new count hold stale copies and are deactivated and disposed.
        If NumberOfAnnotationsSave > NumberOfAnnotations Then
            For I = NumberOfAnnotations + 1 To NumberOfAnnotationsSave
                CAnnotation(I).EndEdit()
                CAnnotation(I).Active = False
                CAnnotation(I).Dispose()
            Next I
        End If
        Exit Sub
' Errors end compaction silently, leaving the count as it stood before the error.
Label1:
    End Sub
    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseMove
        'Handles the mouse move event
        On Error GoTo Label1
        ' Shows the pointer position in axis values in the two toolbar boxes.
        Dim MXpixels As Single
        Dim MYpixels As Single
        ' Format rounds to ValueFormat1, and the text is then converted back to Single, so the box
        ' shows that number's default text form.
        MXpixels = Format(Bar1.XScreenToValue(e.X), ValueFormat1)
        MYpixels = Format(Bar1.YScreenToValue(e.Y), ValueFormat1)
        XToolStripTextBox1.Text = MXpixels
        YToolStripTextBox1.Text = MYpixels
        Exit Sub
' Errors are ignored, leaving the boxes with their last values.
Label1:
    End Sub
    Private Sub TChart1_MouseUpHandler(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseUp
        'Handles the mouse up event
    End Sub
    Private Sub Annotations1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        'Handles the Annotation1_MouseUp event
        Dragdrop = False
    End Sub
    ''' <summary>
    ''' Clicking a bar marks a drag in progress and selects that bar; Annotations1_MouseUp clears
    ''' the drag flag.
    ''' </summary>
    Private Sub Series_ClickPointer(ByVal sender As CustomPoint, ByVal valueIndex As Integer, ByVal x As Integer, ByVal y As Integer)
        'Handles a click on a series point
        Dragdrop = True
        DragPoint(valueIndex, x, y)
    End Sub
    ''' <summary>
    ''' Makes the clicked bar the selected sample and shows its label at the mouse, the same label
    ''' that typing its number in the toolbar box brings up.
    ''' </summary>
    Private Sub DragPoint(ByVal valueIndex As Integer, ByVal x As Integer, ByVal y As Integer)
        NSh1 = valueIndex
        TopLab1(valueIndex, x, y)
    End Sub
    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select
    End Sub
    Private Sub Annotations_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Handles mouse up event
    End Sub
    ''' <summary>
    ''' Reads template segments from a file and plots them; only one template can be open.
    ''' </summary>
    Private Sub OpenTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        'Opens template to create graph
        'Handles the New Template menu item  
        On Error GoTo Label1
        ' -1 is set only after a successful load, so a failed open can be retried.
        If HaveTemplateOpen = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            '8313-2010 Clean up MessageBox.Show, move to a Module as general purpose functions, change temp file names
            Exit Sub
        End If
        Dim drawFileName As String
        Dim strtext As String
        Dim CurrentCount As Long
        Dim ftOpen As FileStream
        Dim tbOpen As StreamReader
        Dim MyArray As Object
        Dim OpenFileName As New OpenFileDialog
        OpenFileName.Filter = "Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"
        ' Cancelling the dialog leaves all state unchanged.
        If OpenFileName.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        drawFileName = OpenFileName.FileName
        ' Filter1 is forced to 2, so the comma delimiter is always used.
        Filter1 = 2
        Select Case Filter1
            Case 1
                Delimiter1 = ControlChars.Tab
                Skip1 = 0
            Case 2
                Delimiter1 = ","
                Skip1 = 0
            Case 3
        End Select
        CurrentCount = 0
        ' Each line holds four fields in the order first X, last X, first Y, last Y; for example
        ' "1,5,10,20" gives a segment from (1,10) to (5,20).
        ftOpen = New FileStream(drawFileName, FileMode.Open, FileAccess.Read)
        tbOpen = New StreamReader(ftOpen)
        Do While tbOpen.EndOfStream <> True
            CurrentCount += 1
            ' The arrays grow before the line is parsed, so a line with fewer than four fields or
            ' non-numeric text raises an error after growing them and goes to the handler.
            ReDim Preserve CTempFirstPointX(CurrentCount)
            ReDim Preserve CTempFirstPointY(CurrentCount)
            ReDim Preserve CTempLastPointX(CurrentCount)
            ReDim Preserve CTempLastPointY(CurrentCount)
            strtext = tbOpen.ReadLine()
            MyArray = Split(strtext, Delimiter1)
            CTempFirstPointX(CurrentCount) = MyArray(0)
            CTempLastPointX(CurrentCount) = MyArray(1)
            CTempFirstPointY(CurrentCount) = MyArray(2)
            CTempLastPointY(CurrentCount) = MyArray(3)
        Loop
        ' An empty file gives zero markers and PlotTemplate is still called.
        NumberOfMarkers1 = CurrentCount
        tbOpen.Close()
        ftOpen.Close()
        PlotTemplate()
        ' Marked open only after plotting completes without error.
        HaveTemplateOpen = -1
        Exit Sub
Label1:
        Cursor.Current = Cursors.Default
        ErrorString = Err.Description
        ' Streams are closed on the error path before the message is shown.
        If tbOpen IsNot Nothing Then tbOpen.Close()
        If ftOpen IsNot Nothing Then ftOpen.Close()
        MsgBox(ErrorString, MsgBoxStyle.Exclamation, "Open File Error")
    End Sub

End Class
