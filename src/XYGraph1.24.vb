' Handles mouse and keyboard events on TChart1, and several handlers are empty. A series click
' sets axr and shows the clicked point. The chart Click handler reads axr and then clears it, so
' ទᙂ is deactivated only when no series click was recorded since the last chart click. The Delete
' key removes whichever drawn object is flagged by ᣞ or ᣟ.
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports FlexCell
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    Private Sub XYGraph1_StyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As System.Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw

    End Sub

    Private Sub TChart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TChart1.Click
        ' axr is reset afterwards so the next plain chart click deactivates ទᙂ again.
        If axr = False Then
            ទᙂ.Active = False
        End If
        axr = False
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As System.Object, ByVal series As Steema.TeeChart.Styles.Series, ByVal valueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries

        axr = True
        DisplayPoint(valueIndex, e.X, e.Y)
    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As System.Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText

        ' If looking up ᢢ at this index raises an error, the legend keeps its default text.
        On Error GoTo Finish
        e.Text = ᢢ(e.Index)
Finish:

    End Sub

    Private Sub TChart1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        ' Any error raised by the delete steps skips the remaining steps without notice.
        On Error GoTo Finish

        Select Case e.KeyCode
            Case Keys.Delete
                If ᣞ = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    ᣞ = False
                End If
                ' This check runs even if the line block above ran, so one Delete press can handle
                ' both flags.
                If ᣟ = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ណᙂ(ᣠ).Shape.Pen.Visible = True
                    ណᙂ(ᣠ).Shape.Pen.Color = System.Drawing.Color.Black
                    ណᙂ(ᣠ).Shape.Pen.Visible = False
                    ណᙂ(ᣠ).Shape.Transparent = True
                    ᣟ = False
                    ᣒ(ᣠ) = False
                    CompactObjects()
                    ᣟ = False
                End If
        End Select
Finish:

    End Sub

    Private Sub TChart1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TChart1.KeyPress

    End Sub

End Class
