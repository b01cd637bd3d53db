' Handles mouse and menu events on a chart form and places the text annotations users add to it. A
' mouse-down in symbol or text-box mode creates a rectangle tool and records its font, text and
' position in parallel arrays indexed 1 to SymX. In line modes the same click only pushes an undo
' record. CompactObjects later removes every slot marked inactive by shifting the later slots
' down, then disposes the leftover tools at the end. Menu handlers toggle the legend, the
' ChangeMarks flag and 3D pointers.
Option Strict Off
Option Explicit On

Imports Steema.TeeChart


Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Dim OBJECTsDrawn As Boolean
    Dim LINEsDrawn As Boolean
    Dim DrawingSymbol As Boolean
    ''' <summary>
    ''' Count of placed text objects and the highest used index of the parallel arrays below; it
    ''' starts at 0 and is incremented before use, so index 0 is never filled.
    ''' </summary>
    Dim SymX As Integer
    Dim NLINE As Integer
    Dim Symbols() As String
    Dim CurrentX As Integer
    Dim CurrentY As Integer
    ''' <summary>
    ''' LeftObj and TopObj keep each object's screen position at placement; ActObj marks a slot as
    ''' live, and CompactObjects removes slots whose entry is False.
    ''' </summary>
    Dim LeftObj() As Single
    Dim TopObj() As Single
    Dim ActObj() As Boolean
    Dim DrawingText As Boolean
    Dim ChartFont() As String
    Dim ChartFontSize() As Single
    Dim ChartBold() As Boolean
    Dim ChartItalic() As Boolean
    Dim ChartUnderline() As Boolean
    Dim ChartColor() As Color
    Dim TextFont As String
    Dim TextFontSize As Single
    Dim TextFontBold As Boolean
    Dim TextFontItalic As Boolean
    Dim TextFontUnderline As Boolean
    Dim TextFontColor As Color
    Dim Temp25 As Color
    Dim LastTextBoxNum As Integer
    Dim DrawingTextBox As Boolean
    Dim Curved As Boolean
    ''' <summary>
    ''' Stack of undo kinds ("UndoText" or "UndoLine"), filled from index 1 up to CountUndo in the
    ''' order the objects were created.
    ''' </summary>
    Dim UndoType() As String
    Dim CountUndo As Integer
    ''' <summary>
    ''' Axis-value anchors of each object, converted from its placement position; CompactObjects
    ''' turns them back into pixels so shifted objects follow the axes.
    ''' </summary>
    Dim XValO() As Single
    Dim YValO() As Single
    Dim Dragging As Boolean
    Dim ChangeMarks As Boolean
    ''' <summary>
    ''' One rectangle tool per slot, at the same index as the Chart* and position arrays.
    ''' </summary>
    Dim UndoColors() As Steema.TeeChart.Tools.RectangleTool
    Dim Fitcurve1 As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Each placing mode creates one object per click: both drawing flags are cleared after the
    ''' branches, so the next click needs the mode to be chosen again.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal ByValsender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error jumps to the label below, which only resets the cursor and leaves the
        ' handler; arrays already grown in that click stay grown.
        On Error GoTo err_Renamed
        CurrentX = e.X
        CurrentY = e.Y
        ' Add Text, Symbol... and Fonts... keep the font under these names, Draw Color... the pen.
        TextFont = FontName : TextFontSize = FontSize : TextFontBold = FontBold : TextFontItalic = FontItalic
        TextFontUnderline = FontUndl : TextFontColor = FontColor : Temp25 = PenColor
        If DrawingText Then
            ' Runs only in DrawingText mode, before any object is created in this click.
            CheckObject1(e.X, e.Y) ' Makes sure we are not inside a previously drawn object
        End If
        ' A symbol is an auto-sized tool showing "Enter Text", with its left edge at the click and
        ' its vertical centre on the click.
        If DrawingSymbol Then
            CountUndo = CountUndo + 1
            ReDim Preserve UndoType(CountUndo)
            UndoType(CountUndo) = "UndoText"
            SymX = SymX + 1
            ReDim Preserve UndoColors(SymX)
            UndoColors(SymX) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            UndoColors(SymX).PositionUnits = Steema.TeeChart.PositionUnits.Percent
            UndoColors(SymX).AllowResize = True
            UndoColors(SymX).AllowEdit = True
            UndoColors(SymX).AllowDrag = True
            UndoColors(SymX).AutoSize = True
            UndoColors(SymX).Shape.Transparent = True
            UndoColors(SymX).Shape.Font.Color = TextFontColor
            UndoColors(SymX).Shape.Font.Name = TextFont
            UndoColors(SymX).Shape.Font.Size = TextFontSize
            UndoColors(SymX).Shape.Font.Bold = TextFontBold
            UndoColors(SymX).Shape.Font.Italic = TextFontItalic
            UndoColors(SymX).Shape.Font.Underline = TextFontUnderline
            UndoColors(SymX).Shape.CustomPosition = True
            UndoColors(SymX).Text = ("Enter Text")
            UndoColors(SymX).EndEdit()
            UndoColors(SymX).Left = CInt(e.X)
            ' Centres vertically using the tool's current bounds, e.g. a 20-pixel-high box clicked
            ' at y=100 gets Top 90.
            UndoColors(SymX).Top = CInt(e.Y - (UndoColors(SymX).Bounds.Height / 2))
            UndoColors(SymX).Shape.Visible = True
            ' All parallel arrays are grown to the same upper bound SymX, so every later index
            ' into them stays in range.
            ReDim Preserve ChartColor(SymX)
            ReDim Preserve ChartFont(SymX)
            ReDim Preserve ChartFontSize(SymX)
            ReDim Preserve ChartBold(SymX)
            ReDim Preserve ChartItalic(SymX)
            ReDim Preserve ChartUnderline(SymX)
            ReDim Preserve Symbols(SymX)
            ReDim Preserve LeftObj(SymX)
            ReDim Preserve TopObj(SymX)
            ReDim Preserve XValO(SymX)
            ReDim Preserve YValO(SymX)
            ReDim Preserve ActObj(SymX)
            ActObj(SymX) = True
            Symbols(SymX) = ("Enter Text")
            ChartColor(SymX) = TextFontColor
            ChartFont(SymX) = TextFont
            ChartFontSize(SymX) = TextFontSize
            ChartBold(SymX) = TextFontBold
            ChartItalic(SymX) = TextFontItalic
            ChartUnderline(SymX) = TextFontUnderline
            LeftObj(SymX) = UndoColors(SymX).Left
            TopObj(SymX) = UndoColors(SymX).Top
            ' Stores the anchor in axis units from the stored pixel position, so the object can be
            ' put back after the axes change.
            XValO(SymX) = Points1.XScreenToValue(LeftObj(SymX))
            YValO(SymX) = CSng(Points1.YScreenToValue(TopObj(SymX)))
            UndoColors(SymX).Active = True
            UndoColors(SymX).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True

        End If

        ' A text box has a fixed size taken from the measured text, unlike the auto-sized symbol
        ' above.
        If DrawingTextBox Then ' first click draws a text box
            CountUndo = CountUndo + 1
            ReDim Preserve UndoType(CountUndo) : UndoType(CountUndo) = "UndoText"
            ' LastTextBoxNum counts only text boxes; SymX counts every text object.
            SymX = SymX + 1 : LastTextBoxNum = LastTextBoxNum + 1
            ReDim Preserve UndoColors(SymX)
            UndoColors(SymX) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            UndoColors(SymX).PositionUnits = Steema.TeeChart.PositionUnits.Percent
            UndoColors(SymX).AllowResize = True
            UndoColors(SymX).AllowEdit = True
            UndoColors(SymX).AllowDrag = True
            UndoColors(SymX).AutoSize = False
            UndoColors(SymX).Shape.TextAlign = System.Drawing.StringAlignment.Far
            UndoColors(SymX).Shape.Transparent = True
            UndoColors(SymX).Shape.Font.Color = TextFontColor
            UndoColors(SymX).Shape.Font.Name = TextFont
            UndoColors(SymX).Shape.Font.Size = TextFontSize
            UndoColors(SymX).Shape.Font.Bold = TextFontBold
            UndoColors(SymX).Shape.Font.Italic = TextFontItalic
            UndoColors(SymX).Shape.Font.Underline = TextFontUnderline
            UndoColors(SymX).Shape.CustomPosition = True
            UndoColors(SymX).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            UndoColors(SymX).Text = SymbolType
            UndoColors(SymX).EndEdit()

            ' The chart's drawing font is set to the same font in pixel units so that TextWidth
            ' below measures SymbolType as it will be drawn.
            Me.Points1.Chart.Graphics3D.Font.Name = TextFont
            Me.Points1.Chart.Graphics3D.Font.Size = TextFontSize

            Me.Points1.Chart.Graphics3D.Font.Italic = TextFontItalic
            Me.Points1.Chart.Graphics3D.Font.Bold = TextFontBold
            Me.Points1.Chart.Graphics3D.Font.Underline = TextFontUnderline
            Me.Points1.Chart.Graphics3D.Font.Color = TextFontColor
            Me.Points1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel

            ' Height comes from the font's line height and width from the measured text, e.g. 60
            ' pixels wide for the current SymbolType.
            UndoColors(SymX).Height = UndoColors(SymX).Shape.Font.DrawingFont.Height
            UndoColors(SymX).Width = CInt(Points1.Chart.Graphics3D.TextWidth(SymbolType))

            ' Centres the box on the click: with width 60 and a click at x=200, Left becomes 170.
            UndoColors(SymX).Left = CInt(e.X - (UndoColors(SymX).Width / 2))
            UndoColors(SymX).Top = CInt(e.Y - (UndoColors(SymX).Bounds.Height / 2))

            UndoColors(SymX).Shape.Visible = True
            ' Alignment is set to Center only after the size and position are fixed; it was Far
            ' while the tool was built.
            UndoColors(SymX).Shape.TextAlign = System.Drawing.StringAlignment.Center

            ReDim Preserve UndoColors(SymX)

            ReDim Preserve ChartColor(SymX)
            ReDim Preserve ChartFont(SymX)
            ReDim Preserve ChartFontSize(SymX)
            ReDim Preserve ChartBold(SymX)
            ReDim Preserve ChartItalic(SymX)
            ReDim Preserve ChartUnderline(SymX)
            ReDim Preserve Symbols(SymX)
            ReDim Preserve LeftObj(SymX)
            ReDim Preserve TopObj(SymX)
            ReDim Preserve XValO(SymX)
            ReDim Preserve YValO(SymX)
            ReDim Preserve ActObj(SymX)

            ActObj(SymX) = True
            ChartColor(SymX) = TextFontColor
            ChartFont(SymX) = TextFont
            ChartFontSize(SymX) = TextFontSize
            ChartBold(SymX) = TextFontBold
            ChartItalic(SymX) = TextFontItalic
            ChartUnderline(SymX) = TextFontUnderline

            LeftObj(SymX) = UndoColors(SymX).Left
            TopObj(SymX) = UndoColors(SymX).Top
            XValO(SymX) = Points1.XScreenToValue(LeftObj(SymX))
            YValO(SymX) = CSng(Points1.YScreenToValue(TopObj(SymX)))
            UndoColors(SymX).Active = True
            UndoColors(SymX).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            ' Applied only after a text box has been placed, not after a symbol.
            SetChartFonts()

        End If

        DrawingTextBox = False
        DrawingSymbol = False

        ' The line modes do not draw anything here; they set the pen colour chosen in the menus,
        ' push an "UndoLine" record and count the line in NLINE.
        If LINEsDrawn Then
            CountUndo = CountUndo + 1
            ReDim Preserve UndoType(CountUndo) : UndoType(CountUndo) = "UndoLine"
            NLINE = NLINE + 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = Temp25
            ' Selecting existing lines is switched off while in plain line mode.
            DrawLine1.EnableSelect = False
        End If
        If OBJECTsDrawn Then
            DrawLine1.Pen.Color = Temp25
            UndoDrawToolStripMenuItem.Enabled = True
            CountUndo = CountUndo + 1
            NLINE = NLINE + 1
            ReDim Preserve UndoType(CountUndo) : UndoType(CountUndo) = "UndoLine"
        End If
        If Curved Then
            DrawLine1.Pen.Color = Temp25
            UndoDrawToolStripMenuItem.Enabled = True
            CountUndo = CountUndo + 1
            NLINE = NLINE + 1
            ReDim Preserve UndoType(CountUndo) : UndoType(CountUndo) = "UndoLine"
            Exit Sub
        End If
        Exit Sub

