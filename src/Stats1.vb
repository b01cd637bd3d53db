''' <summary>
''' Statistics of one column of the active sheet: Calculate copies the column into Min1, runs
''' CalcStats1 and shows MinVal1, MaxVal1, Mean1, Median1, StdDev1 and Sum1.
''' </summary>
Public Class Stats1

    Private Sub Stats1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, 5)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Long
        Dim Col As Integer = ComboBox1.SelectedIndex
        If Col < 1 Then Exit Sub
        ReadGrid()
        If Num < 2 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Statistics")
            Exit Sub
        End If
        ' ReadGrid sizes Min1 to the rows of the sheet; the chosen column replaces its values.
        ReDim Min1(Num)
        For i = 1 To Num
            Min1(i) = Val(DataB(Col, i))
        Next i
        CalcStats1()
        TextBox1.Text = CStr(MinVal1)
        TextBox2.Text = CStr(MaxVal1)
        TextBox3.Text = CStr(Mean1)
        TextBox4.Text = CStr(Median1)
        TextBox5.Text = CStr(StdDev1)
        TextBox6.Text = CStr(Sum1)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
