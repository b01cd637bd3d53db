' Handles mouse input on a TeeChart form that reads out three percentages summing to 100. A
' mouse-down places editable text labels or symbols as RectangleTool objects, adds undo tags and
' counts drawn lines. A mouse move converts the pointer into the three values shown in toolbar
' boxes. Each placed item keeps one index in LinesID and in parallel arrays holding its font,
' text, pixel position and data-value position. Mode flags decide what the next mouse-down does,
' and the text and symbol flags last for only one click. CompactObjects later drops entries whose
' State is False and disposes the leftover tools.
Imports Steema.TeeChart.Tools
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim ChangeElement As Boolean
    Dim drawLineTool As Boolean
    ''' <summary>
    ''' Number of placed text and symbol tools and also the highest used index in LinesID and its
    ''' parallel arrays; it is incremented before use, so slot 0 stays empty when counting starts
    ''' from the default 0.
    ''' </summary>
    Dim ExtLines As Integer
    Dim TextIDS As Integer
    Dim LinesCount As Integer
    Dim LinesID() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Pixel position of each item when it was placed, at the same index as LinesID.
    ''' </summary>
    Dim Xdata() As Single
    Dim Ydata() As Single
    ''' <summary>
    ''' Position of each item in series value units, which CompactObjects turns back into pixels
    ''' with CalcXPosValue and CalcYPosValue when it moves an item to a lower slot.
    ''' </summary>
    Dim XValData() As Single
    Dim YValData() As Single
    ''' <summary>
    ''' True while an item is live; CompactObjects removes every entry set to False.
    ''' </summary>
    Dim State() As Boolean
    Dim DoHighlight As Boolean
    Dim ChangedTextTitle() As String
    Dim Bold() As Boolean
    Dim Italic() As Boolean
    Dim Underline() As Boolean
    Dim FontColor() As System.Drawing.Color
    ''' <summary>
    ''' Current style applied to every newly placed text or symbol and copied into that item's own
    ''' font arrays.
    ''' </summary>
    Dim FontName As String
    Dim FontSiz As Single
    Dim FontItlic As Boolean
    Dim FontBold As Boolean
    Dim FontUndrln As Boolean
    Dim FontColr As System.Drawing.Color
    Dim SymbolDrawn As Boolean
    Dim ChangeMode As Boolean
    Dim ChangeLineMode As Boolean
    ''' <summary>
    ''' Stack of undo tags, "UndoText" for placed labels and "UndoLine" for line actions, with
    ''' LastUndoText as the index of the top entry.
    ''' </summary>
    Dim UndoText() As String
    Dim LastUndoText As Integer
    Dim Xshift As Integer
    Dim Yshift As Integer
    Dim DrawingObject As Boolean
    ''' <summary>
    ''' Several independent flags are tested in sequence, so one click can both place an item and
    ''' add a line undo entry when more than one flag is set.
    ''' </summary>
    Private Sub chart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error skips the remaining steps and only resets the cursor.
        On Error GoTo err_TChartMouseDown
        ' The raw pixel position of the press is kept in Xshift and Yshift.
        Xshift = e.X
        Yshift = e.Y
        If ChangeElement = True Then
            CheckObject1((e.X), (e.Y))
        End If
        If drawLineTool = True Then
            ' A tag is pushed before the tool is built, so the undo stack grows even if a later
            ' step fails and jumps to the error label.
            LastUndoText = LastUndoText + 1
            ReDim Preserve UndoText(LastUndoText)
            UndoText(LastUndoText) = "UndoText"
            ExtLines = ExtLines + 1
            ReDim Preserve LinesID(ExtLines)
            LinesID(ExtLines) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            LinesID(ExtLines).PositionUnits = Steema.TeeChart.PositionUnits.Percent
            LinesID(ExtLines).AllowResize = True
            LinesID(ExtLines).AllowEdit = True
            LinesID(ExtLines).AllowDrag = True
            LinesID(ExtLines).AutoSize = True
            LinesID(ExtLines).Shape.Transparent = True
            LinesID(ExtLines).Shape.Font.Color = FontColr
            LinesID(ExtLines).Shape.Font.Name = FontName
            LinesID(ExtLines).Shape.Font.Size = FontSiz
            LinesID(ExtLines).Shape.Font.Bold = FontBold
            LinesID(ExtLines).Shape.Font.Italic = FontItlic
            LinesID(ExtLines).Shape.Font.Underline = FontUndrln
            LinesID(ExtLines).Shape.CustomPosition = True
            ' EndEdit is called after the text is set and before Left and Top are assigned.
            LinesID(ExtLines).Text = "Enter Text"
            LinesID(ExtLines).EndEdit()
            LinesID(ExtLines).Left = e.X
            ' Centres the label vertically on the click; with a bounds height of 20 and e.Y of
            ' 150, Top becomes 140.
            LinesID(ExtLines).Top = e.Y - (LinesID(ExtLines).Bounds.Height / 2)
            LinesID(ExtLines).Shape.Visible = True
            ' All parallel arrays are resized to the new top index so that every item keeps the
            ' same index in each of them.
            ReDim Preserve FontColor(ExtLines)
            ReDim Preserve TextFont(ExtLines)
            ReDim Preserve TextSize(ExtLines)
            ReDim Preserve Bold(ExtLines)
            ReDim Preserve Italic(ExtLines)
            ReDim Preserve Underline(ExtLines)
            ReDim Preserve ChangedTextTitle(ExtLines)
            ReDim Preserve Xdata(ExtLines)
            ReDim Preserve Ydata(ExtLines)
            ReDim Preserve XValData(ExtLines)
            ReDim Preserve YValData(ExtLines)
            ReDim Preserve State(ExtLines)
            State(ExtLines) = True
            ChangedTextTitle(ExtLines) = "Enter Text"
            FontColor(ExtLines) = FontColr
            TextFont(ExtLines) = FontName
            TextSize(ExtLines) = FontSiz
            Bold(ExtLines) = FontBold
            Italic(ExtLines) = FontItlic
            Underline(ExtLines) = FontUndrln
            Xdata(ExtLines) = LinesID(ExtLines).Left
            Ydata(ExtLines) = LinesID(ExtLines).Top
            ' The pixel position is also stored in value units so the label can be placed again if
            ' the chart scale changes.
            XValData(ExtLines) = Points1.XScreenToValue(Xdata(ExtLines))
            YValData(ExtLines) = Points1.YScreenToValue(Ydata(ExtLines))
            LinesID(ExtLines).Active = True
            LinesID(ExtLines).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Symbol placement builds the tool like a text label but sizes it by hand, so AutoSize is
        ' off.
        If SelectSymbol = True Then
            LastUndoText = LastUndoText + 1
            ReDim Preserve UndoText(LastUndoText)
            UndoText(LastUndoText) = "UndoText"
            ExtLines = ExtLines + 1
            ' TextIDS is incremented only here, so it counts symbols and not text labels.
            TextIDS = TextIDS + 1
            ReDim Preserve LinesID(ExtLines)
            LinesID(ExtLines) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            LinesID(ExtLines).PositionUnits = Steema.TeeChart.PositionUnits.Percent
            LinesID(ExtLines).AllowResize = True
            LinesID(ExtLines).AllowEdit = True
            LinesID(ExtLines).AllowDrag = True
            LinesID(ExtLines).AutoSize = False
            LinesID(ExtLines).Shape.TextAlign = StringAlignment.Far
            LinesID(ExtLines).Shape.Transparent = True
            LinesID(ExtLines).Shape.Font.Color = FontColr
            LinesID(ExtLines).Shape.Font.Name = FontName
            LinesID(ExtLines).Shape.Font.Size = FontSiz
            LinesID(ExtLines).Shape.Font.Bold = FontBold
            LinesID(ExtLines).Shape.Font.Italic = FontItlic
            LinesID(ExtLines).Shape.Font.Underline = FontUndrln
            LinesID(ExtLines).Shape.CustomPosition = True
            LinesID(ExtLines).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            LinesID(ExtLines).Text = SymbolType
            LinesID(ExtLines).EndEdit()
            ' The chart's drawing font is set to the current style in pixel units so TextWidth
            ' measures the symbol with the font it will be drawn in.
            Points1.Chart.Graphics3D.Font.Name = FontName
            Points1.Chart.Graphics3D.Font.Size = FontSiz
            Points1.Chart.Graphics3D.Font.Italic = FontItlic
            Points1.Chart.Graphics3D.Font.Bold = FontBold
            Points1.Chart.Graphics3D.Font.Underline = FontUndrln
            Points1.Chart.Graphics3D.Font.Color = FontColr
            Points1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            LinesID(ExtLines).Height = LinesID(ExtLines).Shape.Font.DrawingFont.Height
            LinesID(ExtLines).Width = Points1.Chart.Graphics3D.TextWidth(SymbolType)
            ' Centres the symbol on the click; a width of 20 with e.X of 100 gives Left 90.
            LinesID(ExtLines).Left = e.X - (LinesID(ExtLines).Width / 2)
            LinesID(ExtLines).Top = e.Y - (LinesID(ExtLines).Bounds.Height / 2)
            LinesID(ExtLines).Shape.Visible = True

            ' Alignment switches from Far to Center after the size and position have been set.
            LinesID(ExtLines).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve LinesID(ExtLines)
            ReDim Preserve FontColor(ExtLines)
            ReDim Preserve TextFont(ExtLines)
            ReDim Preserve TextSize(ExtLines)
            ReDim Preserve Bold(ExtLines)
            ReDim Preserve Italic(ExtLines)
            ReDim Preserve Underline(ExtLines)
            ReDim Preserve ChangedTextTitle(ExtLines)
            ReDim Preserve Xdata(ExtLines)
            ReDim Preserve Ydata(ExtLines)
            ReDim Preserve XValData(ExtLines)
            ReDim Preserve YValData(ExtLines)
            ReDim Preserve State(ExtLines)
            State(ExtLines) = True
            FontColor(ExtLines) = FontColr
            TextFont(ExtLines) = FontName
            TextSize(ExtLines) = FontSiz
            Bold(ExtLines) = FontBold
            Italic(ExtLines) = FontItlic
            Underline(ExtLines) = FontUndrln
            Xdata(ExtLines) = LinesID(ExtLines).Left
            Ydata(ExtLines) = LinesID(ExtLines).Top
            XValData(ExtLines) = Points1.XScreenToValue(Xdata(ExtLines))
            YValData(ExtLines) = Points1.YScreenToValue(Ydata(ExtLines))
            LinesID(ExtLines).Active = True
            LinesID(ExtLines).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Both placement modes are cleared after every mouse-down, so each one places at most a
        ' single item.
        SelectSymbol = False
        drawLineTool = False
        ' Each line mode that is set adds an "UndoLine" tag, raises LinesCount and sets
        ' DrawLine1's pen colour.
        If DrawingObject = True Then
            LastUndoText = LastUndoText + 1
            ReDim Preserve UndoText(LastUndoText)
            UndoText(LastUndoText) = "UndoLine"
            LinesCount = LinesCount + 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = PaintColor
            DrawLine1.EnableSelect = False
        End If

        If ChangeMode = True Then
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True

            LastUndoText = LastUndoText + 1
            LinesCount = LinesCount + 1
            ReDim Preserve UndoText(LastUndoText)
            UndoText(LastUndoText) = "UndoLine"
        End If

        If ChangeLineMode Then
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True

            LastUndoText = LastUndoText + 1
            LinesCount = LinesCount + 1
            ReDim Preserve UndoText(LastUndoText)
            UndoText(LastUndoText) = "UndoLine"
        End If
        Exit Sub
' Errors end here after restoring the default cursor.
err_TChartMouseDown:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Walks from the highest index down. Each dead entry makes every later slot copy the one above
    ''' it, taking the text from the next tool's live Text so edits are kept. Example: ExtLines 3
    ''' with State True, False, True moves slot 3 into slot 2, then ExtLines becomes 2 and tool 3 is
    ''' disposed.
    ''' </summary>
    Public Sub CompactObjects()

        ' An error jumps to the end and ends the routine.
        On Error GoTo erret
        Dim IndexObj As Integer
        Dim IndexObj2 As Integer
        Dim CopyObjects As Integer
        Dim temp As Integer
        temp = ExtLines
        CopyObjects = 0
        For IndexObj = ExtLines To 1 Step -1
            LinesID(IndexObj).EndEdit()
            If State(IndexObj) = False Then
                CopyObjects = CopyObjects + 1
                ' ExtLines is not lowered during the loop, so each removal shifts all the way to
                ' the top slot; the repeated values left at the top fall beyond the new count.
                For IndexObj2 = IndexObj To ExtLines - 1
                    FontColor(IndexObj2) = FontColor(IndexObj2 + 1)
                    TextSize(IndexObj2) = TextSize(IndexObj2 + 1)
                    TextFont(IndexObj2) = TextFont(IndexObj2 + 1)
                    Bold(IndexObj2) = Bold(IndexObj2 + 1)
                    Italic(IndexObj2) = Italic(IndexObj2 + 1)
                    Underline(IndexObj2) = Underline(IndexObj2 + 1)
                    ChangedTextTitle(IndexObj2) = LinesID(IndexObj2 + 1).Text.ToString
                    State(IndexObj2) = State(IndexObj2 + 1)
                    Xdata(IndexObj2) = Xdata(IndexObj2 + 1)
                    Ydata(IndexObj2) = Ydata(IndexObj2 + 1)
                    XValData(IndexObj2) = XValData(IndexObj2 + 1)
                    YValData(IndexObj2) = YValData(IndexObj2 + 1)
                    LinesID(IndexObj2).Shape.Font.Color = FontColor(IndexObj2)
                    LinesID(IndexObj2).Shape.Font.Name = TextFont(IndexObj2)
                    LinesID(IndexObj2).Shape.Font.Size = TextSize(IndexObj2)
                    LinesID(IndexObj2).Shape.Font.Bold = Bold(IndexObj2)
                    LinesID(IndexObj2).Shape.Font.Italic = Italic(IndexObj2)
                    LinesID(IndexObj2).Shape.Font.Underline = Underline(IndexObj2)
                    LinesID(IndexObj2).Shape.CustomPosition = True
                    LinesID(IndexObj2).Text = ChangedTextTitle(IndexObj2)
                    LinesID(IndexObj2).EndEdit()
                    ' Pixel positions are rebuilt from the stored value positions rather than
                    ' copied from Xdata and Ydata.
                    LinesID(IndexObj2).Left = Points1.CalcXPosValue(XValData(IndexObj2))
                    LinesID(IndexObj2).Top = Points1.CalcYPosValue(YValData(IndexObj2))
                Next IndexObj2
            End If
        Next IndexObj
        ExtLines = ExtLines - CopyObjects
        ' Only slots 1 to ExtLines are reactivated; the arrays keep their old length with entries
        ' past the count.
        For IndexObj = 1 To ExtLines
            LinesID(IndexObj).Active = True
        Next
        ' Tools left above the new count are deactivated and disposed.
        If temp > ExtLines Then
            For IndexObj = ExtLines + 1 To temp
                LinesID(IndexObj).EndEdit()
                LinesID(IndexObj).Active = False
                LinesID(IndexObj).Dispose()
            Next
        End If


erret:
    End Sub
    Private Sub chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        On Error GoTo err_TChartMouseDown
        Dim TopP As Single
        Dim LeftP As Single
        Dim RightP As Single

        ' Maps the pointer to value units, truncated to whole numbers. The X value minus half the
        ' Y value becomes the right share and the rest the left share. Example: X 60 and Y 40 give
        ' LeftP 60, then RightP (60-20)/60*100/100*60 = 40 and LeftP 100-40-40 = 20.
        RightP = CSng(Math.Truncate(Points1.XScreenToValue(e.X)))
        TopP = CSng(Math.Truncate(Points1.YScreenToValue(e.Y)))
        ' Both halves of TopP are taken off, so LeftP equals 100 - TopP here and is the divisor on
        ' the next line.
        LeftP = CSng(100 - (TopP * 0.5) - (TopP * 0.5))
        ' When TopP is 100 the divisor is 0 and Single arithmetic gives a non-finite value, so the
        ' range check below fails and the boxes keep their previous text.
        RightP = CSng((RightP - (TopP * 0.5)) / LeftP * 100) / 100 * (100 - TopP)
        LeftP = 100 - TopP - RightP


        ' Values outside 0 to below 101 leave the boxes unchanged, so moving outside the plotted
        ' area does not overwrite them.
        If (TopP < 101) And (TopP >= 0) And (LeftP < 101) And (LeftP >= 0) And (RightP < 101) And (RightP >= 0) Then
            XToolStripTextBox1.Text = CStr(Math.Truncate(TopP))
            YToolStripTextBox1.Text = CStr(Math.Truncate(LeftP))
            ZToolStripTextBox1.Text = CStr(Math.Truncate(RightP))
        End If
err_TChartMouseDown:

    End Sub
    Private Sub chart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
        ' The error label follows straight away, so the handler does nothing on mouse-up.
        On Error GoTo err_TChartMouseDown
err_TChartMouseDown:

    End Sub
    ''' <summary>
    ''' The check mark is flipped before InitXY and GetGraphType are called.
    ''' </summary>
    Private Sub AxesTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesTitlesToolStripMenuItem.Click
        If AxesTitlesToolStripMenuItem.Checked = True Then
            AxesTitlesToolStripMenuItem.Checked = False
        Else
            AxesTitlesToolStripMenuItem.Checked = True
        End If
        InitXY()
        GetGraphType()

    End Sub
    Private Sub Points1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Points1.Click
        ' A click on the series body clears DoHighlight.
        DoHighlight = False
    End Sub
    Private Sub Points1_ClickPointer(ByVal sender As Steema.TeeChart.Styles.CustomPoint, ByVal pointIndex As Integer, ByVal X As Integer, ByVal Y As Integer) Handles Points1.ClickPointer
        ' A click on a point sets DoHighlight and passes the point's index and pixel position to
        ' Highlight.
        DoHighlight = True
        Highlight(pointIndex, X, Y)
    End Sub
    ''' <summary>
    ''' Paint, SizeChanged and StyleChanged are handled with empty bodies and add no behaviour.
    ''' </summary>
    Private Sub TChart1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TChart1.Paint

    End Sub
    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged
    End Sub
    Private Sub TernGraph1_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub
End Class