err_Renamed:
        Cursor.Current = Cursors.Default

    End Sub

    Public Sub CompactObjects()

        On Error GoTo err_Renamed
        Dim IND As Integer
        Dim C As Integer
        Dim I As Integer
        Dim OLDNOBJECTs As Integer

        OLDNOBJECTs = SymX
        C = 0

        For IND = SymX To 1 Step -1 ' descend through indeces, shifting each object up one number
            ' Ends any in-place editing so the tool's Text holds the typed value before it is
            ' copied.
            UndoColors(IND).EndEdit()
            If ActObj(IND) = 0 Then
                C = C + 1
                ' Uses the SymX from before compaction, because SymX is reduced only after the
                ' loop.
                For I = IND To SymX - 1
                    ChartColor(I) = ChartColor(I + 1) : ChartFont(I) = ChartFont(I + 1) : ChartFontSize(I) = ChartFontSize(I + 1)
                    ChartBold(I) = ChartBold(I + 1) : ChartItalic(I) = ChartItalic(I + 1) : ChartUnderline(I) = ChartUnderline(I + 1)
                    Symbols(I) = UndoColors(I + 1).Text.ToString : ActObj(I) = ActObj(I + 1)
                    LeftObj(I) = LeftObj(I + 1) : TopObj(I) = TopObj(I + 1) : XValO(I) = XValO(I + 1) : YValO(I) = YValO(I + 1)

                    UndoColors(I).Shape.Font.Color = ChartColor(I)
                    UndoColors(I).Shape.Font.Name = ChartFont(I)
                    UndoColors(I).Shape.Font.Size = ChartFontSize(I)
                    UndoColors(I).Shape.Font.Bold = ChartBold(I)
                    UndoColors(I).Shape.Font.Italic = ChartItalic(I)
                    UndoColors(I).Shape.Font.Underline = ChartUnderline(I)
                    UndoColors(I).Shape.CustomPosition = True
                    UndoColors(I).Text = Symbols(I)

                    UndoColors(I).EndEdit()
                    ' Pixel position is recomputed from the stored axis values rather than copied
                    ' from LeftObj and TopObj, so it fits the current axis scale.
                    UndoColors(I).Left = Me.Points1.CalcXPosValue(Me.XValO(I))
                    UndoColors(I).Top = Me.Points1.CalcYPosValue(Me.YValO(I))

                Next I
            End If
        Next IND
        ' C is the number of removed slots; everything above the new SymX is now a copy or stale.
        SymX = SymX - C
        For IND = 1 To SymX
            UndoColors(IND).Active = True
        Next IND
        ' Tools left past the new end are stopped and disposed, but the arrays keep their old
        ' length.
        If OLDNOBJECTs > SymX Then
            For IND = SymX + 1 To OLDNOBJECTs
                UndoColors(IND).EndEdit()
                UndoColors(IND).Active = False
                UndoColors(IND).Dispose()
            Next IND
        End If
        Exit Sub

