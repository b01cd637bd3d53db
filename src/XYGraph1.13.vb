Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form




    Private Sub DeleteAllDrawings()
        ' Disabled before the prompt, so it stays off even when the user answers No.
        ToolStripButton2.Enabled = False
        '---------------------------------------------------------
        ' DELETE ALL MARKERS
        '---------------------------------------------------------
        Dim Msg As String
        Dim Ans As Object
        Dim Title As String
        Dim ci As Integer
        Msg = "This will delete all. Do you want to delete all drawings and text?"    ' Define message.
        Title = "Delete All?"    ' Define title.
        ' Display message.
        Ans = MessageBox.Show(Msg, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ans = System.Windows.Forms.DialogResult.Yes Then    ' User chose Yes button.
        ElseIf Ans = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' The label array is read from index 1, so nSV is both the count and the last used slot.
        ' Resetting it to 0 below makes the next label start at 1 again.
        For ci = 1 To nSV ' Delete all text labels (placed by TChart1_MouseDown)
            Ilg(ci).EndEdit()
            Ilg(ci).Active = False
            Ilg(ci).Dispose()
            Ilg(ci).Invalidate()
        Next ci
        'delete magnifyer
        For ci = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(ci)
            DrawLine1.DeleteSelected()
        Next ci
        DrawLine1.Lines.Clear()
        'Code to delete all lines
        For ci = DrawLine5.Lines.Count - 1 To 1 Step -1
            DrawLine5.Lines.RemoveAt(ci)
        Next ci
        DrawLine5.Lines.Clear()
        'Code to delete all Arrows
        For ci = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(ci)
        Next ci
        DrawLine6.Lines.Clear()
        ᢥ = False
        ᣢ = False
        ᣡ = False
        ᣣ = False
        ᣤ = False
        ᥞ = False
        ᢦ = False
        ᢧ = False
        ᥝ = False
        ᙄᙂ = False
        ᙃᙂ = False
        Line2.Active = False
        ᝃᙂ = 0
        ᝑᙂ = 0
        ᙂᙂ = 0
        ᢨ = 0
        nSV = 0
        ᙰᙂ = 0
        ᢪ = 0
        ᥳ = 0
        awf = 0
        awh = 0
        ' Turned off so that dragging after a clear does not draw until Ellipse1 turns drawing on
        ' again.
        DrawLine1.EnableDraw = False
        ᣝ = False
        ᣞ = False
        ᣟ = False
        ᢣ = 0
    End Sub
    Public Sub Ellipse1()
        Call UnDoStatus()
        ' TChart1_MouseDown records an ellipse when DEllipse is set.
        DEllipse = True
        awz = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = avs
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Ellipse
        ' Enabled last, after pen and style are set, so the first drag already draws an ellipse in
        ' colour avs.
        DrawLine1.EnableDraw = True

    End Sub
    Public Sub ChangeFonts()
        ' Any error jumps to the end and leaves the earlier text settings unchanged.
        On Error GoTo ExitFonts
        FontDialog1.ShowColor = True
        ' Cancel in the dialog leaves the earlier text settings unchanged.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub


        ' A CancelSelect left set by another dialog is reset here so the next call starts clear.
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        ᤓ = FontDialog1.Font.Name
        ᤔ = FontDialog1.Font.Size
        ᤕ = FontDialog1.Font.Bold
        ᤖ = FontDialog1.Font.Italic
        ᤗ = FontDialog1.Font.Underline
        avt = FontDialog1.Color

ExitFonts:
    End Sub
    Public Sub SymbolText()
        On Error GoTo ExitSymbol
        Font2.ShowDialog()
        If Cancel1 = True Then
            Cancel1 = False
            Exit Sub
        Else
            Call UnDoStatus()
            ' The next click on the chart (TChart1_MouseDown, SetSymbol) places the symbol.
            SetSymbol = True
            ᙄᙂ = True
            LineFont = NewSymbolFont.Name
            LineSize = NewSymbolFont.Size
            FontBold = NewSymbolFont.Bold
            FontItalic = NewSymbolFont.Italic
            FontUnderLine = NewSymbolFont.Underline
            TextColor = NewSymbolColor
            ' An empty selection keeps the earlier SymbolType.
            If SelSymbol <> "" Then
                SymbolType = SelSymbol
            End If
        End If
ExitSymbol:

    End Sub
    Public Sub PenDraw1()
        Call UnDoStatus()

    End Sub

End Class
