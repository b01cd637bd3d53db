' Rescales, in place, a grid of sample values on a chart form, with rows keyed by element label
' and columns by record, and asks for confirmation before the form closes. NormSpider first
' multiplies the K, Na, Ti, Mn, Mg and P rows by fixed factors times 10000. It then divides
' recognised rows by per-label constants from the table chosen by SpiderNorm1, or by the per-row
' divisors in f1SpiderL when that value is "File". Labels in asSpider_Element and values in
' arSpider must be loaded before the call, and a second call rescales the already rescaled values
' again.
Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Dim aiSpider As Long
    ''' <summary>
    ''' Row labels read by NormSpider, indexed from 1 to match the row index of arSpider, so slot 0
    ''' is never read.
    ''' </summary>
    Dim asSpider_Element() As String
    Dim gl_lSpider_Elements As Single
    ''' <summary>
    ''' Per-row divisors used only by the "File" table, indexed by row; with 101 slots, a row index
    ''' above 100 raises an error that goes to ErrorTag.
    ''' </summary>
    Dim f1SpiderL(100) As Single
    ''' <summary>
    ''' Value grid indexed (row, column) from 1, rows matching asSpider_Element and columns being
    ''' records. Cells are Object, so the arithmetic on them is late-bound and a cell that cannot
    ''' act as a number raises an error.
    ''' </summary>
    Dim arSpider(,) As Object
    ''' <summary>
    ''' Runs two passes over every cell: a fixed multiply on a few labels, then a divide chosen by
    ''' SpiderNorm1. The second pass reads the values left by the first, so the order matters.
    ''' </summary>
    Sub NormSpider()
        ' Any runtime error (an index past an array bound, or a cell that cannot be used as a
        ' number) jumps to ErrorTag. The error is then passed on to the caller, and whatever rows
        ' and columns were already rescaled stay rescaled.
        On Error GoTo ErrorTag
        ' Both variables are Integer here, since one As clause covers the whole list.
        Dim colSpider, rowSpider As Integer
        ' Columns run from 1 to NumRecords; if NumRecords is below 1 the loop body never runs and
        ' nothing changes.
        For colSpider = 1 To NumRecords Step 1
            ' NumSymbols is rounded by CInt, so a value of 12.5 gives 12 rows under banker's
            ' rounding.
            For rowSpider = 1 To CInt(NumSymbols) Step 1
                ' Labels are matched as whole strings, so "k" or "K " matches no case and that row
                ' passes through this pass unchanged.
                Select Case asSpider_Element(rowSpider)
                Case "K"
                    ' Example: a K cell of 2 becomes 2 × 0.8301611194500411 × 10000, about
                    ' 16603.2. This happens whatever SpiderNorm1 holds, including "File" or an
                    ' unmatched value.
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.8301611194500411 * 10000
                Case "Na"
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.7416910185827992 * 10000
                Case "Ti"
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.5995083780982944 * 10000
                Case "Mn"
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.7855310606342244 * 10000
                Case "Mg"
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.6030358968251605 * 10000
                Case "P"
                    arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) * 0.43642096987134416 * 10000
                End Select
            Next rowSpider
        Next colSpider

        ' Any SpiderNorm1 value other than the five cases below leaves the grid as the first pass
        ' left it.
        Select Case SpiderNorm1
            Case "Morb"
                For colSpider = 1 To NumRecords Step 1
                    For rowSpider = 1 To CInt(NumSymbols) Step 1
                        ' Each row takes the first matching branch and at most one divide.
                        ' Continuing the K example, 16603.2 / 1245 gives about 13.34. Labels
                        ' outside this chain, such as La or Lu, keep their values.
                        If asSpider_Element(rowSpider) = "Rb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 2.0
                        ElseIf asSpider_Element(rowSpider) = "Sr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 120
                        ElseIf asSpider_Element(rowSpider) = "Ba" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 20
                        ElseIf asSpider_Element(rowSpider) = "Ti" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 8992
                        ElseIf asSpider_Element(rowSpider) = "Y" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 30
                        ElseIf asSpider_Element(rowSpider) = "Zr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 90
                        ElseIf asSpider_Element(rowSpider) = "Th" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.2
                        ElseIf asSpider_Element(rowSpider) = "Nb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 3.5
                        ElseIf asSpider_Element(rowSpider) = "Ta" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.18
                        ElseIf asSpider_Element(rowSpider) = "K" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 1245
                        ElseIf asSpider_Element(rowSpider) = "P" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 534
                        ElseIf asSpider_Element(rowSpider) = "Ce" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 10
                        ElseIf asSpider_Element(rowSpider) = "Th" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.2
                        ElseIf asSpider_Element(rowSpider) = "Sm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 3.3
                        ElseIf asSpider_Element(rowSpider) = "Yb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 3.4
                        End If
                    Next rowSpider
                Next colSpider
            ' Only P is also rescaled by the first pass, so here it is divided after the
            ' ×0.43642096987134416×10000 step. The remaining labels are divided straight from
            ' their loaded values, for example an La cell of 3.1 gives 3.1 / 0.31 = 10.
            Case "REEChon"
                For colSpider = 1 To NumRecords Step 1
                    For rowSpider = 1 To CInt(NumSymbols)
                        If asSpider_Element(rowSpider) = "P" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 534
                        ElseIf asSpider_Element(rowSpider) = "La" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.31
                        ElseIf asSpider_Element(rowSpider) = "Ce" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.808
                        ElseIf asSpider_Element(rowSpider) = "Pr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.122
                        ElseIf asSpider_Element(rowSpider) = "Nd" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.6
                        ElseIf asSpider_Element(rowSpider) = "Pm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 1.0
                        ElseIf asSpider_Element(rowSpider) = "Sm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.195
                        ElseIf asSpider_Element(rowSpider) = "Eu" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0735
                        ElseIf asSpider_Element(rowSpider) = "Gd" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.259
                        ElseIf asSpider_Element(rowSpider) = "Tb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0474
                        ElseIf asSpider_Element(rowSpider) = "Dy" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.322
                        ElseIf asSpider_Element(rowSpider) = "Ho" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0718
                        ElseIf asSpider_Element(rowSpider) = "Er" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.21
                        ElseIf asSpider_Element(rowSpider) = "Tm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0324
                        ElseIf asSpider_Element(rowSpider) = "Yb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.209
                        ElseIf asSpider_Element(rowSpider) = "Lu" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0322
                        End If
                    Next rowSpider
                Next colSpider
            ' This table matches "K2O" rather than "K", and the first pass rescales only "K", so a
            ' K2O row is divided by 0.4 from its loaded value while a K row is left as the first
            ' pass set it.
            Case "Org"
                For colSpider = 1 To NumRecords Step 1
                    For rowSpider = 1 To CInt(NumSymbols) Step 1
                        If asSpider_Element(rowSpider) = "K2O" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.4
                        ElseIf asSpider_Element(rowSpider) = "Rb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 4.0
                        ElseIf asSpider_Element(rowSpider) = "Ba" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 50
                        ElseIf asSpider_Element(rowSpider) = "Y" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 70
                        ElseIf asSpider_Element(rowSpider) = "Zr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 340
                        ElseIf asSpider_Element(rowSpider) = "Hf" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 9
                        ElseIf asSpider_Element(rowSpider) = "Nb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 10
                        ElseIf asSpider_Element(rowSpider) = "Ta" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.7
                        ElseIf asSpider_Element(rowSpider) = "Ce" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 35
                        ElseIf asSpider_Element(rowSpider) = "Th" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.8
                        ElseIf asSpider_Element(rowSpider) = "Sm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 9
                        ElseIf asSpider_Element(rowSpider) = "Yb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 8
                        End If
                    Next rowSpider
                Next colSpider
            ' This table covers K, Ti and P, so those rows get both the first-pass multiply and a
            ' divide. Example: a Ti cell of 1 becomes 5995.08 and then 5995.08 / 1300, about 4.61.
            Case "Prim"
                For colSpider = 1 To NumRecords Step 1
                    For rowSpider = 1 To CInt(NumSymbols) Step 1
                        If asSpider_Element(rowSpider) = "Cs" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.0079
                        ElseIf asSpider_Element(rowSpider) = "Rb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.635
                        ElseIf asSpider_Element(rowSpider) = "Ba" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 6.989
                        ElseIf asSpider_Element(rowSpider) = "Th" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.085
                        ElseIf asSpider_Element(rowSpider) = "U" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.021
                        ElseIf asSpider_Element(rowSpider) = "Nb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.713
                        ElseIf asSpider_Element(rowSpider) = "K" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 250
                        ElseIf asSpider_Element(rowSpider) = "La" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.687
                        ElseIf asSpider_Element(rowSpider) = "Ce" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 1.775
                        ElseIf asSpider_Element(rowSpider) = "Pb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.071
                        ElseIf asSpider_Element(rowSpider) = "Pr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.276
                        ElseIf asSpider_Element(rowSpider) = "Sr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 21.1
                        ElseIf asSpider_Element(rowSpider) = "P" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 95
                        ElseIf asSpider_Element(rowSpider) = "Nd" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 1.354
                        ElseIf asSpider_Element(rowSpider) = "Zr" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 11.2
                        ElseIf asSpider_Element(rowSpider) = "Sm" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.444
                        ElseIf asSpider_Element(rowSpider) = "Eu" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.168
                        ElseIf asSpider_Element(rowSpider) = "Ti" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 1300
                        ElseIf asSpider_Element(rowSpider) = "Dy" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.737
                        ElseIf asSpider_Element(rowSpider) = "Y" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 4.55
                        ElseIf asSpider_Element(rowSpider) = "Yb" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.493
                        ElseIf asSpider_Element(rowSpider) = "Lu" Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / 0.074
                        End If
                    Next rowSpider

                Next colSpider
            ' Every row is divided here, not just recognised labels, using f1SpiderL at that row's
            ' index.
            Case "File"
                For colSpider = 1 To NumRecords Step 1
                    For rowSpider = 1 To CInt(NumSymbols) Step 1
                        ' A zero divisor sets the cell to 0 instead of dividing, so a row with no
                        ' divisor shows 0 for every record.
                        If f1SpiderL(rowSpider) <> 0 Then
                            arSpider(rowSpider, colSpider) = arSpider(rowSpider, colSpider) / f1SpiderL(rowSpider)
                        Else
                            arSpider(rowSpider, colSpider) = 0
                        End If
                    Next rowSpider
                Next colSpider
        End Select
        Exit Sub
ErrorTag:
        ' Resets the mouse cursor before the error leaves, so a changed cursor set before the call
        ' does not stay after a failure.
        Cursor.Current = Cursors.Default
        ' Passes the error back to the caller, with no rollback of the cells already rescaled.
        Throw Err.GetException()
    End Sub

    Private Sub Spider_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Makes the form's place in its parent's z-order match its current position whenever the
        ' form is activated.
        Me.UpdateZOrder()
    End Sub

    Private Sub Spider_FormClosing(ByVal sender As Object, _
      ByVal e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim title As String = "Close chart?" ' Define title.
        Dim query As String = "Exiting will delete all. Do you want to close the chart and delete all?"
        ' The result is held as Object, so the comparisons below with DialogResult are made by
        ' late binding.
        Dim response As Object = MessageBox.Show(query, title, MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question)
        ' Show message box.
        If response = DialogResult.Yes Then
            ' Clears any cancel that an earlier handler may have set, so a Yes lets the close go
            ' ahead.
            e.Cancel = False
        End If
        If response = DialogResult.No Then
            ' A No keeps the form open and leaves before the chart is disposed, so nothing is
            ' lost.
            e.Cancel = True
            Exit Sub
        End If
        ' Reached only after a Yes. The chart is released first, then the form itself, which
        ' discards everything the window held once the close has finished.
        With TChart1
            .Dispose()
        End With
        ' BeginInvoke queues the Dispose so that it runs after this handler returns and the close
        ' completes. The IsDisposed check skips it if the form has already been disposed by then.
        Me.BeginInvoke(New MethodInvoker(Sub() If Not Me.IsDisposed Then Me.Dispose()))

    End Sub
End Class
