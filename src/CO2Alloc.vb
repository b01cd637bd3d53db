''' <summary>
''' CO2 allocation for the IUGS norm: OK sets CO2Allocation to a value of IUGSNorm.ECO2Usage.
''' Cancel sets CancelSelect = -1, so the caller drops the norm before placing it in a sheet.
''' </summary>
Public Class CO2Alloc

    Private Sub CO2Alloc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        Select Case CO2Allocation
            Case IUGSNorm.ECO2Usage.kCO2AsNaCarb
                RadioButton2.Checked = True
            Case IUGSNorm.ECO2Usage.kCO2AsCaMgFeCarb
                RadioButton3.Checked = True
            Case Else
                RadioButton1.Checked = True
        End Select
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If RadioButton1.Checked Then CO2Allocation = IUGSNorm.ECO2Usage.kCO2AsOthers
        If RadioButton2.Checked Then CO2Allocation = IUGSNorm.ECO2Usage.kCO2AsNaCarb
        If RadioButton3.Checked Then CO2Allocation = IUGSNorm.ECO2Usage.kCO2AsCaMgFeCarb
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CancelSelect = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
