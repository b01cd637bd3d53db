''' <summary>
''' Import of a delimited text file (File > Import Text File...): OK sets Filename1, Delimiter1,
''' Skip1 and Filter1 and opens the file in a new sheet (OpenTextFile). The file types number as
''' in File > Open (2 .rok, 3 .csv, 4 .txt/.dat).
''' </summary>
Public Class Import1

    Private Sub Import1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' A comma file is read with a comma, the others with a tab, as File > Open does.
        If ComboBox1.SelectedIndex = 1 Then RadioButton2.Checked = True Else RadioButton1.Checked = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.FileName = TextBox1.Text
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(TextBox1.Text) = "" Then
            MsgBox("Select a file", MsgBoxStyle.Exclamation, "Import")
            Exit Sub
        End If
        If RadioButton5.Checked And TextBox2.Text = "" Then
            MsgBox("Enter the delimiter", MsgBoxStyle.Exclamation, "Import")
            Exit Sub
        End If
        Filename1 = Trim(TextBox1.Text)
        If RadioButton1.Checked Then Delimiter1 = vbTab
        If RadioButton2.Checked Then Delimiter1 = ","
        If RadioButton3.Checked Then Delimiter1 = ";"
        If RadioButton4.Checked Then Delimiter1 = " "
        If RadioButton5.Checked Then Delimiter1 = TextBox2.Text
        ' OpenTextFile keeps line n only when n >= Skip1, so skipping k lines takes Skip1 = k + 1.
        Skip1 = CShort(NumericUpDown1.Value) + 1
        Filter1 = ComboBox1.SelectedIndex + 2
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
