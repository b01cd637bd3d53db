''' <summary>
''' Options of a generic ternary or diamond plot (Plot > Ternary/Diamond Plot): the apex columns,
''' title, axes titles and sample labels. Plot sets XCol (top), YCol (left), ZCol (right), Z2Col
''' (bottom of a diamond), GraphType "Ternary1" or "Diamond", Title11, AxesTitle() and NoLabels,
''' reads the active sheet (ReadGrid) and opens a TernGraph1 window (a QAPFGraph1 window for the
''' four-component diamond), as ClassOpt does for its diagrams.
''' </summary>
Public Class TernaryOpt

    Private Sub TernaryOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, XCol)
        DefCols.FillColumns(ComboBox2, YCol)
        DefCols.FillColumns(ComboBox3, ZCol)
        DefCols.FillColumns(ComboBox4, Z2Col)
        TextBox1.Text = Title11
        RadioButton4.Checked = (GraphType = "Diamond")
        ShowDiamond()
    End Sub

    Private Sub ShowDiamond()
        ComboBox4.Enabled = RadioButton4.Checked
        TextBox5.Enabled = RadioButton4.Checked
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        ShowDiamond()
    End Sub

    ' The axis titles follow the headings of the chosen columns.
    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox3.SelectedIndexChanged, ComboBox4.SelectedIndexChanged
        If sender Is ComboBox1 Then TextBox2.Text = DefCols.ColumnHeading(ComboBox1)
        If sender Is ComboBox2 Then TextBox3.Text = DefCols.ColumnHeading(ComboBox2)
        If sender Is ComboBox3 Then TextBox4.Text = DefCols.ColumnHeading(ComboBox3)
        If sender Is ComboBox4 Then TextBox5.Text = DefCols.ColumnHeading(ComboBox4)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error GoTo err_

        If ComboBox1.SelectedIndex < 1 Or ComboBox2.SelectedIndex < 1 Or ComboBox3.SelectedIndex < 1 Or (RadioButton4.Checked And ComboBox4.SelectedIndex < 1) Then
            MsgBox("Select a column for each apex", MsgBoxStyle.Critical, "No Columns Selected")
            Exit Sub
        End If
        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        XCol = ComboBox1.SelectedIndex
        YCol = ComboBox2.SelectedIndex
        ZCol = ComboBox3.SelectedIndex
        If RadioButton4.Checked Then
            GraphType = "Diamond"
            Z2Col = ComboBox4.SelectedIndex
        Else
            GraphType = "Ternary1"
            Z2Col = 0
        End If
        Title11 = Trim(TextBox1.Text)
        AxesTitle(1) = Trim(TextBox2.Text)
        AxesTitle(2) = Trim(TextBox3.Text)
        AxesTitle(3) = Trim(TextBox4.Text)
        AxesTitle(4) = Trim(TextBox5.Text)
        If RadioButton1.Checked = True Then NoLabels = True Else NoLabels = False
        LinePlot = False
        PlotFile1 = False
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If GraphType = "Diamond" Then
            ArrayCount4 = ArrayCount4 + 1
            ReDim QAPFPlot(ArrayCount4)
            QAPFPlot(ArrayCount4) = New QAPFGraph1
            QAPFPlot(ArrayCount4).Show()
        Else
            ArrayCount2 = ArrayCount2 + 1
            ReDim TernPlot1(ArrayCount2)
            TernPlot1(ArrayCount2) = New TernGraph1
            TernPlot1(ArrayCount2).Show()
        End If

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
