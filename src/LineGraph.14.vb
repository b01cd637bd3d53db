' Lets the user place text and symbol annotations on the chart by clicking, records each placement
' or line draw as an undo entry, and shows the cursor's axis values while the mouse moves. Each
' annotation is a rectangle tool plus one slot in a set of parallel arrays (font, colour, text,
' pixel and axis position, keep flag), all indexed 1 to Objects. CompactObjects squeezes out
' annotations whose keep flag is False and repositions the rest from their stored axis values. A
' template file of comma-separated rows can be loaded once and plotted, and a curve-fit dialog can
' run a fit unless it reports a cancel.
Imports System.IO
Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    Dim ObjectType1 As Boolean
    Dim DrawLine11 As Boolean
    Dim DrawObj As Boolean
    Dim Objects As Integer
    Dim Line As Integer
    Dim mMoveX As Integer
    Dim mMoveY As Integer
    ''' <summary>
    ''' Pixel Left and Top of each annotation as captured when it was placed; slot 0 is never filled
    ''' because Objects is incremented before each ReDim.
    ''' </summary>
    Dim AL() As Single
    Dim BL() As Single
    ''' <summary>
    ''' Keep flag per annotation: True when placed, and CompactObjects removes every slot where it
    ''' is False.
    ''' </summary>
    Dim DL() As Boolean
    Dim MoveObject As Boolean
    Dim ObjFont() As String
    Dim ObjFontSize() As Single
    Dim ObjFontBold() As Boolean
    Dim ObjFontItalic() As Boolean
    Dim ObjFontUnderline() As Boolean
    Dim ObjColor() As Color
    Dim ObjFont1 As String
    Dim ObjFontSize1 As Single
    Dim ObjFontBold1 As Boolean
    Dim ObjFontItalic1 As Boolean
    Dim ObjFontUnderline1 As Boolean
    Dim ObjFontColor As Color
    ''' <summary>
    ''' Four numeric columns of the loaded template file, one element per file row starting at index
    ''' 1; TemplateRow holds the row count.
    ''' </summary>
    Dim Template1() As Single
    Dim Template2() As Single
    Dim Template3() As Single
    Dim Template4() As Single
    Dim TemplateRow As Integer
    Dim LineColor As Color
    ''' <summary>
    ''' Set to -1 once a template has loaded, which blocks any further template load.
    ''' </summary>
    Dim TemplateOpened As Integer
    Dim TempNoObjects As Integer
    Dim DrawObj2 As Boolean
    Dim DrawLine22 As Boolean
    ''' <summary>
    ''' Undo history of kind tags ("UndoText" or "UndoLine"), indexed 1 to UndoCount in the order
    ''' the actions happened.
    ''' </summary>
    Dim UndoList() As String
    Dim UndoCount As Integer
    ''' <summary>
    ''' Axis (data) values of each annotation's placement point, so CompactObjects can recompute
    ''' pixel positions after the axes change.
    ''' </summary>
    Dim AX() As Single
    Dim BX() As Single
    Dim ErrorMsg1 As String
    ''' <summary>
    ''' Chart tools that display the annotations; RectSymbol(i) pairs with slot i of every parallel
    ''' array.
    ''' </summary>
    Dim RectSymbol() As Steema.TeeChart.Tools.RectangleTool

    Private Sub TChart1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        On Error GoTo ErrHandler

        mMoveX = e.X
        mMoveY = e.Y
        ' The pen Draw Color... chose.
        LineColor = DrawColor
        ' In move mode the click is first passed to CheckObject1 with the pixel position, before
        ' any new object is created.
        If MoveObject Then
            CheckObject1(e.X, e.Y)
        End If
        ' Text placement: the box is auto-sized, its left edge sits at the click and it is centred
        ' vertically, e.g. a click at Y 200 with a 20-pixel-high box gives Top 190.
        If DrawObj = True Then
            UndoCount = UndoCount + 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            Objects = Objects + 1
            ReDim Preserve RectSymbol(Objects)
            RectSymbol(Objects) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectSymbol(Objects).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            With RectSymbol(Objects)
                .AllowResize = True
                .AllowEdit = True
                .AllowDrag = True
                .AutoSize = True
            End With

            RectSymbol(Objects).Shape.Transparent = True
            RectSymbol(Objects).Shape.Font.Color = ObjFontColor
            RectSymbol(Objects).Shape.Font.Name = ObjFont1
            RectSymbol(Objects).Shape.Font.Size = ObjFontSize1
            RectSymbol(Objects).Shape.Font.Bold = ObjFontBold1
            RectSymbol(Objects).Shape.Font.Italic = ObjFontItalic1
            RectSymbol(Objects).Shape.Font.Underline = ObjFontUnderline1
            RectSymbol(Objects).Shape.CustomPosition = True
            RectSymbol(Objects).Text = "Enter Text"
            ' EndEdit is called before positioning so that Bounds.Height, used on the next lines,
            ' reflects the new text and font.
            RectSymbol(Objects).EndEdit()
            RectSymbol(Objects).Left = e.X
            RectSymbol(Objects).Top = e.Y - (RectSymbol(Objects).Bounds.Height) / 2
            ' Set color and font option parameters
            RectSymbol(Objects).Shape.Visible = True
            ' Every parallel array is grown to the new Objects count so that all of them keep the
            ' same upper bound CompactObjects relies on.
            ReDim Preserve ObjColor(Objects)
            ReDim Preserve ObjFont(Objects)
            ReDim Preserve ObjFontSize(Objects)
            ReDim Preserve ObjFontBold(Objects)
            ReDim Preserve ObjFontItalic(Objects)
            ReDim Preserve ObjFontUnderline(Objects)

            ReDim Preserve AnnotationTexts(Objects)
            ReDim Preserve AL(Objects)
            ReDim Preserve BL(Objects)
            ReDim Preserve AX(Objects)
            ReDim Preserve BX(Objects)
            ReDim Preserve DL(Objects)
            DL(Objects) = True
            AnnotationTexts(Objects) = "Enter Text"
            ObjColor(Objects) = ObjFontColor
            ObjFont(Objects) = ObjFont1
            ObjFontSize(Objects) = ObjFontSize1
            ObjFontBold(Objects) = ObjFontBold1
            ObjFontItalic(Objects) = ObjFontItalic1
            ObjFontUnderline(Objects) = ObjFontUnderline1
            AL(Objects) = RectSymbol(Objects).Left
            BL(Objects) = RectSymbol(Objects).Top
            ' The placement point is also stored in axis units, which lets the annotation be put
            ' back in the right place when the scale changes.
            AX(Objects) = Line1.XScreenToValue(AL(Objects))
            BX(Objects) = Line1.YScreenToValue(BL(Objects))
            RectSymbol(Objects).Active = True 'ENABLE MRANNOTATION # Objects
            RectSymbol(Objects).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Symbol placement: AutoSize is off and the box is sized to the symbol text, then centred
        ' on the click both ways, e.g. X 300 and width 40 give Left 280.
        If DrawObj2 = True Then
            UndoCount = UndoCount + 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            Objects = Objects + 1
            ' TempNoObjects counts symbol placements only, while Objects counts both kinds.
            TempNoObjects = TempNoObjects + 1
            ReDim Preserve RectSymbol(Objects)
            RectSymbol(Objects) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectSymbol(Objects).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            With RectSymbol(Objects)
                .AllowResize = True
                .AllowEdit = True
                .AllowDrag = True
                .AutoSize = False
            End With
            RectSymbol(Objects).Shape.TextAlign = StringAlignment.Far
            RectSymbol(Objects).Shape.Transparent = True
            RectSymbol(Objects).Shape.Font.Color = ObjFontColor
            RectSymbol(Objects).Shape.Font.Name = ObjFont1
            RectSymbol(Objects).Shape.Font.Size = ObjFontSize1
            RectSymbol(Objects).Shape.Font.Bold = ObjFontBold1
            RectSymbol(Objects).Shape.Font.Italic = ObjFontItalic1
            RectSymbol(Objects).Shape.Font.Underline = ObjFontUnderline1
            RectSymbol(Objects).Shape.CustomPosition = True
            RectSymbol(Objects).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            RectSymbol(Objects).Text = SymbolType
            RectSymbol(Objects).EndEdit()

            ' The chart's drawing font is set to the symbol's font in pixel units so that
            ' TextWidth measures the symbol at the size it will be drawn.
            With Line1.Chart.Graphics3D
                .Font.Name = ObjFont1
                .Font.Size = ObjFontSize1
                .Font.Italic = ObjFontItalic1
                .Font.Bold = ObjFontBold1
                .Font.Underline = ObjFontUnderline1
                .Font.Color = ObjFontColor
                .Font.Unit = GraphicsUnit.Pixel
            End With
            ' Height comes from the font's line height and width from the measured text, both in
            ' pixels to match PositionUnits.Pixels.
            RectSymbol(Objects).Height = RectSymbol(Objects).Shape.Font.DrawingFont.Height
            RectSymbol(Objects).Width = Line1.Chart.Graphics3D.TextWidth(SymbolType)
            RectSymbol(Objects).Left = e.X - (RectSymbol(Objects).Width / 2)
            RectSymbol(Objects).Top = e.Y - (RectSymbol(Objects).Bounds.Height) / 2

            RectSymbol(Objects).Shape.Visible = True
            RectSymbol(Objects).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve RectSymbol(Objects)
            ReDim Preserve ObjColor(Objects)
            ReDim Preserve ObjFont(Objects)
            ReDim Preserve ObjFontSize(Objects)
            ReDim Preserve ObjFontBold(Objects)
            ReDim Preserve ObjFontItalic(Objects)
            ReDim Preserve ObjFontUnderline(Objects)

            ReDim Preserve AnnotationTexts(Objects)
            ReDim Preserve AL(Objects)
            ReDim Preserve BL(Objects)
            ReDim Preserve AX(Objects)
            ReDim Preserve BX(Objects)
            ReDim Preserve DL(Objects)
            DL(Objects) = True
            ObjColor(Objects) = ObjFontColor
            ObjFont(Objects) = ObjFont1
            ObjFontSize(Objects) = ObjFontSize1
            ObjFontBold(Objects) = ObjFontBold1
            ObjFontItalic(Objects) = ObjFontItalic1
            ObjFontUnderline(Objects) = ObjFontUnderline1

            AL(Objects) = RectSymbol(Objects).Left
            BL(Objects) = RectSymbol(Objects).Top
            AX(Objects) = Line1.XScreenToValue(AL(Objects))
            BX(Objects) = Line1.YScreenToValue(BL(Objects))
            RectSymbol(Objects).Active = True 'ENABLE MRANNOTATION # Objects
            RectSymbol(Objects).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            SetChartFonts()
        End If
        ' Both object modes are cleared after every click, so each text or symbol placement needs
        ' its mode to be chosen again; the line flags below are not cleared here.
        DrawObj2 = False
        DrawObj = False
        ' Each active line mode adds one "UndoLine" entry and increments Line, so if more than one
        ' of these flags is set, a single click records several entries.
        If DrawLine11 = True Then
            UndoCount = UndoCount + 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            Line = Line + 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = LineColor
            DrawLine1.EnableSelect = False
        End If
        If ObjectType1 = True Then
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount = UndoCount + 1
            Line = Line + 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
        End If
        If DrawLine22 = True Then
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount = UndoCount + 1
            Line = Line + 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
        End If
        Exit Sub
' Any error in the handler only resets the cursor; counters and arrays may already have been grown
' for a partly created object.
ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks from the highest index down so that shifting later slots into a deleted one never
    ''' skips an entry that has not been checked yet. Data is copied into the existing lower tools
    ''' instead of moving tool references, and the tools left beyond the new count are disposed.
    ''' Example: with three objects and DL(2) False, slot 3 is copied into slot 2, Objects becomes 2
    ''' and RectSymbol(3) is disposed.
    ''' </summary>
    Public Sub CompactObjects()

        On Error GoTo ErrHandler
        Dim ObjDel As Integer
        Dim x As Integer
        Dim E As Integer
        Dim backdstart As Integer
        backdstart = Objects

        ObjDel = 0
        For x = Objects To 1 Step -1
            ' Committing any pending edit first makes the Text read from the next tool below
            ' current.
            RectSymbol(x).EndEdit()
            If Not DL(x) Then
                ObjDel = ObjDel + 1
                For E = x To Objects - 1
                    ObjColor(E) = ObjColor(E + 1)
                    ObjFontSize(E) = ObjFontSize(E + 1)
                    ObjFont(E) = ObjFont(E + 1)
                    ObjFontBold(E) = ObjFontBold(E + 1)
                    ObjFontItalic(E) = ObjFontItalic(E + 1)
                    ObjFontUnderline(E) = ObjFontUnderline(E + 1)
                    ' Text is read from the tool, not from AnnotationTexts, so edits made on the chart
                    ' since placement are kept.
                    AnnotationTexts(E) = RectSymbol(E + 1).Text.ToString
                    DL(E) = DL(E + 1)
                    AL(E) = AL(E + 1)
                    BL(E) = BL(E + 1)
                    AX(E) = AX(E + 1)
                    BX(E) = BX(E + 1)
                    ' The receiving tool is restyled from the shifted arrays because it keeps its
                    ' own font and text until they are set again.
                    RectSymbol(E).Shape.Font.Color = ObjColor(E)
                    RectSymbol(E).Shape.Font.Name = ObjFont(E)
                    RectSymbol(E).Shape.Font.Size = ObjFontSize(E)
                    RectSymbol(E).Shape.Font.Bold = ObjFontBold(E)
                    RectSymbol(E).Shape.Font.Italic = ObjFontItalic(E)
                    RectSymbol(E).Shape.Font.Underline = ObjFontUnderline(E)
                    RectSymbol(E).Shape.CustomPosition = True
                    RectSymbol(E).Text = AnnotationTexts(E)
                    RectSymbol(E).EndEdit()
                    ' The new pixel position comes from the stored axis values, not from AL and
                    ' BL, so annotations follow the current axis scale.
                    RectSymbol(E).Left = Line1.CalcXPosValue(AX(E)) + 0
                    RectSymbol(E).Top = Line1.CalcYPosValue(BX(E)) + 0
                Next
            End If
        Next
        Objects = Objects - ObjDel
        ' The remaining tools are reactivated, and the surplus tools at the top are deactivated
        ' and disposed.
        For x = 1 To Objects
            RectSymbol(x).Active = True
        Next
        If backdstart > Objects Then
            For x = Objects + 1 To backdstart
                RectSymbol(x).EndEdit()
                RectSymbol(x).Active = False
                RectSymbol(x).Dispose()
            Next
        End If
        Exit Sub
