''' <summary>
''' Dialog that picks a classification scheme for file processing. It closes (the instance stays for
''' the next ShowDialog, which loads it again), and the caller reads the results from shared variables.
''' </summary>
Public Class ModalFileProc

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        FileCalcg.ShowDialog()

        If Usebatchfiles Then
            TextBox1.Text = CalcFolder1
        Else
            TextBox1.Text = CalcFilename1
        End If

    End Sub

    ''' <summary>
    ''' Cancel1 is reset on each load, and only the Cancel button sets it to -1.
    ''' </summary>
    Private Sub ModalFileProc_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'set cancel flag
        Cancel1 = 0

        'populate combo
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("**Plutonic**")
        ' Entries starting with "**" are group headings, not schemes. OK rejects them, and index 0
        ' is a heading, so the user must pick a scheme.
        ComboBox1.Items.Add("QAPF-Plutonic, IUGS")
        ComboBox1.Items.Add("OlOpxCpx-UMafic, IUGS")
        ComboBox1.Items.Add("OlPxHbl-UMafic, IUGS")
        ComboBox1.Items.Add("PlagPxOl-Gabbroic, IUGS")
        ComboBox1.Items.Add("PlagPxHbl-Gabbroic, IUGS")
        ComboBox1.Items.Add("PlagOPxCPx-Gabbroic, IUGS")
        ComboBox1.Items.Add("**Volcanic**")
        ComboBox1.Items.Add("QAPF-Volcanic, IUGS")
        ComboBox1.Items.Add("**Sedimentary**")
        ComboBox1.Items.Add("Sandstones, Selley, 1984")
        ComboBox1.Items.Add("Wackes, Pettijohn, 1975")

        'select first item
        ComboBox1.SelectedIndex = 0
        LinePlot = False

        'filename
        If Usebatchfiles = False Then
            TextBox1.Text = CalcFilename1
        Else  'for batch files, point to the EntireInputFolder
            TextBox1.Text = CalcFolder1
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ModalCalcType = ComboBox1.Text

        'check that a Modal calc type is chosen
        If ModalCalcType = "" Or ModalCalcType = " Not Defined" Or Strings.Left(ModalCalcType, 2) = "**" Then
            MsgBox("Select a Classification Scheme", MsgBoxStyle.Critical, "No Classification Selected")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Set only after a valid scheme is chosen.
        Calcfromfile1 = True
        Cancel1 = 0

        Me.Close()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Cancel1 = -1
        Me.Close()

    End Sub

End Class
