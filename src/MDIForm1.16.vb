' These two menu handlers recompute geochemical analyses for the active child window, working on
' the shared DataB table. Each handler labels grid header cells 32–37 and calls ReadGrid. It then
' copies fixed DataB columns into per-row working arrays and writes the derived values back to
' DataB columns 31–37 as two-decimal strings. After that it calls GenNew and PlaceText and records
' the new graph type in the child's FState entry. The volatile-free handler first rescales the
' first eleven values of each row to sum to 100, while the other works on the values as stored.
Option Strict Off
Option Explicit On
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private w As ToolStripMenuItem

    Private Sub Recalculate100VolatileeFreeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Recalculate100VolatileeFreeToolStripMenuItem.Click
        Dim i(,) As Single
        Dim m() As Single
        Dim o() As Single
        Dim s() As Single
        Dim ab() As Single
        Dim ac() As Single
        Dim an() As Single
        Dim ap() As Single

        Dim as1 As Long
        On Error GoTo Errhand
        If Main IsNot Nothing Then
            ' CType throws if the active control is not a Grid, and a missing active child raises
            ' a null reference; either error jumps to Errhand, so this check only covers an active
            ' control of Nothing.
            Dim grid As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If grid IsNot Nothing Then
                With grid
                    ' The header order matches the DataB writes below: column 32 holds o, 33 s, 34
                    ' ab, 35 an, 36 ap and 37 ac.
                    .Cell(1, 32).Text = "K2O+Na2O"
                    .Cell(1, 33).Text = "FeOt"
                    .Cell(1, 34).Text = "MgRatio"
                    .Cell(1, 35).Text = "Felsic Index"
                    .Cell(1, 36).Text = "Mafic Index"
                    .Cell(1, 37).Text = "SIndex"
                End With
            End If
        End If

        ReadGrid()

        ' Num is the row count the loop walks; with no rows there is nothing to compute.
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Calculation Error")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        For as1 = 1 To Num
            ' Preserve may only grow the last dimension, so rows sit in the second index, and
            ' index 0 of every array stays unused.
            ReDim Preserve i(100, as1)
            ReDim Preserve m(as1)
            ReDim Preserve o(as1)
            ReDim Preserve s(as1)
            ReDim Preserve an(as1)
            ReDim Preserve ap(as1)
            ReDim Preserve ab(as1)
            ReDim Preserve ac(as1)
            ' Val turns blank or non-numeric cells into 0, so they count as zero in the totals.
            i(1, as1) = Val(DataB(5, as1))
            i(2, as1) = Val(DataB(6, as1))
            i(3, as1) = Val(DataB(7, as1))
            i(4, as1) = Val(DataB(8, as1))
            i(5, as1) = Val(DataB(9, as1))
            i(6, as1) = Val(DataB(10, as1))
            i(7, as1) = Val(DataB(11, as1))
            i(8, as1) = Val(DataB(12, as1))
            i(9, as1) = Val(DataB(13, as1))
            i(10, as1) = Val(DataB(14, as1))
            i(11, as1) = Val(DataB(15, as1))
            i(12, as1) = Val(DataB(16, as1))
            i(13, as1) = Val(DataB(17, as1))
            i(14, as1) = Val(DataB(18, as1))

            ' Entries 15–25 come from DataB columns out of column order (29, 28, 30, then 21, 20,
            ' 22–27).
            i(15, as1) = Val(DataB(29, as1)) 'Cr203
            i(16, as1) = Val(DataB(28, as1)) 'F2O2
            i(17, as1) = Val(DataB(30, as1)) 'V2O3

            i(18, as1) = Val(DataB(21, as1)) 'Rb
            i(19, as1) = Val(DataB(20, as1)) 'Th
            i(20, as1) = Val(DataB(22, as1)) '87Sr/86Sr
            i(21, as1) = Val(DataB(23, as1)) 'Sr
            i(22, as1) = Val(DataB(24, as1)) 'Za
            i(23, as1) = Val(DataB(25, as1)) 'Y
            i(24, as1) = Val(DataB(26, as1)) 'Ni
            i(25, as1) = Val(DataB(27, as1)) 'Cu

            i(26, as1) = 0
            'Calculate total %:
            m(as1) = 0
            ' The total covers only entries 1–11. If all eleven are zero, the Single divisions
            ' below yield NaN rather than raising an error.
            For j As Short = 1 To 11 '1 not 0 to end  of oxides
                m(as1) = i(j, as1) + m(as1)
            Next j
            m(as1) = m(as1)
            'Calculate volatile-free %:
            i(1, as1) = i(1, as1) * 100 / m(as1)
            ' Each of the eleven values is multiplied by 100/total. With a total of 80, a value of
            ' 40 becomes 50, so the eleven then sum to 100.
            i(2, as1) = i(2, as1) * 100 / m(as1)
            i(3, as1) = i(3, as1) * 100 / m(as1)
            i(4, as1) = i(4, as1) * 100 / m(as1)
            i(5, as1) = i(5, as1) * 100 / m(as1)
            i(6, as1) = i(6, as1) * 100 / m(as1)
            i(7, as1) = i(7, as1) * 100 / m(as1)
            i(8, as1) = i(8, as1) * 100 / m(as1)
            i(9, as1) = i(9, as1) * 100 / m(as1)
            i(10, as1) = i(10, as1) * 100 / m(as1)
            i(11, as1) = i(11, as1) * 100 / m(as1)
            ' All indices use the rescaled values, so they differ from those of TotalIncH2O for
            ' the same row.
            o(as1) = i(9, as1) + i(10, as1)             'k2o+na2o
            ' Example: i(4) = 11.134 and i(5) = 5 give 10 + 5 = 15. The ratio that follows weights
            ' i(7), i(4) and i(5) by 40.3, 159.69 (doubled) and 71.85.
            s(as1) = (i(4, as1) / 1.1134) + i(5, as1)
            'mg ratio
            ab(as1) = (100 * (i(7, as1) / 40.3)) / ((i(7, as1) / 40.3) + ((i(4, as1) / 159.69) * 2) + (i(5, as1) / 71.85))
            'felsic index
            an(as1) = ((o(as1)) / (o(as1) + i(8, as1))) * 100
            ' Example: i(4) = 5, i(5) = 3 and i(7) = 2 give 800 / 10 = 80.
            ap(as1) = (100 * (i(4, as1) + i(5, as1))) / (i(4, as1) + i(5, as1) + i(7, as1))
            ' With those values and o = 10, this gives 200 / 20 = 10.
            ac(as1) = (100 * i(7, as1)) / (i(7, as1) + i(4, as1) + i(5, as1) + o(as1))

            m(as1) = 0
            'Calculate total %, again:
            m(as1) = 0
            ' Summed again from the rescaled values, so column 31 shows 100 up to Single rounding.
            For j As Short = 1 To 11 '1 not 0 to end  of oxides
                m(as1) = i(j, as1) + m(as1)
            Next j
            m(as1) = m(as1)

            ' Entries 12–14 are not rescaled but are still rewritten, rounded to two decimals,
            ' into DataB columns 16–18.
            For j As Short = 1 To 14
                DataB(j + 4, as1) = Format(i(j, as1), "##0.00")
            Next j
            DataB(31, as1) = Format(m(as1), "##0.00")
            DataB(32, as1) = Format(o(as1), "##0.00")
            DataB(33, as1) = Format(s(as1), "##0.00")
            DataB(34, as1) = Format(ab(as1), "##0.00")
            DataB(35, as1) = Format(an(as1), "##0.00")
            DataB(36, as1) = Format(ap(as1), "##0.00")
            DataB(37, as1) = Format(ac(as1), "##0.00")
        Next as1
        ' Called only after every row is rewritten, so both calls see the complete updated DataB.
        GenNew()

        PlaceText()

        ' The child's Tag, read as a number, selects its FState entry.
        FState(Val(Me.ActiveMdiChild.Tag)).Edit1 = True
        ' The suffix is appended with no separator, and each run appends it again.
        Me.ActiveMdiChild.Text = Me.ActiveMdiChild.Text & "Volatile Free"
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Volatile Free"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Exit Sub
' An error skips GenNew, PlaceText and the state updates. Rows already processed keep their new
' values in DataB.
Errhand:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Derives the same indices from the unscaled values and totals 25 entries, including the trace
    ''' and isotope columns.
    ''' </summary>
    Private Sub TotalIncH2OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalIncH2OToolStripMenuItem.Click
        Dim i(,) As Single
        Dim m() As Single
        Dim o() As Single
        Dim s() As Single
        Dim ab() As Single
        Dim ac() As Single
        Dim an() As Single 'felsic N
        Dim ap() As Single 'mafic P
        Dim as1 As Long
        On Error GoTo Errhand
        If Main IsNot Nothing Then
            Dim grid As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If grid IsNot Nothing Then
                With grid
                    .Cell(1, 32).Text = "K2O+Na2O"
                    .Cell(1, 33).Text = "FeOt"
                    .Cell(1, 34).Text = "MgRatio"
                    .Cell(1, 35).Text = "Felsic Index"
                    .Cell(1, 36).Text = "Mafic Index"
                    .Cell(1, 37).Text = "SIndex"
                End With
            End If
        End If

        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Calculation Error")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        For as1 = 1 To Num
            ReDim Preserve i(100, as1)
            ReDim Preserve m(as1)
            ReDim Preserve o(as1)
            ReDim Preserve s(as1)
            ReDim Preserve an(as1)
            ReDim Preserve ap(as1)
            ReDim Preserve ab(as1)
            ReDim Preserve ac(as1)
            i(1, as1) = Val(DataB(5, as1))
            i(2, as1) = Val(DataB(6, as1))
            i(3, as1) = Val(DataB(7, as1))
            i(4, as1) = Val(DataB(8, as1))
            i(5, as1) = Val(DataB(9, as1))
            i(6, as1) = Val(DataB(10, as1))
            i(7, as1) = Val(DataB(11, as1))
            i(8, as1) = Val(DataB(12, as1))
            i(9, as1) = Val(DataB(13, as1))
            i(10, as1) = Val(DataB(14, as1))
            i(11, as1) = Val(DataB(15, as1))
            i(12, as1) = Val(DataB(16, as1))
            i(13, as1) = Val(DataB(17, as1))
            i(14, as1) = Val(DataB(18, as1))

            i(15, as1) = Val(DataB(29, as1)) 'Cr2O3
            i(16, as1) = Val(DataB(28, as1)) 'F2O2
            i(17, as1) = Val(DataB(30, as1)) 'V2O3
            i(18, as1) = Val(DataB(21, as1)) 'Rb
            i(19, as1) = Val(DataB(20, as1)) 'Th
            i(20, as1) = Val(DataB(22, as1)) 'Sr87/86
            i(21, as1) = Val(DataB(23, as1)) 'Sr
            i(22, as1) = Val(DataB(24, as1)) 'Za
            i(23, as1) = Val(DataB(25, as1)) 'Y
            i(24, as1) = Val(DataB(26, as1)) 'Ni
            i(25, as1) = Val(DataB(27, as1)) 'Cu
            ' Column 31 holds the total from any earlier run; it lands in entry 26, which the sum
            ' below does not reach.
            i(26, as1) = Val(DataB(31, as1)) 'F
            o(as1) = i(9, as1) + i(10, as1)             'k2o+na2o
            s(as1) = (i(4, as1) / 1.1134) + i(5, as1)
            'mg ratio
            ab(as1) = (100 * (i(7, as1) / 40.3)) / ((i(7, as1) / 40.3) + ((i(4, as1) / 159.69) * 2) + (i(5, as1) / 71.85))
            'felsic index
            an(as1) = ((o(as1)) / (o(as1) + i(8, as1))) * 100
            ap(as1) = (100 * (i(4, as1) + i(5, as1))) / (i(4, as1) + i(5, as1) + i(7, as1))
            ac(as1) = (100 * i(7, as1)) / (i(7, as1) + i(4, as1) + i(5, as1) + o(as1))

            m(as1) = 0

            ' Sums DataB columns 5–18 and 20–30 as read; column 19 is never read. Example: oxides
            ' summing to 98 plus traces summing to 2 give 100.
            For j As Short = 1 To 25

                m(as1) = i(j, as1) + m(as1)
            Next j
            m(as1) = m(as1)
            ' Only columns 31–37 are rewritten; the source columns 5–30 keep their original text.
            DataB(31, as1) = Format(m(as1), "##0.00")
            DataB(32, as1) = Format(o(as1), "##0.00")
            DataB(33, as1) = Format(s(as1), "##0.00")
            DataB(34, as1) = Format(ab(as1), "##0.00")
            DataB(35, as1) = Format(an(as1), "##0.00")
            DataB(36, as1) = Format(ap(as1), "##0.00")
            DataB(37, as1) = Format(ac(as1), "##0.00")
        Next as1

        GenNew()
        PlaceText()

        FState(Val(Me.ActiveMdiChild.Tag)).Edit1 = True
        ' As in the volatile-free handler, the suffix is appended again on each run.
        Me.ActiveMdiChild.Text = Me.ActiveMdiChild.Text & "Total w/H2O"
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Total w/H2O"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType

        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
