' Assigns rock names to grid rows from two composition values, Min1(i) and Min2(i), and in one
' routine a VolPlag value. It also switches the active window to the QAP plutonic diagram. Each
' naming routine takes a row index i and writes a name into DataB at column NameCol for that row.
' Later If blocks run after earlier ones and overwrite their result, so block order decides any
' overlap. The menu handler calls QAPFPlutonic, records the graph type in the state selected by
' the child window's Tag, and relabels the grid's header row.
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False whenever the QAP Plutonic menu item is chosen.
    ''' </summary>
    Private ᙆᙂ As Boolean

    ''' <summary>
    ''' Min1 picks a band (above 90, 40–90, 5–40, 10 or less) and Min2 picks the name within it. The
    ''' 10-or-less block runs last and overrides the 5–40 block: Min1 8 with Min2 97 first gives
    ''' Olivine Pyroxenite, then Pyroxenite. With Min1 8 and Min2 70, the middle branches of the
    ''' last block need Min1 at most 5, so Olivine Hornblende Pyroxenite stays.
    ''' </summary>
    Sub OlPxHbl(ByVal i)

        ' Any runtime error jumps to the handler, which only resets the cursor and returns,
        ' leaving whatever name was last written.
        On Error GoTo colorerr

        If Min1(i) > 90 Then
            DataB(NameCol, i) = "Dunite"
        End If
        If Min1(i) <= 90 And Min1(i) > 40 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Pyroxene Peridotite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Peridotite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Peridotite"
            End If
        End If
        If Min1(i) <= 40 And Min1(i) > 5 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Olivine Pyroxenite"
            ElseIf Min2(i) <= 95 And Min2(i) > 50 Then
                DataB(NameCol, i) = "Olivine Hornblende Pyroxenite"
            ElseIf Min2(i) <= 50 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Pyroxene Hornblendite "
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Olivine Hornblendite"
            End If
        End If
        If Min1(i) <= 10 Then
            If Min2(i) > 90 Then
                DataB(NameCol, i) = "Pyroxenite"
            ElseIf Min2(i) <= 90 And Min2(i) > 50 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Pyroxenite"
            ElseIf Min2(i) <= 50 And Min2(i) > 10 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblendite"
            ElseIf Min2(i) <= 10 Then
                DataB(NameCol, i) = "Hornblendite"
            End If
        End If

        ' This runs after all bands, so it prefixes whichever name is now in the cell, including
        ' one left from before when no band matched. For example, Min1 95 with VolPlag 5 gives
        ' Plagioclase Bearing Dunite. A VolPlag of 0 or above 10 adds nothing.
        If VolPlag(i) > 0 And VolPlag(i) <= 10 Then
            DataB(NameCol, i) = "Plagioclase Bearing " & DataB(NameCol, i)
        End If


        Exit Sub
colorerr:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Uses the same banding with different names. Within each If/ElseIf chain the first true test
    ''' wins. The final block covers only Min1 of 5 or less, so it never overlaps the 5–40 band.
    ''' </summary>
    Sub OlOPxCPx(ByVal i)
        On Error GoTo colorerr
        If Min1(i) > 90 Then
            DataB(NameCol, i) = "Dunite"
        End If
        If Min1(i) <= 90 And Min1(i) > 40 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Harzburgite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Lherzolite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Wehrlite"
            End If
        End If
        If Min1(i) <= 40 And Min1(i) > 5 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Olivine Orthopyroxenite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Websterite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Olivine Clinopyroxenite"
            End If
        End If
        If Min2(i) > 90 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Orthopyroxenite"
        ElseIf Min2(i) <= 90 And Min2(i) > 10 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Websterite"
        ElseIf Min2(i) <= 10 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Clinopyroxenite"
        ElseIf Min2(i) > 90 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Orthopyroxenite"
        End If
        Exit Sub
colorerr:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Bands are above 90, 65–90, 35–65 and 10–35. A Min1 of 10 or less matches none, and the cell
    ''' keeps its earlier text. In the 65–90 band, a Min2 of 7 meets the 5-to-95 test first and
    ''' gives Olivine Gabbro rather than Troctolite.
    ''' </summary>
    Sub PlagPxOL(ByVal i)
        On Error GoTo colorerr
        If Min1(i) > 90 Then
            DataB(NameCol, i) = "Anorthosite"
        End If
        If Min1(i) <= 90 And Min1(i) > 65 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbro"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Gabbro"
            ElseIf Min2(i) <= 10 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        If Min1(i) <= 65 And Min1(i) > 35 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbronorite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Gabbronorite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        If Min1(i) <= 35 And Min1(i) > 10 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Norite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Norite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        Exit Sub
colorerr:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same bands as PlagPxOL, plus a band for Min1 of 10 or less. In that band, Min1 7 with Min2
    ''' 70 meets no branch, because the middle tests also need Min1 at most 5, so the name is left
    ''' unchanged.
    ''' </summary>
    Sub PlagPxHbl(ByVal i)
        On Error GoTo colorerr
        If Min1(i) > 90 Then
            DataB(NameCol, i) = "Anorthosite"
        End If
        If Min1(i) <= 90 And Min1(i) > 65 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbro"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Gabbro"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        If Min1(i) <= 65 And Min1(i) > 35 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbronorite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Gabbronorite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        If Min1(i) <= 35 And Min1(i) > 10 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Norite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Norite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        If Min1(i) <= 10 Then
            If Min2(i) > 90 Then
                DataB(NameCol, i) = "Plagioclase Bearing Pyroxenite"
            ElseIf Min2(i) <= 90 And Min2(i) > 50 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Plagioclase Bearing Hornblende Pyroxenite"
            ElseIf Min2(i) <= 50 And Min2(i) > 10 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Plagioclase Bearing  Pyroxene Hornblendite"
            ElseIf Min2(i) <= 10 Then
                DataB(NameCol, i) = "Plagioclase Bearing  Hornblendite"
            End If
        End If
        Exit Sub
colorerr:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub QAPPlutonicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QAPPlutonicToolStripMenuItem.Click
        IgnoreMafics = False
        ᙆᙂ = False
        ' IgnoreMafics and ᙆᙂ are both set to False before QAPFPlutonic is called.
        QAPFPlutonic()
        ' Val turns the active child's Tag into a number (0 if it is not numeric), and CInt makes
        ' it the FState index. The status bar then shows the same graph type.
        FState(CInt(Val(ActiveMdiChild.Tag))).GraphType = "QAP Plutonic"
        ToolStripStatusLabel1.Text = FState(CInt(Val(ActiveMdiChild.Tag))).GraphType

        If Not Main Is Nothing Then
            ' The focused control of the active child is taken as the data grid, and row 1 is
            ' treated as its header row.
            Dim grd = CType(ActiveMdiChild.ActiveControl, Grid)
            If grd Is Nothing = False Then
                ' A column index of 0 counts as unassigned and is skipped. For this diagram the X,
                ' Y and Z columns are relabelled Q, A and P.
                If SampleCol <> 0 Then grd.Cell(1, SampleCol).Text = "Sample #"
                If NameCol <> 0 Then grd.Cell(1, NameCol).Text = "Rockname"
                If SymbolCol <> 0 Then grd.Cell(1, SymbolCol).Text = "Symbol"
                If ColorCol <> 0 Then grd.Cell(1, ColorCol).Text = "Color"
                If XCol <> 0 Then grd.Cell(1, XCol).Text = "Q"
                If YCol <> 0 Then grd.Cell(1, YCol).Text = "A"
                If ZCol <> 0 Then grd.Cell(1, ZCol).Text = "P"
            End If
        End If
    End Sub

End Class
