''' <summary>
''' Symbol legend window. The graph windows write the legend (or the field list of a
''' classification diagram) straight into RichTextBoxPrintCtrl1; Print... prints it.
''' </summary>
Public Class SymbLeg1

    ' First character of the next page while printing.
    Private CheckPrint As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        CheckPrint = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Each call prints as much as fits on the page and returns where the next page starts.
        CheckPrint = RichTextBoxPrintCtrl1.Print(CheckPrint, RichTextBoxPrintCtrl1.TextLength, e)
        e.HasMorePages = (CheckPrint < RichTextBoxPrintCtrl1.TextLength)
    End Sub

End Class
