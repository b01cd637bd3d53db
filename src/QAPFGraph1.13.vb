' Menu, scroll and mouse handlers for a form built around a TeeChart chart. They load a
' comma-separated template file into six parallel Single arrays and draw one line per row with the
' DrawLine6 tool. They also build a text legend from a grid's cells, toggle the chart legend,
' zoom, 3D depth and axis labels, and resize the chart from a size in centimetres, showing scroll
' bars when it overflows the client area. The template loader fills P1, A1, FF1, Q1, QQ1 and PP1
' from index 1 to Num1, and PlotTemplate reads that same range, so loading must complete before
' plotting. Pixel and centimetre sizes are converted both ways through the DPI values cached by
' GetPapsize5.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of annotation rectangles; CheckObject1 walks indexes 1 to Click1 in Annotation2,
    ''' ShowAnnotation1, OX1 and OY1, so each of those arrays needs at least Click1 + 1 slots.
    ''' </summary>
    Dim Click1 As Integer
    Dim ShowAnnotation1() As Boolean
    Dim QAPFSelect1 As Boolean
    Dim InAnn1 As Boolean
    ''' <summary>
    ''' Index of the annotation found by the last successful hit test in CheckObject1; a miss leaves
    ''' the previous value in place.
    ''' </summary>
    Dim Annselect2 As Integer
    Dim ChartLabelColor1 As System.Drawing.Color
    ''' <summary>
    ''' QQ1, FF1, PP1, Q1, A1 and P1 are parallel columns of the loaded template, one row per index
    ''' starting at 1; slot 0 is never filled.
    ''' </summary>
    Dim QQ1() As Single
    Dim FF1() As Single
    Dim PP1() As Single
    Dim Q1() As Single
    Dim A1() As Single
    Dim P1() As Single
    Dim Num1 As Integer
    ''' <summary>
    ''' Holds -1 once a template has been loaded and plotted, which blocks any further template load
    ''' on this form.
    ''' </summary>
    Dim JunkB1 As Integer
    Dim OX1() As Single
    Dim OY1() As Single
    Dim DisplayA1 As Boolean
    Dim PPsX1 As Single
    Dim PPsY1 As Single
    Dim ResizeMap1 As Boolean
    Dim DisplayAxes1 As Boolean
    ''' <summary>
    ''' DPIX1 and DPIY1 are written only by GetPapsize5 and serve both directions of the
    ''' pixel/centimetre conversion.
    ''' </summary>
    Dim DPIX1 As Single
    Dim DPIY1 As Single
    Dim Annotation2() As Steema.TeeChart.Tools.RectangleTool

    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo Err_Handler

        ' Only one template can be loaded per form; a second attempt shows a message and returns
        ' before any dialog opens.
        If JunkB1 = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If

        ' Exit if the user hit Cancel in the dialog.
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim FileName1 As String
        OpenFileDialog1.Filter = "Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"
        If (OpenFileDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If

        ' Get the selected file name.
        FileName1 = OpenFileDialog1.FileName

        ' Filter1 is forced to 2, so only the comma branch runs here; Case 3 would leave
        ' Delimiter1 and Skip1 as they were.
        Filter1 = 2

        Select Case (Filter1)
            Case 1
                Delimiter1 = vbTab
                Skip1 = 0
            Case 2
                Delimiter1 = ","
                Skip1 = 0
            Case 3

        End Select

        Dim myfile As System.IO.FileStream = Nothing
        Dim myreader As System.IO.StreamReader = Nothing
        Dim thingArray As Object

        ' i counts rows starting at 1, so after the loop it equals the number of lines read and
        ' index 0 of every column stays zero.
        Dim i As Integer = 0
        myfile = New IO.FileStream(FileName1, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        myreader = New System.IO.StreamReader(myfile)

        While (myreader.EndOfStream <> True)
            i = i + 1
            ' Each line grows all six arrays by one slot together, and Preserve keeps the rows
            ' already read, so the columns stay aligned.
            ReDim Preserve P1(i)
            ReDim Preserve Q1(i)
            ReDim Preserve A1(i)
            ReDim Preserve QQ1(i)
            ReDim Preserve FF1(i)
            ReDim Preserve PP1(i)

            ' Fields 0 to 5 of each line go into P1, A1, FF1, Q1, QQ1 and PP1 in that order,
            ' converted from text to Single, so "40" becomes 40. A line with fewer than six fields
            ' or non-numeric text jumps to Err_Handler. In that case Num1 and JunkB1 are not
            ' updated, so a later load is still allowed.
            thingArray = Split(myreader.ReadLine(), Delimiter1)
            P1(i) = thingArray(0)
            A1(i) = thingArray(1)
            FF1(i) = thingArray(2)
            Q1(i) = thingArray(3)
            QQ1(i) = thingArray(4)
            PP1(i) = thingArray(5)
        End While
        ' Num1 must be set before PlotTemplate, which loops from 1 to Num1.
        Num1 = i
        myreader.Close()
        myfile.Close()

        ' PlotTemplate traps and reports its own errors, so JunkB1 is set to -1 even when plotting
        ' shows an error.
        PlotTemplate()
        JunkB1 = -1
        Exit Sub

Err_Handler:
        ' The streams are Nothing if the error came before they were opened; these checks keep the
        ' cleanup from raising a second error.
        If Not myreader Is Nothing Then myreader.Close()
        If Not myfile Is Nothing Then myfile.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one line per template row to DrawLine6. The start point has y = P1 and x = P1/2 + (100
    ''' - P1) * QF/100, where QF = 100 * FF1 / (A1 + FF1). For P1 = 40, A1 = 30 and FF1 = 10, QF is
    ''' 25 and x is 60 * 0.25 + 20 = 35, giving a start of (35, 40). The end point is built the same
    ''' way from Q1, QQ1 and PP1: for Q1 = 20, QQ1 = 5 and PP1 = 15 the percentage is 75 and yy2 is
    ''' 80 * 0.75 + 10 = 70. EndPos takes (yy2, xx2), giving (70, 20).
    ''' </summary>
    Sub PlotTemplate()
        On Error GoTo Err_Handler
        Dim QFPercent, AFPercent As Single
        Dim counter As Integer
        Dim xx, yy, xx2, yy2 As Single
        Dim DL1() As Steema.TeeChart.Tools.DrawLineItem
        DrawLine6.Pen.Color = ChartLabelColor1
        DrawLine6.Pen.Width = 1
        DrawLine6.Active = True
        ' With selection off, the user cannot pick or drag the template lines, and with Clear they
        ' replace any lines already on the tool.
        DrawLine6.EnableSelect = False
        DrawLine6.Lines.Clear()
        DrawLine6.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

        For counter = 1 To Num1
            ' DL1 grows by one slot per row with index 0 unused; each item attaches itself to
            ' DrawLine6 through its constructor.
            ReDim Preserve DL1(counter)
            ' When both values are zero the ratio would be 0/0, so the percentage falls back to 0
            ' and the point sits at x = P1/2.
            If ((A1(counter) > 0) Or (FF1(counter) > 0)) Then
                QFPercent = 100 * (FF1(counter) / (A1(counter) + FF1(counter)))
            Else
                QFPercent = 0
            End If
            xx = (CSng(100 - P1(counter) * 0.5 - P1(counter) * 0.5) * (QFPercent / 100) + P1(counter) * 0.5)
            yy = P1(counter)
            If ((QQ1(counter) > 0) Or (PP1(counter) > 0)) Then
                AFPercent = 100 * (PP1(counter) / (QQ1(counter) + PP1(counter)))
            Else
                AFPercent = 0
            End If
            yy2 = (CSng(100 - Q1(counter) * 0.5 - Q1(counter) * 0.5) * (AFPercent / 100) + Q1(counter) * 0.5)
            xx2 = Q1(counter)
            DL1(counter) = New DrawLineItem(DrawLine6)
            DL1(counter).StartPos = New PointDouble(xx, yy)
            DL1(counter).EndPos = New PointDouble(yy2, xx2)
            ' Mouse drawing of new lines on DrawLine6 is turned off inside the loop, so with Num1
            ' = 0 this setting is left untouched.
            DrawLine6.EnableDraw = False
        Next

        Exit Sub

Err_Handler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens SymbLeg1 and fills its rich text box with a bold heading followed by the non-empty
    ''' cell values of DataGridView2, two values per line. Any runtime error only resets the cursor,
    ''' with no message.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassificationToolStripMenuItem1.Click
        On Error GoTo Err_Handler

        SymbLeg1.Show()
        Dim thestring As String = ""


        Dim row As DataGridViewRow
        Dim cell As DataGridViewCell
        ' count starts at 1 and is incremented before the test, so a line break goes before the
        ' 1st, 3rd and 5th non-empty values. For values a, b and c the text is a line break, "a  b
        ' ", a line break, then "c  ". Empty cells are skipped without affecting the pairing.
        Dim count As Integer = 1
        For Each row In DataGridView2.Rows
            For Each cell In row.Cells
                If Not cell.Value Is Nothing Then
                    count = count + 1
                    If count Mod 2 = 0 Then
                        thestring = thestring + vbCrLf
                    End If

                    thestring = thestring + cell.Value.ToString + "  "
                End If
            Next
        Next

        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box stays hidden while text is inserted and is shown again at the end. Each
        ' SelectedText assignment inserts at the caret using the font, colour and indent set
        ' before it, so the formatting lines must precede the text they apply to.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Classification Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        ' Switches from the bold heading font to regular for the body text that follows.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0, FontStyle.Regular, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = thestring
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCrLf
        ' Moves the caret back near the top so the box opens at the heading rather than at the end
        ' of the text.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Exit Sub
Err_Handler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ToolStripMenuItem12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click

    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        Dim Lon1 As Boolean = True

        ' Lon1 is always True, so the second case is effectively Case True, and the two branches
        ' simply toggle the legend and the check mark.
        Select Case ChartLegendToolStripMenuItem.Checked

            Case False

                ' display legend

                ChartLegendToolStripMenuItem.Checked = True

                Points1.Chart.Legend.Transparency = 0

                ' The legend gets a fixed 130 x 200 box on the right, and because ResizeChart is
                ' False the plot area does not shrink when it appears.
                Points1.Chart.Legend.Alignment = LegendAlignments.Right
                Points1.Chart.Legend.Height = 200
                Points1.Chart.Legend.Width = 130
                Points1.Chart.Legend.AutoSize = False
                Points1.Chart.Legend.ResizeChart = False

                ' display legend
                Points1.Chart.Legend.Visible = True

                Points1.Chart.Legend.Title.Font.Name = "Arial"
                Points1.Chart.Legend.Title.Font.Size = 12
                Points1.Chart.Legend.Title.Text = "Legend"
                Points1.Chart.Legend.Title.Visible = True

                LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
                Points1.Chart.Legend.CustomPosition = False
                Points1.Chart.Legend.TopLeftPos = 1

            Case Lon1

                ' hide legend
                Points1.Chart.Legend.Visible = False
                ChartLegendToolStripMenuItem.Checked = False

        End Select
    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ' The check mark and DisplayA1 are flipped together, so they always agree.
        If ToolStripMenuItem10.Checked = True Then
            ToolStripMenuItem10.Checked = False
            DisplayA1 = False
        Else
            ToolStripMenuItem10.Checked = True
            DisplayA1 = True
        End If
    End Sub
    ''' <summary>
    ''' Hit-tests a pixel point against the annotation rectangles. The first loop resets every
    ''' annotation to transparent, with its border pen left black but hidden. The second loop
    ''' highlights only the first visible annotation whose rectangle contains the point, then stops.
    ''' A rectangle starts at the pixel position of its anchor in OX1/OY1 and extends by the tool's
    ''' Width and Height. For example, an anchor at pixel (100, 50) with size 80 x 30 contains the
    ''' point (150, 60). Any runtime error ends the method silently.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix, ByVal YPix)
        On Error GoTo Err_Handler
        Dim loopcounter As Integer
        Dim Height1, Width1 As Single

        For loopcounter = 1 To Click1

            Annotation2(loopcounter).Shape.Pen.Visible = True
            Annotation2(loopcounter).Shape.Pen.Color = System.Drawing.Color.Black
            Annotation2(loopcounter).Shape.Pen.Visible = False
            Annotation2(loopcounter).Shape.Transparent = True
            InAnn1 = False
        Next loopcounter

        For loopcounter = 1 To Click1
            Width1 = Annotation2(loopcounter).Width
            Height1 = Annotation2(loopcounter).Height

            ' AndAlso skips the bounds test for hidden annotations, while the four bounds checks
            ' joined by And are all evaluated once that test runs.
            If (ShowAnnotation1(loopcounter) = True) _
            AndAlso ((XPix >= Points1.CalcXPosValue(OX1(loopcounter))) _
            And (XPix <= Points1.CalcXPosValue(OX1(loopcounter)) + Width1) _
            And (YPix >= Points1.CalcYPosValue(OY1(loopcounter))) _
            And (YPix <= Points1.CalcYPosValue(OY1(loopcounter)) + Height1)) Then

                Annselect2 = loopcounter
                InAnn1 = True
                Annselect2 = loopcounter

                Annotation2(loopcounter).Shape.Pen.Visible = True
                Annotation2(loopcounter).Shape.Pen.Color = System.Drawing.Color.Black
                Annotation2(loopcounter).Shape.Pen.Visible = True
                Annotation2(loopcounter).Shape.Transparent = False
                Exit For
            Else
                ' A miss resets InAnn1, so after the loop InAnn1 is True only when the loop exited
                ' through a hit.
                InAnn1 = False
            End If
        Next loopcounter
        Exit Sub

Err_Handler:

    End Sub
    Private Sub DrawLine1_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        ' Records that the user selected a line on DrawLine1.
        QAPFSelect1 = True
    End Sub
    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Both enables mouse zoom in both directions and None disables it; FullRepaint False draws
        ' the zoom rectangle without repainting the whole chart.
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub
    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub
    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        PointerVis = True
    End Sub
    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        ' Only the False setting forces an immediate redraw.
        PointerVis = False
        TChart1.Draw()
    End Sub
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click

        ' After ResizePlots1, if the chart is wider than the form or taller than the client area
        ' below the menu and toolbar, 20-pixel scroll bars are placed along the bottom and right
        ' edges and enabled; otherwise they are hidden and disabled.
        ResizePlots1()
        If TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click

        ' This converts this chart's size (PointWidth/PointSize, at the DPI read when the window
        ' loaded) to centimetres. For example, 960 px at 96 dpi gives 25.4 cm.
        Xplotsize = PointWidth / DPIX1 * 2.54
        Yplotsize = PointSize / DPIY1 * 2.54
        ' GetPapsize5 reads the DPI again and converts the centimetre sizes back to PointWidth and
        ' PointSize before the dialog opens.
        GetPapsize5()

        ResizePlot1.ShowDialog()

        ' A Cancel1 of -1 after the dialog closes is reset to 0 so the next use starts clear, and
        ' the handler returns without resizing or touching the scroll bars.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        PlotIt = Autosizemap1

        ' Converts the current centimetre sizes to pixels before ResizePlots1 runs, then lays out
        ' the scroll bars the same way as ToolStripMenuItem15.
        GetPapsize5()
        ResizePlots1()

        If TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Caches the screen DPI from a temporary Graphics object, disposed right away, and converts
    ''' Xplotsize and Yplotsize from centimetres to pixels. For example, 25.4 cm at 96 dpi gives 960
    ''' pixels.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim CGraphic As Graphics
        CGraphic = Me.CreateGraphics
        DPIY1 = CGraphic.DpiY
        DPIX1 = CGraphic.DpiX
        CGraphic.Dispose()

        PointWidth = Xplotsize / 2.54 * DPIX1
        PointSize = Yplotsize / 2.54 * DPIY1
    End Sub
    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        ' The scroll value acts as a percentage of the chart width. A value of 0 puts the chart's
        ' left edge at the middle of the form; with a 1000-pixel form, a 2000-pixel chart and a
        ' value of 50, Left is 500 - 1000 = -500.
        TChart1.Left = (Me.Width / 2) - (TChart1.Width * (HScrollBar1.Value / 100))

    End Sub
    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        ' Same percentage scheme vertically, offset by the menu and toolbar heights; the two
        ' strips are then brought to the front so a chart moved upward does not cover them.
        TChart1.Top = (Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height) - (TChart1.Height * (VScrollBar1.Value / 100))

        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()

    End Sub
    Private Sub TChart1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

    End Sub
    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' Both axis-label flags are toggled together, and InitXY then GetGraphType are called only
        ' after both are updated.
        If ToolStripMenuItem17.Checked = True Then
            ToolStripMenuItem17.Checked = False
            DisplayAxesLabels = False
            DisplayAxesLabels1 = False
        Else
            ToolStripMenuItem17.Checked = True
            DisplayAxesLabels = True
            DisplayAxesLabels1 = True
        End If

        InitXY()

        GetGraphType()

    End Sub
    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        ' Each depth item sets the chart's 3D depth percentage (10, 25, 50 or 75) and turns on 3D
        ' pointers.
        Points1.Chart.Aspect.Chart3DPercent = 10
        Points1.Pointer.Draw3D = True
    End Sub
    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Points1.Chart.Aspect.Chart3DPercent = 25
        Points1.Pointer.Draw3D = True
    End Sub
    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = True
    End Sub
    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Points1.Chart.Aspect.Chart3DPercent = 75
        Points1.Pointer.Draw3D = True
    End Sub
    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ' Depth goes to 50 but pointers are drawn flat.
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = False
    End Sub
End Class
