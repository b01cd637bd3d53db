''' <summary>
''' Options of a tectonic discrimination diagram (Plot > Discrimination Plot): the diagram, title,
''' axes titles and sample labels. Plot sets GraphType (the diagram's name, as in ClassOpt),
''' Title11, AxesTitle() and NoLabels, reads the active sheet (ReadGrid) and opens a TernGraph1
''' window for the ternary diagrams or an XYGraph1 window for the XY ones.
''' </summary>
Public Class DiscrimOpt

    ' Set by SelectedIndexChanged: the diagram chosen is a ternary one.
    Private Ternary As Boolean

    Private Sub DiscrimOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Title11
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("**Tectonic, Basalts**")
        ComboBox1.Items.Add("Nb/Zr/Y, Meschede, 1986")
        ComboBox1.Items.Add("MnO/TiO2/P2O5, Mullen, 1983")
        ComboBox1.Items.Add("Ti/Zr, PearceCann, 1973")
        ComboBox1.Items.Add("Ti/Zr/Y, PearceCann, 1973")
        ComboBox1.Items.Add("MgO/FeOt/Al2O3, Pearce et al, 1977")
        ComboBox1.Items.Add("**Tectonic, Granites**")
        ComboBox1.Items.Add("R1/R2, Batchelor and Bowden, 1985")
        ComboBox1.Items.Add("Rb/Hf/Ta, Harris et al, 1986")
        ComboBox1.Items.Add("Y+Nb vs Rb, Pearce et al, 1984")
        ComboBox1.Items.Add("Y vs Nb, Pearce et al, 1984")
        ComboBox1.Items.Add("Ta+Yb vs Rb, Pearce et al, 1984")
        ComboBox1.Items.Add("Yb vs Ta, Pearce et al, 1984")
        ' Index 0 is a group heading. Its SelectedIndexChanged matches no case, so no axes titles
        ' are filled, and OK rejects it until a diagram is chosen.
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the axes titles of the chosen diagram (the same titles as in ClassOpt).
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Reset first, so a heading, or any text not listed below, leaves Ternary False and keeps
        ' the previous titles.
        Ternary = False
        ' The cases must match the list texts exactly. A list item renamed only in Load keeps the
        ' old titles and would be plotted as XY.
        Select Case ComboBox1.Text
            Case "Nb/Zr/Y, Meschede, 1986"
                SetTitles("2xNb'", "Zr/4", "Y")
                Ternary = True
            Case "MnO/TiO2/P2O5, Mullen, 1983"
                SetTitles("TiO2", "10xMnO", "10xP2O5")
                Ternary = True
            Case "Ti/Zr, PearceCann, 1973"
                ' The two-axis diagrams pass an empty third title.
                SetTitles("Zr (ppm)", "Ti (ppm)", "")
            Case "Ti/Zr/Y, PearceCann, 1973"
                SetTitles("Ti/100", "Zr", "Yx3")
                Ternary = True
            Case "MgO/FeOt/Al2O3, Pearce et al, 1977"
                SetTitles("FeOt", "MgO", "Al2O3")
                Ternary = True
            Case "R1/R2, Batchelor and Bowden, 1985"
                SetTitles("R1=4*Si-11*(Na + K)-2*(Fe + Ti)", "R2=6*Ca+2*Mg+Al", "")
            Case "Rb/Hf/Ta, Harris et al, 1986"
                SetTitles("Rb/10", "Hf", "Ta*3")
                Ternary = True
            Case "Y+Nb vs Rb, Pearce et al, 1984"
                SetTitles("Y + Nb", "Rb", "")
            Case "Y vs Nb, Pearce et al, 1984"
                SetTitles("Y", "Nb", "")
            Case "Ta+Yb vs Rb, Pearce et al, 1984"
                SetTitles("Ta + Yb", "Rb", "")
            Case "Yb vs Ta, Pearce et al, 1984"
                SetTitles("Yb", "Ta", "")
        End Select
    End Sub

    ''' <summary>
    ''' The fourth title box is always cleared here, since none of these calls supplies one; the
    ''' user may still type it before OK.
    ''' </summary>
    Private Sub SetTitles(ByVal Title1 As String, ByVal Title2 As String, ByVal Title3 As String)
        TextBox2.Text = Title1
        TextBox3.Text = Title2
        TextBox4.Text = Title3
        TextBox5.Text = ""
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any runtime error jumps to err_, which only restores the cursor. The dialog stays open
        ' and no message is shown.
        On Error GoTo err_

        ' Group headings start with "**" and are not diagrams.
        If ComboBox1.Text = "" Or Microsoft.VisualBasic.Left(ComboBox1.Text, 2) = "**" Then
            MsgBox("Select a Diagram", MsgBoxStyle.Critical, "No Diagram Selected")
            Exit Sub
        End If
        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' GraphType carries the list text itself, so the graph windows must identify the diagram
        ' by this exact string.
        GraphType = ComboBox1.Text
        Title11 = Trim(TextBox1.Text)
        AxesTitle(1) = Trim(TextBox2.Text)
        AxesTitle(2) = Trim(TextBox3.Text)
        AxesTitle(3) = Trim(TextBox4.Text)
        AxesTitle(4) = Trim(TextBox5.Text)
        ' RadioButton1 turns the sample labels off.
        If RadioButton1.Checked = True Then NoLabels = True Else NoLabels = False
        LinePlot = False
        PlotFile1 = False
        Thisname = MDIForm1.ActiveMdiChild.Text
        ' ReadGrid fills Num from the active sheet. Num of 0 or less stops here, before any window
        ' opens, and leaves this dialog open.
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The matching counter is raised and the array is resized so that the new count is a valid
        ' index for the new window.
        If Ternary Then
            ArrayCount2 = ArrayCount2 + 1
            ReDim TernPlot1(ArrayCount2)
            TernPlot1(ArrayCount2) = New TernGraph1
            TernPlot1(ArrayCount2).Show()
        Else
            ArrayCount3 = ArrayCount3 + 1
            ReDim XYPlot(ArrayCount3)
            XYPlot(ArrayCount3) = New XYGraph1
            XYPlot(ArrayCount3).Show()
        End If

        ' The dialog closes only after a graph window has been shown.
        Cursor.Current = Cursors.Default
        Me.Close()
        Exit Sub
err_:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
