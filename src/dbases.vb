''' <summary>
''' Paths of the database programs started from the Databases menu. OK sets dbasePathmin,
''' dbasePathemin, dbasePathpet, dbasePathgchem, dbasePathrfmin and dbasePathxrd; the main window
''' saves them under Paths when it closes.
''' </summary>
Public Class dbases

    ''' <summary>
    ''' Fills the six boxes from the shared path variables in the same order that OK_Button_Click
    ''' writes them back, so each box and its variable must stay paired in both methods.
    ''' </summary>
    Private Sub dbases_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = dbasePathmin
        TextBox2.Text = dbasePathemin
        TextBox3.Text = dbasePathpet
        TextBox4.Text = dbasePathgchem
        TextBox5.Text = dbasePathrfmin
        TextBox6.Text = dbasePathxrd
    End Sub

    ''' <summary>
    ''' One handler serves all six Browse buttons. The sender picks the box to fill, and any sender
    ''' other than Button1 to Button5 falls through to TextBox6.
    ''' </summary>
    Private Sub Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click
        Dim Box As TextBox
        If sender Is Button1 Then
            Box = TextBox1
        ElseIf sender Is Button2 Then
            Box = TextBox2
        ElseIf sender Is Button3 Then
            Box = TextBox3
        ElseIf sender Is Button4 Then
            Box = TextBox4
        ElseIf sender Is Button5 Then
            Box = TextBox5
        Else
            Box = TextBox6
        End If
        ' The box's current path seeds the file dialog. If the dialog is cancelled, the box keeps
        ' its text.
        OpenFileDialog1.FileName = Box.Text
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Box.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The shared paths change only here, as trimmed box texts. Cancel closes without writing
        ' them, so edits and browsed files are dropped.
        dbasePathmin = Trim(TextBox1.Text)
        dbasePathemin = Trim(TextBox2.Text)
        dbasePathpet = Trim(TextBox3.Text)
        dbasePathgchem = Trim(TextBox4.Text)
        dbasePathrfmin = Trim(TextBox5.Text)
        dbasePathxrd = Trim(TextBox6.Text)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