err_Renamed:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the pointer position in axis units in the two toolbar boxes, rounded to at most four
    ''' decimals by the format string; any conversion error only resets the cursor.
    ''' </summary>
    Private Sub TChart1_MouseMove(ByVal ByValsender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseMove
        On Error GoTo err_Renamed
        Dim XP, YP As Single
        XP = CSng(Format(Points1.XScreenToValue(e.X), "########0.0###"))
        YP = CSng(Format(Points1.YScreenToValue(e.Y), "########0.0###"))
        XToolStripTextBox1.Text = CStr(XP)
        YToolStripTextBox1.Text = CStr(YP)
        Exit Sub

err_Renamed:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TChart1_MouseUp(ByVal ByValsender As Object, ByVal e As MouseEventArgs) Handles TChart1.MouseUp


    End Sub

    Private Sub Points1_Click(ByVal ByValsender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Points1.Click
        Dragging = False
    End Sub

    Private Sub Points1_ClickPointer(ByVal ByValsender As Steema.TeeChart.Styles.CustomPoint, ByVal c As Integer, ByVal y1 As Integer, ByVal y2 As Integer) Handles Points1.ClickPointer
        ' Dragging is set here when a pointer is hit and cleared by any series click.
        Dragging = True
        PlotAnnotatePoint(c, y1, y2)

    End Sub

    Private Sub DrawLine2_Select(ByVal ByValsender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub

    Private Sub Points1_DblClick(ByVal ByValsender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Points1.DblClick


    End Sub


    Private Sub XXXToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Close()

    End Sub

    Private Sub ChartLegendToolStripMenuItem_Click(ByVal ByValsender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        Dim True1 As Boolean
        True1 = True
        ' Turning the legend on also restyles it each time: opaque, right-aligned, sized to fit,
        ' titled "Legend" in 12-point Arial, with a scroll bar shown only when needed.
        If (ChartLegendToolStripMenuItem.Checked = False) Then
            ChartLegendToolStripMenuItem.Checked = True

            Points1.Chart.Legend.Transparent = False
            Points1.Chart.Legend.Alignment = LegendAlignments.Right
            Points1.Chart.Legend.AutoSize = True
            Points1.Chart.Legend.ResizeChart = True
            Points1.Chart.Legend.Visible = True
            Points1.Chart.Legend.Title.Font.Name = "Arial"
            Points1.Chart.Legend.Title.Font.Size = 12
            Points1.Chart.Legend.Title.Text = "Legend"
            Points1.Chart.Legend.Title.Visible = True

            LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
            Points1.Chart.Legend.CustomPosition = False
            ' CustomPosition is switched off, so the legend is placed by its alignment.
            Points1.Chart.Legend.TopLeftPos = 1

        ElseIf (ChartLegendToolStripMenuItem.Checked = True1) Then
            Points1.Chart.Legend.Visible = False
            ChartLegendToolStripMenuItem.Checked = False
        End If

    End Sub


    ''' <summary>
    ''' Toggles the menu tick and keeps ChangeMarks equal to it.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal ByValsender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        'check box which affects changemarks
        If ToolStripMenuItem10.Checked = True Then
            ToolStripMenuItem10.Checked = False
            ChangeMarks = False
        Else
            ToolStripMenuItem10.Checked = True
            ChangeMarks = True
        End If
    End Sub


    Private Sub DChartToolStripMenuItem_Click(ByVal ByValsender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        ' The point callout is deactivated on every toggle, before the chart is re-initialised.
        ᝏᙂ.Active = False
        ' Unticking turns pointer 3D drawing off; ticking sets no 3D property here, so the chart
        ' is rebuilt afterwards either way.
        If DChartToolStripMenuItem.Checked = True Then
            Points1.Pointer.Draw3D = False
            DChartToolStripMenuItem.Checked = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitXY()
        GetGraphType()

    End Sub


End Class
