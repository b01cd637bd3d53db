' Chart window built around TChart1, with menu items, scroll bars and an AxisScroll tool declared
' as fields. When the form is activated it calls UpdateZOrder. When any close is requested, it
' asks the user to confirm. No keeps the form open. Yes lets the close go ahead and queues
' DisposeChart, which frees the chart and then the form.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is declared WithEvents, so methods of this class can attach to its events with
    ''' Handles clauses; Friend makes the field reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents E0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxisScroll1 As Steema.TeeChart.Tools.AxisScroll
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Activated fires each time the form becomes the active window, including when the user
    ''' switches back to it, so UpdateZOrder runs on every activation and not only the first.
    ''' </summary>
    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Call UpdateZOrder()

    End Sub

    ''' <summary>
    ''' FormClosing fires before the form closes, whether the user closes it or code calls Close, so
    ''' every close request goes through this confirmation.
    ''' </summary>
    Private Sub Form_Close(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim msg As String = "Exiting will delete all. Do you want to close the chart and delete all?"
        Dim caption As String = "Close chart?"
        Dim result = MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Cancel is set to False explicitly so the close goes ahead even if it arrived already set
        ' to True.
        If result = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        End If

        ' Exit Sub is needed here: without it, the dispose below would still be queued and would
        ' tear down a form the user chose to keep open.
        If result = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If

        ' This line is reached only on Yes, because a YesNo box returns nothing else. The chart
        ' and then the form are disposed once the close sequence has finished.
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf DisposeChart))
    End Sub

    ''' <summary>
    ''' This runs only through BeginInvoke, on the UI thread after the closing handler has returned.
    ''' The chart is disposed before the form itself.
    ''' </summary>
    Private Sub DisposeChart()
        TChart1.Dispose()
        MyBase.Dispose()
    End Sub

End Class
