' Builds and drives a chart form that plots samples on a two-triangle diagram laid out over data
' coordinates from 0 to 100, with the upper triangle at positive Y and the lower one at negative
' Y. DisplaySymbols writes a coloured symbol legend into a rich-text control from the 1-based
' arrays nCls, sngSymbol, sngSymbColor and sSymbolName. ShowGrid1 fills a dashed grid for both
' triangles, and PlotAxesTitles places four title annotations around the corners and records where
' they went. ShowToolTip1 turns a clicked point into three values that sum to 100. Most menu
' handlers only hand off to drawing routines, and the export, copy and print handlers switch the
' legend scroll bar off around their work.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of legend entries; DisplaySymbols loops from 1 to this count, so zero gives a legend
    ''' with only its title.
    ''' </summary>
    Dim nCls As Long
    Dim DatFileType As String
    Dim nSamples As Long
    ''' <summary>
    ''' Read at indices 1 through nCls together with sngSymbol and sngSymbColor, so each of the
    ''' three arrays needs at least nCls + 1 elements.
    ''' </summary>
    Dim sSymbolName() As String
    ''' <summary>
    ''' Character codes in the symbol font; each is cast to Integer and passed to Chr to draw the
    ''' legend glyph.
    ''' </summary>
    Dim sngSymbol() As Single
    ''' <summary>
    ''' Indexed directly by the point index that ShowToolTip1 receives.
    ''' </summary>
    Dim sSampleNames() As String
    ''' <summary>
    ''' Set to True when the select tool is chosen.
    ''' </summary>
    Dim SelectPlot As Boolean
    Dim sngSymbColor() As Color
    ''' <summary>
    ''' Font colour given to every class label by InitClassLabel.
    ''' </summary>
    Dim lcolor As Color
    ''' <summary>
    ''' Scratch width and height reused while PlotAxesTitles positions each title; they keep the
    ''' value of the last title measured.
    ''' </summary>
    Dim TL0 As Integer
    Dim TL0s As Integer
    ''' <summary>
    ''' Positions of axis titles 1 to 4, copied from the annotations at the end of PlotAxesTitles.
    ''' </summary>
    Dim lArrLeft() As Single
    Dim lArrTop() As Single
    ''' <summary>
    ''' Chooses whether ShowToolTip1 fills and shows the annotation or hides it.
    ''' </summary>
    Dim ToolTipOn As Boolean
    Private m_ClassLabel() As RectangleTool
    ''' <summary>
    ''' One annotation reused for every point tooltip; each call overwrites its text and callout
    ''' position.
    ''' </summary>
    Private AnnoPoint As Annotation
    ''' <summary>
    ''' Titles are addressed at indices 1 to 4 in PlotAxesTitles.
    ''' </summary>
    Private m_AxisTitle() As Annotation

    ''' <summary>
    ''' Rebuilds the legend from scratch on every call by clearing the RTF and appending text at the
    ''' caret, so the selection font, colour and indent set before each SelectedText decide how that
    ''' piece looks.
    ''' </summary>
    Public Sub DisplaySymbols()
        ' Any error skips the rest and only restores the cursor, so a half-built legend stays
        ' hidden because Visible is set back to True only at the end.
        On Error GoTo ME1
        SymbLeg1.Show() 'updates legend control
        Cursor.Current = Cursors.WaitCursor
        Dim i As Object
        Dim SymbYGap
        i = 0
        SymbYGap = 0
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The control stays hidden while text is appended and is shown again only after the loop.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        Dim j As Long
        For j = 1 To nCls
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = sngSymbColor(j)
            ' Each entry is the number in the class colour, then the glyph in the same colour,
            ' then the name in black; for example, entry 3 with code 65 appends "3. ", Chr(65) in
            ' the symbol font, and "  " plus the name.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = j & ". "
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = sngSymbColor(j)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(CInt(sngSymbol(j)))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & sSymbolName(j)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        Next
        ' Puts the caret back near the start so the control opens at the top of the legend.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = Cursors.Default
        Exit Sub
ME1:    Cursor.Current = Cursors.Default
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub SaveWizToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
    End Sub
    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' The scroll bar tool is inactive while the bitmap is made, so the copied image is
        ' produced without it, and it is switched back on afterwards.
        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub
    Private Sub DeleteDiagram(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        UndoDrawBox()
    End Sub
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo MF1
        Dim myProcess As New Diagnostics.Process
        ' use a ProcessStartInfo to instruct what to open the PDF with
        With myProcess.StartInfo
            ' Shell execution opens the PDF with its associated program. The file is taken from
            ' the application folder.
            .UseShellExecute = True
            .FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        End With

        ' start the process
        myProcess.Start()
        Exit Sub

' If the start fails, the cursor is reset and the error is shown.
MF1:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    Private Sub StartRockWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
        ' Shell starts the program from the AppPath folder and returns without waiting for it to
        ' finish.
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
    End Sub
    Private Sub AboutBox1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub
    Private Sub ToolStripButton6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub
    Private Sub LineDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub
    Private Sub SymbolStext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub
    Private Sub PenDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub
    Private Sub InsertText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub
    Private Sub EditFonts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub
    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub
    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    Private Sub PrintToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo Errorhand
        ' If Preview throws, the handler switches the scroll bar back on.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub
Errorhand:
        LegendScrollBar1.Active = True
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    Public Sub PrintDiagram1()
    End Sub
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    End Sub
    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
    End Sub
    ''' <summary>
    ''' Seriesindex is the point's index in Points1, and Xcoord and Ycoord are where the callout
    ''' arrow points.
    ''' </summary>
    Private Sub ShowToolTip1(ByVal Seriesindex As Integer, ByVal Xcoord As Integer, ByVal Ycoord As Integer)
        ' Errors jump to an empty handler, so a failed lookup leaves the annotation as it was.
        On Error GoTo MyError
        If ToolTipOn = True Then
            Dim xVal, yVal As String
            Dim B As String
            Dim Xs, Y, Bs, Qs, Ys As Single
            Dim cLine As String
            xVal = Points1.XValues(Seriesindex)
            yVal = Points1.YValues(Seriesindex)
            Bs = CSng(yVal)
            Xs = CSng(xVal)
            ' The absolute Y value becomes the first value; Ys = X - B/2 and Y = 100 - B - Ys make
            ' the three values sum to 100. For example, X = 60 and Y = 40 give B = 40, Ys = 40 and
            ' Y = 20, shown as "40.0 20.0 40.0".
            Bs = Abs(Bs)
            Qs = CSng(100 - Bs * 0.5 - Bs * 0.5)
            Ys = CSng(Xs - Bs * 0.5)
            Y = CSng(100 - Bs - Ys)
            xVal = Format(Bs, "##0.0")
            yVal = Format(Y, "##0.0")
            B = Format(Ys, "##0.0")
            cLine = sSampleNames(Seriesindex)
            ' Seriesindex.ToString + 1 is converted to a number and added, so index 3 is shown as
            ' "Point: 4"; argument 5 inserts the line breaks.
            AnnoPoint.Text = String.Format("Point: {0} {5}Sample #: {4} {5}Value: {1} {2} {3}", Seriesindex.ToString + 1, xVal, yVal, B, cLine, vbCrLf)
            CType(AnnoPoint.Shape, TextShape).AutoSize = True
            AnnoPoint.TextAlign = StringAlignment.Near
            AnnoPoint.Shape.Color = Drawing.Color.White
            AnnoPoint.Shape.Transparency = 0
            CType(AnnoPoint.Callout, Callout).ArrowHead = ArrowHeadStyles.Line
            AnnoPoint.Active = True
            With AnnoPoint.Callout
                .Visible = True
                .XPosition = Xcoord
                .YPosition = Ycoord
                .ZPosition = 0
            End With
        Else
            AnnoPoint.Active = False
            With AnnoPoint.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If
        Exit Sub
MyError:

    End Sub
    ''' <summary>
    ''' Sets up an existing RectangleTool at LabelIndex as a fixed, transparent pixel-positioned
    ''' text label; there is no error handler, so a missing element throws to the caller.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)
        m_ClassLabel(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).AutoSize = True
        m_ClassLabel(LabelIndex).AllowResize = False
        m_ClassLabel(LabelIndex).AllowEdit = False
        m_ClassLabel(LabelIndex).AllowDrag = False
        m_ClassLabel(LabelIndex).AutoSize = True
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Transparent = True
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Color = lcolor
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Name = "MS Sans Serif"
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Size = 6
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Bold = False
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Italic = False
        CType(m_ClassLabel(LabelIndex).Shape, TextShape).Font.Underline = False
        m_ClassLabel(LabelIndex).Shape.CustomPosition = True
        ' The text is set before Left is computed, because the auto-sized Bounds.Width depends on
        ' it.
        m_ClassLabel(LabelIndex).Text = LabelT
        m_ClassLabel(LabelIndex).Active = True
        ' Moves the label left by a quarter of its width from LabelX; for example, LabelX 200 and
        ' width 40 give Left 190.
        m_ClassLabel(LabelIndex).Left = CInt(LabelX - (m_ClassLabel(LabelIndex).Bounds.Width) / 4)
        m_ClassLabel(LabelIndex).Top = LabelY
        m_ClassLabel(LabelIndex).Shape.Visible = True
    End Sub
    Public Sub ShowGrid1()
        'used to force updates on the grid rectangle
        On Error GoTo Errorhand
        DrawLine5.Pen.Color = Drawing.Color.Gray
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' Clearing first means repeated calls replace the grid instead of stacking duplicates;
        ' each loop below adds 9 lines, 54 in all.
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = DashStyle.Dash
        Dim X1, Y1, X2, Y2 As Single
        Dim t, ii As Integer
        Dim Ys As Single
        ' The upper triangle has corners (0,0), (100,0) and (50,100); this loop runs from each
        ' base tick (ii,0) to the right edge at height 100 - ii, parallel to the left edge. For ii
        ' = 10: t = 90, Ys = 10, X1 = 55, which gives a line from (10,0) to (55,90).
        ii = 10
        Do
            t = 100 - ii
            Ys = CSng(100 - t * 0.5 - t * 0.5)
            X1 = CSng(Ys * 1 + t * 0.5)
            Y1 = CSng(t)
            X2 = CSng(ii)
            Y2 = CSng(0)
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            ' Keeps users from drawing new lines with this tool; it is set again on each pass.
            DrawLine5.EnableDraw = False
            ii = ii + 10
        Loop While ii <= 90
        ' Runs from each base tick (ii,0) to the left edge at (ii/2, ii), parallel to the right
        ' edge.
        ii = 90
        Do
            X1 = CSng(0 + ii * 0.5)
            Y1 = ii
            X2 = ii
            Y2 = 0
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine5.EnableDraw = False
            ii = ii - 10
        Loop While ii >= 10
        ' Horizontal lines at height ii between the left edge x = ii/2 and the right edge x = 100
        ' - ii/2; Ys is multiplied by 0, so its leftover value has no effect.
        ii = 10
        Do
            X2 = CSng(Ys * 0 + ii * 0.5)
            Y2 = ii
            X1 = CSng(100 - ii * 0.5)
            Y1 = ii
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine5.EnableDraw = False
            ii = ii + 10
        Loop While ii <= 90
        ' The next three loops repeat the upper pattern with Y negated, giving the lower triangle
        ' with its apex at (50,-100).
        ii = 10
        Do
            t = 100 - ii
            Ys = CSng(100 - t * 0.5 - t * 0.5)
            X1 = CSng(Ys * 1 + t * 0.5)
            Y1 = CSng(0 - t)
            X2 = CSng(ii)
            Y2 = CSng(0)
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine5.EnableDraw = False
            ii = ii + 10
        Loop While ii <= 90
        ii = 90
        Do
            X1 = CSng(0 + ii * 0.5)
            Y1 = 0 - ii
            X2 = ii
            Y2 = 0
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine5.EnableDraw = False
            ii = ii - 10
        Loop While ii >= 10
        ii = 10
        Do
            X2 = CSng(Ys * 0 + ii * 0.5)
            Y2 = 0 - ii
            X1 = CSng(100 - ii * 0.5)
            Y1 = 0 - ii
            Dim LineItem As Object = New DrawLineItem(DrawLine5)
            LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine5.EnableDraw = False
            ii = ii + 10
        Loop While ii <= 90
        Exit Sub
