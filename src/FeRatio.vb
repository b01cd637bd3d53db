''' <summary>
''' Fe2O3/FeO ratio for the norms and recalculations. OK sets CIPW.FR (the ferric share of the
''' total iron as FeO), turns the iron split on (CIPW.CalcFr = -1), CalcLeBas when the ratio is to
''' be calculated from SiO2 and alkalis, and UseFeR when each sample's ratio from the TAS
''' classification (FE2O3Ratio1) is to be used. Cancel leaves the iron as entered (CalcFr = 0).
''' </summary>
Public Class FeRatio

    Private Sub FeRatio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        TextBox1.Text = CStr(CIPW.FR)
        RadioButton1.Checked = Not CalcLeBas
        RadioButton2.Checked = CalcLeBas
        ' The per-sample ratios exist only after a TAS classification has filled them.
        CheckBox1.Enabled = (FE2O3Ratio1 IsNot Nothing)
        CheckBox1.Checked = UseFeR And CheckBox1.Enabled
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Val reads the leading number only, so "0.15x" gives 0.15.
        If Val(TextBox1.Text) < 0 Or Val(TextBox1.Text) > 1 Then
            MsgBox("Enter a ratio from 0 to 1", MsgBoxStyle.Exclamation, "Fe Ratio")
            Exit Sub
        End If
        CIPW.FR = Val(TextBox1.Text)
        CalcLeBas = RadioButton2.Checked
        UseFeR = CheckBox1.Checked And CheckBox1.Enabled
        CIPW.CalcFr = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        UseFeR = False
        CIPW.CalcFr = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