' Errors end compaction silently, leaving Objects and the arrays as they were at the point of
' failure.
ErrHandler:
    End Sub

    Private Sub TChart1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        Dim ValueX As Single
        Dim Valuey As Single
        On Error GoTo ErrHandler
        ' Format rounds the axis value to ValueFormat1 as text, which is then converted back to
        ' Single; any failure just leaves the boxes as they were.
        ValueX = Format(Line1.XScreenToValue(e.X), ValueFormat1)
        Valuey = Format(Line1.YScreenToValue(e.Y), ValueFormat1)
        XToolStripTextBox1.Text = CStr(ValueX)
        YToolStripTextBox1.Text = CStr(Valuey)
        Exit Sub
ErrHandler:
    End Sub

    Private Sub TChart1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
    End Sub

    Private Sub DrawLine2_Select(ByVal ChartTool1 As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select
    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo ErrHandler
        Dim TemplateFile As String
        Dim InputFileStream As FileStream
        Dim StreamReader1 As StreamReader
        Dim Template0 As Long
        ' Only one template can be loaded; a second attempt is refused with a message.
        If TemplateOpened = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If
        Dim OpenFileDlg As New OpenFileDialog()
        OpenFileDlg.Filter = "Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"
        If OpenFileDlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        TemplateFile = OpenFileDlg.FileName
        ' Filter1 is set to 2 right before the Select, so the comma branch is always the one taken
        ' and fields are split on ",".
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
        Template0 = 0
        InputFileStream = New FileStream(TemplateFile, FileMode.Open, FileAccess.Read)
        StreamReader1 = New StreamReader(InputFileStream)
        Dim LineDelimited As Object

        Do While Not StreamReader1.EndOfStream
            Template0 = Template0 + 1
            ReDim Preserve Template1(Template0)
            ReDim Preserve Template2(Template0)
            ReDim Preserve Template3(Template0)
            ReDim Preserve Template4(Template0)
            ' Each row must give at least four fields; the second field goes to Template3 and the
            ' third to Template2. A short row or a non-numeric field raises an error that jumps to
            ' the handler.
            LineDelimited = Split(StreamReader1.ReadLine(), Delimiter1)
            Template1(Template0) = LineDelimited(0)
            Template3(Template0) = LineDelimited(1)
            Template2(Template0) = LineDelimited(2)
            Template4(Template0) = LineDelimited(3)
        Loop
        ' The row count and the opened flag are set only after the whole file is read, so a failed
        ' load leaves another attempt possible.
        TemplateRow = Template0
        StreamReader1.Close()
        InputFileStream.Close()
        PlotTemplate()
        TemplateOpened = -1
        Exit Sub
' On error both readers are closed if they were created, and the error text is shown to the user.
ErrHandler:
        Cursor.Current = Cursors.Default
        ErrorMsg1 = Err.Description
        If StreamReader1 IsNot Nothing Then StreamReader1.Close()
        If InputFileStream IsNot Nothing Then InputFileStream.Close()
        MsgBox(ErrorMsg1, MsgBoxStyle.Exclamation, "Open File Error")
        Exit Sub
    End Sub

    Private Sub SetScaleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub CurveFitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

        ' The dialog runs modally; Cancel1 = -1 afterwards means the user cancelled, so the flag
        ' is reset to 0 and no fit is done.
        CurveFit.ShowDialog()

        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        CurveFit1()
        Exit Sub
    End Sub

End Class
