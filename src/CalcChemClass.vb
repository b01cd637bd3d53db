''' <summary>
''' Chemical classification (Geochem > Calc Chemical Classification): the data (active sheet, one
''' file or every .csv file of a folder), the classifications to run (ClassPlutonic, ClassVolc,
''' ClassUMafic, ClassTAS) and whether the minerals come from the CIPW norm (ShowNorms1) or from
''' modal data. OK sets these with Calcfromfile1, Usebatchfiles, CalcFilename1/CalcFolder1 and
''' Delimiter1 and Cancel1 = 0; Cancel sets Cancel1 = -1.
''' </summary>
Public Class CalcChemClass

    Private Sub CalcChemClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        CheckBox1.Checked = ClassPlutonic Or Not (ClassVolc Or ClassUMafic Or ClassTAS)
        CheckBox2.Checked = ClassVolc
        CheckBox3.Checked = ClassUMafic
        CheckBox4.Checked = ClassTAS
        RadioButton5.Checked = Not ShowNorms1 And (ClassPlutonic Or ClassVolc Or ClassUMafic Or ClassTAS)
        RadioButton4.Checked = Not RadioButton5.Checked
        ShowSource()
    End Sub

    Private Sub ShowSource()
        TextBox1.Enabled = Not RadioButton1.Checked
        Button1.Enabled = Not RadioButton1.Checked
        If RadioButton2.Checked Then TextBox1.Text = CalcFilename1
        If RadioButton3.Checked Then TextBox1.Text = CalcFolder1
        If RadioButton1.Checked Then TextBox1.Text = ""
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        ShowSource()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If RadioButton3.Checked Then
            FolderBrowserDialog1.SelectedPath = TextBox1.Text
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = FolderBrowserDialog1.SelectedPath
        Else
            OpenFileDialog1.FileName = TextBox1.Text
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not (CheckBox1.Checked Or CheckBox2.Checked Or CheckBox3.Checked Or CheckBox4.Checked) Then
            MsgBox("Select a classification", MsgBoxStyle.Critical, "No Classification Selected")
            Exit Sub
        End If
        If Not RadioButton1.Checked And Trim(TextBox1.Text) = "" Then
            MsgBox("Select a file or folder", MsgBoxStyle.Critical, "No File Selected")
            Exit Sub
        End If
        If RadioButton1.Checked And Main Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If

        ClassPlutonic = CheckBox1.Checked
        ClassVolc = CheckBox2.Checked
        ClassUMafic = CheckBox3.Checked
        ClassTAS = CheckBox4.Checked
        ShowNorms1 = RadioButton4.Checked

        Calcfromfile1 = Not RadioButton1.Checked
        Usebatchfiles = RadioButton3.Checked
        If RadioButton2.Checked Then CalcFilename1 = Trim(TextBox1.Text)
        If RadioButton3.Checked Then CalcFolder1 = Trim(TextBox1.Text) : FileType1 = "CSV"
        ' Files are read by Readfromfile with Delimiter1: comma for .csv, tab for the others.
        If Calcfromfile1 Then
            If RadioButton3.Checked Or LCase(System.IO.Path.GetExtension(CalcFilename1)) = ".csv" Then
                Delimiter1 = ","
            Else
                Delimiter1 = vbTab
            End If
        End If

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