' An error stops adding lines and only resets the cursor, so the grid can be left partly drawn.
Errorhand: Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Flips a Y value against a top value in place through ByRef; for example, TopY 500 and Yval1
    ''' 120 leave Yval1 at 380.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1
    End Sub
    Private Sub SelectToolStripItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' UnDoStatus runs before the cursor and the line-selection state are changed.
        UnDoStatus()
        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        SelectPlot = True
    End Sub
    Private Sub ToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        Dim ExportDiagram As Object
        ' The export dialog is modal, and the scroll bar stays inactive until it closes.
        ExportDiagram = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        LegendScrollBar1.Active = False
        ExportDiagram.Text = "Export Diagram"
        ExportDiagram.ShowDialog()
        LegendScrollBar1.Active = True
        On Error GoTo ExportExit
ExportExit:

    End Sub
    ''' <summary>
    ''' Toggles the data tables only when the window is normal or maximized; a minimized window
    ''' changes nothing except the file-type rules at the end.
    ''' </summary>
    Private Sub DisplayTablesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayTablesToolStripMenuItem.Click
        If Me.WindowState = FormWindowState.Normal Then
            DisplayTablesToolStripMenuItem.Enabled = True
            If DisplayTablesToolStripMenuItem.Checked = False Then
                'Display tables
                If nSamples = 0 Then
                    Grid1.Visible = False
                Else
                    Grid1.Visible = True
                End If
                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True
                TChart1.Dock = DockStyle.Fill
                DisplayTablesToolStripMenuItem.Checked = True
            Else
                'Hide tables
                Grid1.Visible = False
                DataGridView2.Visible = False
                TChart1.Dock = DockStyle.None
                With TChart1
                    ' With the tables hidden, the chart becomes a square as tall as the client
                    ' area below both strips and is centred across the form. For example, client
                    ' height 700, strips of 25 and 24, and width 1000 give a 651 square at X =
                    ' CInt(174.5) = 174.
                    .Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                    .Width = .Height
                    Dim P As New System.Drawing.Point
                    P.X = CInt(Me.Width / 2 - .Width / 2)
                    P.Y = ToolStrip1.Height + MenuStrip1.Height
                    .Location = P
                End With
                DisplayTablesToolStripMenuItem.Checked = False
            End If
        End If

        If Me.WindowState = FormWindowState.Maximized Then
            ' Because Checked is cleared just before the test, a maximized window always shows
            ' both tables and ends with the item checked but disabled.
            DisplayTablesToolStripMenuItem.Enabled = False
            DisplayTablesToolStripMenuItem.Checked = False
            If DisplayTablesToolStripMenuItem.Checked = False Then
                'Display tables
                Grid1.Visible = True
                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True
                DisplayTablesToolStripMenuItem.Checked = True
            Else
                'Hide tables
                Grid1.Visible = False
                DataGridView2.Visible = False
                TChart1.Dock = DockStyle.None
                With TChart1
                    .Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                    .Width = .Height
                    Dim P As New System.Drawing.Point
                    P.X = CInt(Me.Width / 2 - .Width / 2)
                    P.Y = ToolStrip1.Height + MenuStrip1.Height
                    .Location = P
                End With
                DisplayTablesToolStripMenuItem.Checked = False
            End If
        End If
        ' These exact file-type strings hide the second grid whatever the toggle did; "LogLinear"
        ' and "Log Linear" are both listed because the comparison is exact.
        If DatFileType = "Ternary" Or DatFileType = "XY Plot" Or DatFileType = "Diamond" Then
            DataGridView2.Visible = False
        End If

        If DatFileType = "LogLog" Or DatFileType = "LogLinear" Or DatFileType = "Log Linear" Then
            DataGridView2.Visible = False
        End If
    End Sub
    Private Sub QAPFGraph1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    Private Sub QAPFGraph1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    End Sub
    Private Sub QAPFGraph1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
    End Sub
    ''' <summary>
    ''' Places four titles using the bottom axis for X pixels and ConvYtoPix2 for the pixel row in
    ''' yOffset. The rows at 102 and -102 sit just past the apexes at 100 and -100 that ShowGrid1
    ''' draws, and each title's Bounds must already reflect its text.
    ''' </summary>
    Public Sub PlotAxesTitles()
        m_AxisTitle(1).TextAlign = StringAlignment.Center
        Dim xoffset As Integer = Points1.Chart.Axes.Bottom.CalcXPosValue(50)
        TL0 = m_AxisTitle(1).Bounds.Width
        ' Title 1 is centred on x = 50; for example, a pixel position of 300 and width 80 give
        ' Left 260, and Top puts its bottom edge on the row just above the upper apex.
        m_AxisTitle(1).Left = CInt(xoffset - TL0 * 0.5)
        Dim yOffset As Integer
        Dim YV As Single = 50
        Dim YV1 As Single = 50 + 52
        ConvYtoPix2(YV, YV1, yOffset)
        m_AxisTitle(1).Top = yOffset - m_AxisTitle(1).Bounds.Height

        m_AxisTitle(2).TextAlign = StringAlignment.Center
        xoffset = Points1.Chart.Axes.Bottom.CalcXPosValue(0)
        TL0 = m_AxisTitle(2).Bounds.Width
        ' Title 2 ends at the x = 0 corner and is centred vertically on the base row.
        m_AxisTitle(2).Left = xoffset - TL0
        ConvYtoPix2(-2, 0.1, yOffset)
        TL0s = m_AxisTitle(2).Bounds.Height
        m_AxisTitle(2).Top = CInt(yOffset - TL0s * 0.5)

        m_AxisTitle(3).TextAlign = StringAlignment.Center
        xoffset = Points1.Chart.Axes.Bottom.CalcXPosValue(100)
        ' Title 3 starts at the x = 100 corner and is centred vertically on the same base row.
        m_AxisTitle(3).Left = xoffset
        ConvYtoPix2(102, 0.1, yOffset)
        TL0s = m_AxisTitle(3).Bounds.Height
        m_AxisTitle(3).Top = CInt(yOffset - TL0s * 0.5)

        m_AxisTitle(4).TextAlign = StringAlignment.Center
        xoffset = Points1.Chart.Axes.Bottom.CalcXPosValue(50)
        TL0 = m_AxisTitle(4).Bounds.Width
        ' Title 4 is centred on x = 50, with its top edge on the row just below the lower apex.
        m_AxisTitle(4).Left = xoffset - TL0 * 0.5
        ConvYtoPix2(50.5, -102, yOffset)
        m_AxisTitle(4).Top = yOffset

        ' Records the final positions so other code can read them from lArrLeft and lArrTop at
        ' indices 1 to 4.
        lArrLeft(1) = m_AxisTitle(1).Left
        lArrTop(1) = m_AxisTitle(1).Top
        lArrLeft(2) = m_AxisTitle(2).Left
        lArrTop(2) = m_AxisTitle(2).Top
        lArrLeft(3) = m_AxisTitle(3).Left
        lArrTop(3) = m_AxisTitle(3).Top
        lArrLeft(4) = m_AxisTitle(4).Left
        lArrTop(4) = m_AxisTitle(4).Top
    End Sub
End Class
