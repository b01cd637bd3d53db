''' <summary>
''' Symbol chooser for Edit > Symbol... in the graph windows (SymbolText). OK sets NewSymbolFont,
''' NewSymbolColor and SelSymbol (the chosen character; the caller copies it to SymbolType) and
''' Cancel1 = 0; Cancel sets Cancel1 = -1.
''' </summary>
Public Class Font2

    Private ChosenFont As Font
    Private ChosenColor As System.Drawing.Color

    Private Sub Font2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        Dim K As Integer
        If NewSymbolFont IsNot Nothing Then
            ChosenFont = NewSymbolFont
        Else
            ChosenFont = New Font("Minsymbol", 12)
        End If
        ChosenColor = NewSymbolColor
        ComboBox1.Items.Clear()
        For K = 33 To 255
            ComboBox1.Items.Add(CStr(Chr(K)))
        Next K
        ShowFont()
        ' The last symbol chosen is selected again.
        If SelSymbol <> "" AndAlso ComboBox1.Items.IndexOf(SelSymbol) >= 0 Then
            ComboBox1.SelectedIndex = ComboBox1.Items.IndexOf(SelSymbol)
        Else
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The list and the preview are drawn in the chosen font, so the glyphs show as they will be
    ''' plotted.
    ''' </summary>
    Private Sub ShowFont()
        Label2.Text = ChosenFont.Name & ", " & ChosenFont.SizeInPoints
        ComboBox1.Font = New Font(ChosenFont.FontFamily, 12, ChosenFont.Style)
        Label4.Font = New Font(ChosenFont.FontFamily, 48, ChosenFont.Style)
        Label4.ForeColor = ChosenColor
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Label4.Text = ComboBox1.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FontDialog1.Font = ChosenFont
        FontDialog1.Color = ChosenColor
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ChosenFont = FontDialog1.Font
            ChosenColor = FontDialog1.Color
            ShowFont()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        NewSymbolFont = ChosenFont
        NewSymbolColor = ChosenColor
        SelSymbol = ComboBox1.Text
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
