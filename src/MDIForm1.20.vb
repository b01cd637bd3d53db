' Names plutonic and ultramafic rocks from modal mineral volumes, one sample per index j from 1 to
' Num. Both routines load samples from a file or from the grid, run CIPWFull with WT = 3, and stop
' early if the user cancelled. They then rescale chosen mineral volumes into the shared Min1 to
' Min4 arrays and write a rock name into DataB(NameCol, j). Last, they rewrite columns 5 to 13
' with the volumes and clear columns 14 to 100. The results are written back to the file, or the
' grid is rebuilt.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports TeeChart
Imports System.Math
Imports System.Drawing.Drawing2D

#End Region

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Going by the names it assigns, Min1 holds the quartz share, Min2 the alkali feldspar share,
    ''' Min3 the plagioclase share and Min4 the foid share of each sample as CIPWFull leaves them;
    ''' the routine rescales them and then walks QAPF field tests.
    ''' </summary>
    Public Sub QAPFPlutonicCModal()
        ' Any runtime error jumps to oops, which restores the cursor and shows the error. Names and columns
        ' already written for earlier samples stay as they are.
        On Error GoTo oops
        '
        'QAPF Modal Analysis - From CIPW Modes
        '
        ReDim DataD(100, Num)
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        ' The flag is set before CIPWFull so that it is already in effect during that call.
        IgnoreMafics = True
        ' Preserve keeps any volumes already stored while making sure indexes 1 to Num exist for
        ' the tests below.
        ReDim Preserve VolMafics(Num)
        ReDim Preserve VolAn(Num)
        ReDim Preserve VolOl(Num)
        WT = 3
        Call CIPWFull(WT)
        ' A value of -1 means the norm calculation was cancelled; it is reset to 0 so the next run
        ' is not cancelled too, and nothing is written.
        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub
        '
        ' Calculating Modes
        '
        Dim tmp As Single
        Dim i, j As Long
        For j = 1 To Num
            If Min4(j) = 0 Then
                tmp = Min1(j) + Min2(j) + Min3(j)
                Min1(j) = 100 * (Min1(j) / tmp)
                Min2(j) = 100 * (Min2(j) / tmp)
                Min3(j) = 100 * (Min3(j) / tmp)
                ' If both feldspars are zero, Min3 keeps its rescaled value of zero.
                If Min2(j) + Min3(j) > 0 Then Min3(j) = (Min3(j) / (Min2(j) + Min3(j))) * 100
            Else
                tmp = Min4(j) + Min2(j) + Min3(j)
                Min4(j) = 100 * (Min4(j) / tmp)
                Min2(j) = 100 * (Min2(j) / tmp)
                Min3(j) = 100 * (Min3(j) / tmp)
                If Min2(j) + Min3(j) > 0 Then Min3(j) = (Min3(j) / (Min2(j) + Min3(j))) * 100
            End If
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 10 Then DataB(NameCol, j) = "Alkali Feldspar Syenite"
            If Min1(j) >= 5 And Min1(j) <= 20 And Min3(j) <= 10 Then DataB(NameCol, j) = "Quartz Alkali Feldspar Syenite"
            If Min1(j) >= 20 And Min1(j) <= 60 And Min3(j) <= 10 Then DataB(NameCol, j) = "Alkali Feldspar Granite"
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 10 Then DataB(NameCol, j) = "Alkali Feldspar Syenite"
            If Min1(j) >= 5 And Min1(j) <= 20 And Min3(j) <= 10 Then DataB(NameCol, j) = "Quartz Alkali Feldspar Syenite"
            If Min1(j) >= 20 And Min1(j) <= 60 And Min3(j) <= 10 Then DataB(NameCol, j) = "Alkali Feldspar Granite"
            If Min1(j) >= 60 And Min1(j) <= 90 Then DataB(NameCol, j) = "Quartz Rich Granitoids"
            If Min1(j) > 90 Then DataB(NameCol, j) = "Quartzolite"
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Monzonite"
            If Min1(j) >= 5 And Min1(j) <= 20 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Quartz Monzonite"
            If Min1(j) >= 20 And Min1(j) <= 60 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Monzogranite"
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 35 And Min3(j) >= 10 And Min3(j) <= 35 Then DataB(NameCol, j) = "Syenite"
            If Min1(j) >= 5 And Min1(j) <= 20 And Min3(j) <= 35 And Min3(j) >= 10 And Min3(j) <= 35 Then DataB(NameCol, j) = "Quartz Syenite"
            If Min1(j) >= 20 And Min1(j) <= 60 And Min3(j) <= 35 And Min3(j) >= 10 And Min3(j) <= 35 Then DataB(NameCol, j) = "Syenogranite"
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Monzonite"
            If Min1(j) >= 5 And Min1(j) <= 20 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Quartz Monzonite"
            If Min1(j) <= 60 And Min1(j) >= 20 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Monzogranite"
            ' In the plagioclase-rich fields, the anorthite share of plagioclase picks the name.
            ' Example: VolAn=30 and VolPlag=50 gives 60, which is over 50, so the name is
            ' Monzogabbro.
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 90 And Min3(j) >= 65 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Monzodiorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Monzogabbro"
            End If
            If Min1(j) <= 20 And Min1(j) >= 5 And Min3(j) <= 90 And Min3(j) >= 65 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Quartz Monzodiorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Quartz Monzogabbro"
            End If
            If Min1(j) <= 60 And Min1(j) >= 20 And Min3(j) <= 90 And Min3(j) >= 65 Then DataB(NameCol, j) = "Granodiorite"
            If Min4(j) = 0 And Min1(j) <= 5 And Min3(j) <= 100 And Min3(j) >= 90 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Diorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Gabbro"
                ' Fewer than 10 percent mafics overrides the Diorite or Gabbro name just set.
                If VolMafics(j) < 10 Then DataB(NameCol, j) = "Anorthosite"
            End If
            If Min1(j) <= 20 And Min1(j) >= 5 And Min3(j) >= 90 And Min3(j) <= 100 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Quartz Diorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Quartz Gabbro"
                If VolMafics(j) < 10 Then DataB(NameCol, j) = "Quartz Anorthosite"
            End If
            ' Tonalite is set for mafics up to 50, and the next line overwrites it with
            ' Trondhjemite when mafics are 10 or less. Above 50, the quartz diorite and quartz
            ' gabbro names apply.
            If Min1(j) <= 60 And Min1(j) > 20 And Min3(j) >= 90 And Min3(j) <= 100 And VolMafics(j) <= 50 Then DataB(NameCol, j) = "Tonalite"
            If Min1(j) <= 60 And Min1(j) > 20 And Min3(j) >= 90 And Min3(j) <= 100 And VolMafics(j) <= 10 Then DataB(NameCol, j) = "Trondhjemite"
            If Min1(j) <= 60 And Min1(j) > 20 And Min3(j) >= 90 And Min3(j) <= 100 And VolMafics(j) > 50 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Quartz Diorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Quartz Gabbro"
            End If
            ' Samples without foids skip the foid rules by jumping to the Next. Each foid rule
            ' also needs Min1 to be exactly zero, and the foid branch above does not rescale Min1.
            If Min4(j) = 0 Then GoTo 10
            If Min1(j) = 0 And Min4(j) <= 10 And Min3(j) <= 10 Then DataB(NameCol, j) = "Foid-Bearing Alkali Feldspar Syenite"
            If Min1(j) = 0 And Min4(j) >= 10 And Min4(j) <= 60 And Min3(j) <= 10 Then DataB(NameCol, j) = "Foid Syenite"
            If Min1(j) = 0 And Min4(j) > 60 Then DataB(NameCol, j) = "Foidolite"
            If Min1(j) = 0 And Min4(j) <= 10 And Min3(j) <= 65 And Min3(j) >= 35 Then DataB(NameCol, j) = "Foid-Bearing Monzonite"
            If Min1(j) = 0 And Min4(j) >= 10 And Min4(j) <= 60 And Min3(j) <= 50 And Min3(j) > 10 Then DataB(NameCol, j) = "Foid Monzosyenite"
            If Min1(j) = 0 And Min4(j) <= 10 And Min3(j) <= 35 And Min3(j) >= 10 And Min3(j) <= 35 Then DataB(NameCol, j) = "Foid-Bearing Syenite"
            If Min1(j) = 0 And Min4(j) <= 10 And Min3(j) <= 90 And Min3(j) >= 65 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Foid-Bearing Monzodiorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Foid-Bearing Monzogabbro"
            End If
            If Min1(j) = 0 And Min4(j) <= 60 And Min4(j) >= 10 And Min3(j) <= 90 And Min3(j) >= 50 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Foid Monzodiorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Foid Monzogabbro"
            End If
            If Min1(j) = 0 And Min4(j) <= 10 And Min3(j) <= 100 And Min3(j) >= 90 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Foid-Bearing Diorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Foid-Bearing Gabbro"
                If VolMafics(j) <= 10 Then DataB(NameCol, j) = "Foid-Bearing Anorthosite"
            End If
            If Min1(j) = 0 And Min4(j) <= 60 And Min4(j) >= 10 And Min3(j) >= 90 And Min3(j) <= 100 Then
                If (VolAn(j) / VolPlag(j)) * 100 <= 50 Then DataB(NameCol, j) = "Foid Diorite"
                If (VolAn(j) / VolPlag(j)) * 100 > 50 Then DataB(NameCol, j) = "Foid Gabbro"
            End If
10:     Next j
        ' A second pass overrides names for foid-free samples with more than 90 percent mafics.
        ' Example: VolOl=25 and VolPyroxenes=60 gives Pyroxenite, and since olivine is at least 10
        ' the name becomes "Olivine Pyroxenite".
        For j = 1 To Num
            If Min4(j) = 0 Then
                If VolMafics(j) > 90 Then
                    If VolOl(j) > 40 Then
                        If VolOl(j) > 90 Then
                            DataB(NameCol, j) = "Dunite"
                        Else
                            DataB(NameCol, j) = "Peridotite"
                        End If
                    Else
                        If VolPyroxenes(j) > 50 Then
                            DataB(NameCol, j) = "Pyroxenite"
                        Else
                            DataB(NameCol, j) = "Hornblendite"
                        End If
                        If VolOl(j) >= 10 Then DataB(NameCol, j) = "Olivine " + DataB(NameCol, j)
                    End If
                Else
                    ' Below the ultramafic limit, a sample whose mafics plus plagioclase reach 95
                    ' and whose Min1 is 5 or less is renamed Gabbro.
                    If VolMaficsPlag(j) >= 95 And VolMafics(j) <= 90 And Min1(j) <= 5 Then DataB(NameCol, j) = "Gabbro"
                End If
            End If
        Next j
        ' Columns 5 to 13 are overwritten with the modal volumes and columns 14 to 100 are
        ' emptied. The F column is nepheline plus leucite.
        For j = 1 To Num
            For i = 14 To 100
                DataB(i, j) = ""
            Next i
            DataB(5, j) = CStr(VolQtz(j))
            DataB(6, j) = CStr(VolKf(j))
            DataB(7, j) = CStr(VolPlag(j))
            DataB(8, j) = CStr(VolNeph(j) + VolLeuc(j))
            DataB(9, j) = CStr(VolHbl(j))
            DataB(10, j) = CStr(VolCPx(j))
            DataB(11, j) = CStr(VolOPx(j))
            DataB(12, j) = CStr(VolPyroxenes(j))
            DataB(13, j) = CStr(VolOl(j))
        Next j
        ' The column titles are reset to match the layout just written, and NumCols = 13 makes
        ' later code see only these columns.
        For j = 14 To 100
            ColTitle(j) = ""
        Next j
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        ColTitle(9) = "Hornblende"
        ColTitle(10) = "Clinopyroxene"
        ColTitle(11) = "Orthopyroxene"
        ColTitle(12) = "Pyroxenes"
        ColTitle(13) = "Olivine"
        NumCols = 13
        ' In file mode the results go back to the file. Otherwise the grid is regenerated, and
        ' FormatAll is set before FormatData is called.
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call GenNew()
            FormatAll = True
            Call FormatData()
            Call PlaceText()
        End If
        Exit Sub
oops:
        '
        ' Error Trap
        '
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Each sample is routed by mafic and plagioclase volume to one ternary. Three volumes are
    ''' rescaled into Min1 to Min3, and the index j is passed to the matching naming routine, so
    ''' that routine reads the shared Min arrays.
    ''' </summary>
    Public Sub UMaficCModal()
        On Error GoTo oops
        '
        ' Ultramafic Center Modal
        '
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        WT = 3
        Call CIPWFull(WT)
        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub
        Dim tmp As Single
        Dim i, j As Long
        For j = 1 To Num
            ' The name is cleared first, so a sample that fits no branch is left unnamed, for
            ' example one with mafics under 35 and plagioclase at 90 or less.
            DataB(NameCol, j) = ""
            ' The branches are tested in order. Above 95 percent mafics, this branch is taken
            ' whatever the plagioclase content.
            If VolMafics(j) > 95 Then
                ' Samples without olivine use the olivine, pyroxene and hornblende ternary;
                ' samples with olivine use olivine, orthopyroxene and clinopyroxene. Example:
                ' Ol=40, OPx=30 and CPx=10 give tmp=80 and the shares 50, 37.5 and 12.5.
                If VolOl(j) <= 0 Then
                    Min1(j) = VolOl(j)
                    Min2(j) = VolPyroxenes(j)
                    Min3(j) = VolHbl(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call OlPxHbl(j)
                ElseIf VolOl(j) > 0 Then
                    Min1(j) = VolOl(j)
                    Min2(j) = VolOPx(j)
                    Min3(j) = VolCPx(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call OlOPxCPx(j)
                End If
            ElseIf VolMafics(j) >= 90 And VolPlag(j) >= 10 Then
                If VolOl(j) > 0 Then
                    Min1(j) = VolPlag(j)
                    Min2(j) = VolPyroxenes(j)
                    Min3(j) = VolOl(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call PlagPxOL(j)
                ElseIf VolOl(j) <= 0 Then
                    Min1(j) = VolPlag(j)
                    Min2(j) = VolPyroxenes(j)
                    Min3(j) = VolHbl(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call PlagPxHbl(j)
                End If
            ElseIf VolMafics(j) >= 90 And VolPlag(j) < 10 Then
                If VolOl(j) <= 0 Then
                    Min1(j) = VolOl(j)
                    Min2(j) = VolPyroxenes(j)
                    Min3(j) = VolHbl(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call OlPxHbl(j)
                ElseIf VolOl(j) > 0 Then
                    Min1(j) = VolOl(j)
                    Min2(j) = VolOPx(j)
                    Min3(j) = VolCPx(j)
                    tmp = Min1(j) + Min2(j) + Min3(j)
                    Min1(j) = 100 * (Min1(j) / tmp)
                    Min2(j) = 100 * (Min2(j) / tmp)
                    Min3(j) = 100 * (Min3(j) / tmp)
                    Call OlOPxCPx(j)
                End If
            ElseIf VolMafics(j) <= 90 And VolMafics(j) >= 35 And VolPlag(j) >= 10 Then
                Min1(j) = VolQtz(j)
                Min2(j) = VolKf(j)
                Min3(j) = VolPlag(j)
                tmp = Min1(j) + Min2(j) + Min3(j)
                Min1(j) = 100 * (Min1(j) / tmp)
                Min2(j) = 100 * (Min2(j) / tmp)
                Min3(j) = 100 * (Min3(j) / tmp)
                Call QAPFPlutonicC1(j)
            ElseIf VolPlag(j) > 90 Then
                DataB(NameCol, j) = "Anorthosite"
            End If
            ' The output uses the same column layout as QAPFPlutonicCModal, so both routines leave
            ' the grid in the same shape.
            For i = 14 To 100
                DataB(i, j) = ""
            Next i
            DataB(5, j) = CStr(VolQtz(j))
            DataB(6, j) = CStr(VolKf(j))
            DataB(7, j) = CStr(VolPlag(j))
            DataB(8, j) = CStr(VolNeph(j) + VolLeuc(j))
            DataB(9, j) = CStr(VolHbl(j))
            DataB(10, j) = CStr(VolCPx(j))
            DataB(11, j) = CStr(VolOPx(j))
            DataB(12, j) = CStr(VolPyroxenes(j))
            DataB(13, j) = CStr(VolOl(j))
        Next j
        For j = 14 To 100
            ColTitle(j) = ""
        Next j
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        ColTitle(9) = "Hornblende"
        ColTitle(10) = "Clinopyroxene"
        ColTitle(11) = "Orthopyroxene"
        ColTitle(12) = "Pyroxenes"
        ColTitle(13) = "Olivine"
        NumCols = 13
        ' The output step is the same as in QAPFPlutonicCModal: the file is written back, or the
        ' grid is rebuilt and formatted.
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call GenNew()
            FormatAll = True
            Call FormatData()
            Call PlaceText()
        End If
        Exit Sub
oops:
        '
        ' Error Trap
        '
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

End Class
