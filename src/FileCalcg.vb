''' <summary>
''' File or folder for the batch calculations (FileProcOpt and ModalFileProc "Select Files"). OK
''' sets CalcFilename1 (one file) or CalcFolder1 (all files of the type in a folder),
''' Usebatchfiles, FileType1 ("CSV" or "ROK") and the matching Delimiter1 used by Readfromfile.
''' Cancel leaves them as they were.
''' </summary>
Public Class FileCalcg

    Private Sub FileCalcg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        RadioButton1.Checked = Not Usebatchfiles
        RadioButton2.Checked = Usebatchfiles
        RadioButton3.Checked = (FileType1 <> "ROK")
        RadioButton4.Checked = (FileType1 = "ROK")
        ShowPath()
    End Sub

    Private Sub ShowPath()
        If RadioButton2.Checked Then
            Label1.Text = "Folder:"
            TextBox1.Text = CalcFolder1
        Else
            Label1.Text = "File:"
            TextBox1.Text = CalcFilename1
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ShowPath()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If RadioButton2.Checked Then
            FolderBrowserDialog1.SelectedPath = TextBox1.Text
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = FolderBrowserDialog1.SelectedPath
        Else
            If RadioButton3.Checked Then
                OpenFileDialog1.Filter = "Comma Separated (*.csv)|*.csv|All Files (*.*)|*.*"
            Else
                OpenFileDialog1.Filter = "ZaldeTo Files (*.rok)|*.rok|All Files (*.*)|*.*"
            End If
            OpenFileDialog1.FileName = TextBox1.Text
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Usebatchfiles = RadioButton2.Checked
        If Usebatchfiles Then
            CalcFolder1 = Trim(TextBox1.Text)
        Else
            CalcFilename1 = Trim(TextBox1.Text)
        End If
        If RadioButton3.Checked Then
            FileType1 = "CSV"
            Delimiter1 = ","
        Else
            FileType1 = "ROK"
            Delimiter1 = vbTab
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
