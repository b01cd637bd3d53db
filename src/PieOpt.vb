''' <summary>
''' Options of a pie chart (Plot > Pie Chart): title, the column of the values and name labels.
''' Plot sets GraphType "Pie Chart", Title11, XCol and NoLabels, reads the active sheet
''' (ReadGridPie) and opens a PieGraph1 window.
''' </summary>
Public Class PieOpt

    Private Sub PieOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Title11
        DefCols.FillColumns(ComboBox1, XCol)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error GoTo err_

        If ComboBox1.SelectedIndex < 1 Then
            MsgBox("Select the column of the values", MsgBoxStyle.Critical, "No Column Selected")
            Exit Sub
        End If
        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        XCol = ComboBox1.SelectedIndex
        GraphType = "Pie Chart"
        Title11 = Trim(TextBox1.Text)
        If CheckBox1.Checked = True Then NoLabels = False Else NoLabels = True
        LinePlot = False
        PlotFile1 = False
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGridPie()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Arraycount6 = Arraycount6 + 1
        ReDim PieChart(Arraycount6)
        PieChart(Arraycount6) = New PieGraph1
        PieChart(Arraycount6).Show()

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
