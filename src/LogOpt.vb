''' <summary>
''' Options of a log plot (Plot > Log Plot): the X and Y columns, log-log or log Y / linear X,
''' title, axes titles, sample labels and the axis scale. Plot sets XCol, YCol, GraphType "LogLog"
''' or "LogLinear", Title11, AxesTitle(), NoLabels, AutoPlotScale and MinXT1..MaxYT1 (the data
''' range when automatic), reads the active sheet (ReadGrid) and opens an XYGraph1 window.
''' </summary>
Public Class LogOpt

    Private Sub LogOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, XCol)
        DefCols.FillColumns(ComboBox2, YCol)
        TextBox1.Text = Title11
        RadioButton4.Checked = (GraphType = "LogLinear")
        CheckBox2.Checked = True
        TextBox4.Text = CStr(MinXT1)
        TextBox5.Text = CStr(MaxXT1)
        TextBox6.Text = CStr(MinYT1)
        TextBox7.Text = CStr(MaxYT1)
    End Sub

    ' The axis titles follow the headings of the chosen columns.
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox2.Text = DefCols.ColumnHeading(ComboBox1)
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        TextBox3.Text = DefCols.ColumnHeading(ComboBox2)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        TextBox4.Enabled = Not CheckBox2.Checked
        TextBox5.Enabled = Not CheckBox2.Checked
        TextBox6.Enabled = Not CheckBox2.Checked
        TextBox7.Enabled = Not CheckBox2.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any failure, such as having no active sheet window, ends here with the dialog open.
        On Error GoTo err_

        If ComboBox1.SelectedIndex < 1 Or ComboBox2.SelectedIndex < 1 Then
            MsgBox("Select the X and Y columns", MsgBoxStyle.Critical, "No Columns Selected")
            Exit Sub
        End If
        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        XCol = ComboBox1.SelectedIndex
        YCol = ComboBox2.SelectedIndex
        If RadioButton4.Checked Then GraphType = "LogLinear" Else GraphType = "LogLog"
        Title11 = Trim(TextBox1.Text)
        AxesTitle(1) = Trim(TextBox2.Text)
        AxesTitle(2) = Trim(TextBox3.Text)
        AxesTitle(3) = ""
        AxesTitle(4) = ""
        ' The "None" option turns sample labels off.
        If RadioButton1.Checked = True Then NoLabels = True Else NoLabels = False
        LinePlot = False
        AutoPlotScale = CheckBox2.Checked
        ' The Y axis is logarithmic in both kinds, the X axis in log-log only.
        If Not AutoPlotScale And (Val(TextBox6.Text) <= 0 Or (RadioButton3.Checked And Val(TextBox4.Text) <= 0)) Then
            MsgBox("The minimum of a log axis must be above 0", MsgBoxStyle.Exclamation, "Axis Scale")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        If Not AutoPlotScale Then
            MinXT1 = Val(TextBox4.Text)
            MaxXT1 = Val(TextBox5.Text)
            MinYT1 = Val(TextBox6.Text)
            MaxYT1 = Val(TextBox7.Text)
        End If
        PlotFile1 = False
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' An automatic scale spans the data: ReadGrid leaves the ranges of the X and Y columns in
        ' GlobXMin..GlobYMax.
        If AutoPlotScale Then
            MinXT1 = GlobXMin
            MaxXT1 = GlobXMax
            MinYT1 = GlobYMin
            MaxYT1 = GlobYMax
            ' A log axis starts above 0: its automatic minimum is the smallest positive value, so
            ' the window leaves out the samples at or below 0, which lie outside the axis.
            Dim K As Long
            For K = 1 To Num
                If Min2(K) > 0 And (MinYT1 <= 0 Or Min2(K) < MinYT1) Then MinYT1 = Min2(K)
                If RadioButton3.Checked And Min1(K) > 0 And (MinXT1 <= 0 Or Min1(K) < MinXT1) Then MinXT1 = Min1(K)
            Next
        End If

        ArrayCount3 = ArrayCount3 + 1
        ReDim XYPlot(ArrayCount3)
        XYPlot(ArrayCount3) = New XYGraph1
        XYPlot(ArrayCount3).Show()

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
