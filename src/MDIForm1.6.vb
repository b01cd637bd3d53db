' Menu handlers on the MDI parent that act on the FlexCell grid holding focus in the active child
' window. Two of them print: one opens the page setup dialog, and the other opens it and prints
' only on OK. Each heading handler blanks row 1 in columns 1 to 100 and stores a graph-type string
' in the FState entry chosen by the child's Tag. It then copies that string to the status bar and
' writes its own column headings into row 1. Every handler does nothing while Main is Nothing, so
' a grid's headings and its FState graph type change together or not at all.
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

#Region "View Menu"
    ''' <summary>
    ''' Opens the page setup dialog for the focused grid. Its result is not checked, so OK and
    ''' Cancel both just return.
    ''' </summary>
    Private Sub PrintSetupToolStripMenuItem_Click(
              ByVal sender As System.Object,
              ByVal e As System.EventArgs) Handles PrintSetupToolStripMenuItem.Click
        Try
            If Not Main Is Nothing Then
                ' CType passes Nothing through, so a child with no focused control skips the
                ' dialog. A focused control of another type makes CType throw, and no active child
                ' makes the ActiveControl read throw. Both cases end in the Catch below.
                Dim grid As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
                If Not grid Is Nothing Then
                    grid.ShowPageSetupDialog()
                End If
            End If

        Catch ex As Exception
            ' Any failure is reported as a critical message box, and the handler returns without
            ' touching the grid.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Print button: page setup comes first, and printing happens only after the user confirms it.
    ''' </summary>
    Private Sub butPrint_Click(
           ByVal sender As System.Object,
           ByVal e As System.EventArgs) Handles butPrint.Click
        Try
            If Not Main Is Nothing Then
                ' The same CType lookup as in page setup, so a missing child or a non-grid focus
                ' is reported by the Catch rather than skipped.
                Dim grid As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
                If Not grid Is Nothing Then
                    ' The page setup dialog doubles as the print confirmation. Cancel or closing
                    ' it skips Print entirely.
                    If grid.ShowPageSetupDialog() = DialogResult.OK Then
                        grid.Print()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors from page setup or from printing end here as a message box. Nothing is
            ' retried.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region


    
    ''' <summary>
    ''' Charnockites layout. Its headings Q, A and P in columns 5 to 7 match the QAP-Volcanic
    ''' layout, so only the stored GraphType string tells the two apart.
    ''' </summary>
    Private Sub CharnockitesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharnockitesToolStripMenuItem.Click

        ' A Short is wide enough for the 1 to 100 column loop below.
        Dim Counter As Short
        ' AndAlso short-circuits, so ActiveMdiChild is never read while Main is Nothing, and
        ' TryCast never runs against a missing child.
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            ' Only a focused grid gets headings. The Nothing test covers a child with no focused
            ' control or a focused control of another type.
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                ' Clearing first keeps headings from a wider earlier layout from surviving past
                ' this one's last column. For example, Whole Rock's headings up to column 93 would
                ' remain otherwise. Only row 1 is blanked; the data rows keep their values.
                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The child's Tag picks the FState entry: a Tag of "2" gives Val 2 and so
                ' FState(2). The graph type is stored before any headings are written.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Charnockites"

                ' The status bar reads back the value just stored, so it always shows the same
                ' string as the FState entry.
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                ' Columns 1 to 4 hold the same four headings in every layout here, so composition
                ' columns always begin at column 5.
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Q"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"


            End If
        End If

    End Sub

    
    ''' <summary>
    ''' Plutonic melilite layout. Its headings Mel, Ol and CPx match the Volcanic handler below, and
    ''' only the GraphType string differs.
    ''' </summary>
    Private Sub PlutonicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlutonicToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                ' Blanks row 1 in columns 1 to 100, so nothing from an earlier layout remains
                ' beyond column 7.
                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' This string, stored per child through its Tag, is the only thing that separates
                ' this layout from Melilite-Volcanic.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Melilite-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                ' Three components fill columns 5 to 7. Column 8 keeps the blank written by the
                ' clear loop.
                grid.Cell(1, 5).Text = "Mel"
                grid.Cell(1, 6).Text = "Ol"
                grid.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Volcanic melilite layout, built exactly like the Plutonic one apart from the graph-type
    ''' string.
    ''' </summary>
    Private Sub VolcanicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VolcanicToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' Both this FState entry and the status bar receive "Melilite-Volcanic".
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Melilite-Volcanic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Mel"
                grid.Cell(1, 6).Text = "Ol"
                ' Column 7 is the last heading here. Columns 8 to 100 stay blank from the loop
                ' above.
                grid.Cell(1, 7).Text = "CPx"

            End If
        End If
    End Sub

    ''' <summary>
    ''' QAPF-Plutonic layout with four components, so it writes one column more than the
    ''' three-component layouts.
    ''' </summary>
    Private Sub QAPPlutonicToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPPlutonicToolStripMenuItem1.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The stored string ends in "-Plutonic", which separates it from the QAPF-Volcanic
                ' handler that writes the same headings.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAPF-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Q"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"
                ' Only the two QAPF layouts use column 8. Switching from one of them to a
                ' three-component layout clears it through the 100-column loop.
                grid.Cell(1, 8).Text = "F"

            End If
        End If

    End Sub

    ''' <summary>
    ''' FAP-Plutonic layout. F comes first in columns 5 to 7, in the order F, A, P.
    ''' </summary>
    Private Sub FAPPlutonicToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FAPPlutonicToolStripMenuItem2.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then

            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If Not grid Is Nothing Then

                For Counter = 1 To 100  'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The only difference from FAP-Volcanic is this string; both write F, A and P.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType  'update status bar with current graph type


                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "F"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Gabbroic layout with Plag, Px and Ol in columns 5 to 7.
    ''' </summary>
    Private Sub PlagPxOlToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagPxOlToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then

            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The stored string carries the "-Gabbroic" suffix that the three Plag layouts
                ' share.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxOl-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType              'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Plag"
                grid.Cell(1, 6).Text = "Px"
                grid.Cell(1, 7).Text = "Ol"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same as the PlagPxOl layout except that column 7 holds Hbl instead of Ol.
    ''' </summary>
    Private Sub PlagPxHblToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagPxHblToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The graph-type string changes with the third component, so each Plag layout
                ' stores a distinct value.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxHbl-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType       'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Plag"
                grid.Cell(1, 6).Text = "Px"
                grid.Cell(1, 7).Text = "Hbl"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits pyroxene into OPx and CPx columns, keeping Plag in column 5.
    ''' </summary>
    Private Sub PlagOpxCpxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagOpxCpxToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The exact spelling here is what the FState entry and the status bar receive.
                ' Changing it changes both.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagOPxCPx-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Plag"
                grid.Cell(1, 6).Text = "OPx"
                grid.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ultramafic layout with Ol, OPx and CPx in columns 5 to 7.
    ''' </summary>
    Private Sub OlOpxCpxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OlOpxCpxToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' The "-UMafic" suffix is shared with the OlPxHbl layout below.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "OlOPxCPx-UMafic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Ol"
                grid.Cell(1, 6).Text = "OPx"
                grid.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ultramafic layout with Ol, Px and Hbl. It mirrors OlOpxCpx but uses a single Px column.
    ''' </summary>
    Private Sub OlPxHblToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OlPxHblToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    grid.Cell(1, Counter).Text = ""

                Next Counter

                ' Stored and shown as "OlPxHbl-UMafic".
                FState(Val(ActiveMdiChild.Tag)).GraphType = "OlPxHbl-UMafic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Ol"
                grid.Cell(1, 6).Text = "Px"
                grid.Cell(1, 7).Text = "Hbl"

            End If
        End If

    End Sub

    ''' <summary>
    ''' QAPF-Volcanic layout. Its four headings in columns 5 to 8 match QAPF-Plutonic.
    ''' </summary>
    Private Sub QAPFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPFToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                ' The same 100-column clear as the other layouts, so a prior layout wider than 8
                ' columns does not show through.
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter
                ' Only this string separates the volcanic QAPF layout from the plutonic one.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAPF-Volcanic"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Q"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"
                grid.Cell(1, 8).Text = "F"
            End If
        End If
    End Sub

    ''' <summary>
    ''' QAP-Volcanic layout with three components, without the F column that QAPF-Volcanic adds.
    ''' </summary>
    Private Sub QAPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter
                ' Column 8 is left blank by the clear loop, which matters when switching here from
                ' a QAPF layout.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAP-Volcanic"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Q"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"
            End If
        End If

    End Sub


    ''' <summary>
    ''' FAP-Volcanic layout, with F first in columns 5 to 7 as in FAP-Plutonic.
    ''' </summary>
    Private Sub FAPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FAPToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter
                ' The "-Volcanic" suffix is the only difference from the plutonic FAP layout.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP-Volcanic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "F"
                grid.Cell(1, 6).Text = "A"
                grid.Cell(1, 7).Text = "P"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sandstone layout with Quartz, Clay and Feldspar, using full words as headings rather than
    ''' abbreviations.
    ''' </summary>
    Private Sub SandstonesQtzClayFeldsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SandstonesQtzClayFeldsToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter
                ' Stored and shown as "QtzClayFelds-Sandstones".
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzClayFelds-Sandstones"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type

                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Quartz"
                grid.Cell(1, 6).Text = "Clay"
                grid.Cell(1, 7).Text = "Feldspar"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second sandstone layout. Quartz, Feldspar and "Lithic Fragments" fill columns 5 to 7.
    ''' </summary>
    Private Sub SandstonesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SandstonesToolStripMenuItem1.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter


                ' The "2" suffix separates this sandstone graph type from the QtzClayFelds one
                ' above.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzFeldsLithic-Sandstones2"


                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Quartz"
                grid.Cell(1, 6).Text = "Feldspar"
                ' The only heading here written out in full with a space.
                grid.Cell(1, 7).Text = "Lithic Fragments"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Arenite layout with Quartz, Feldspar and RF in columns 5 to 7.
    ''' </summary>
    Private Sub ArenitesQtzFEldsRFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArenitesQtzFEldsRFToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter


                ' Stored and shown as "QtzFeldsRF-Arenites".
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzFeldsRF-Arenites"


                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Quartz"
                grid.Cell(1, 6).Text = "Feldspar"
                grid.Cell(1, 7).Text = "RF"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Wacke layout. Its headings are identical to the Arenites layout, so only the stored graph
    ''' type differs.
    ''' </summary>
    Private Sub WackesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WackesToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not grid Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    grid.Cell(1, Counter).Text = ""
                Next Counter

                ' "Wackes" is the whole string, with no hyphenated suffix as most other layouts
                ' have.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Wackes"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                grid.Cell(1, 2).Text = "Rockname"
                grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                grid.Cell(1, 4).Text = "Color"
                grid.Cell(1, 5).Text = "Quartz"
                grid.Cell(1, 6).Text = "Feldspar"
                grid.Cell(1, 7).Text = "RF"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Whole Rock layout. Its guards, written as early exits, also skip a missing child or a non-grid control. It
    ''' fills columns 1 to 93, the widest layout, which sets the lower bound for the 100-column
    ''' clear.
    ''' </summary>
    Private Sub InsertWholeRockHeadingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertWholeRockHeadingsToolStripMenuItem.Click

        ' Early exit replaces the nested If blocks used by the other handlers. The checks and
        ' their order are the same.
        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim counter As Short
        Dim grid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

        If grid Is Nothing Then Exit Sub

        ' Columns 94 to 100 remain blank after this layout, because the headings below stop at 93.
        For counter = 1 To 100 'eliminate existing columns

            grid.Cell(1, counter).Text = ""

        Next counter

        ' Stored and shown as "Whole Rock", the one graph-type string here containing a space.
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Whole Rock"

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType       'update status bar with current graph type

        grid.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
        grid.Cell(1, 2).Text = "Rockname"
        grid.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
        grid.Cell(1, 4).Text = "Color"
        ' Columns 5 to 31 hold oxides and volatiles, ending with Total in column 31.
        grid.Cell(1, 5).Text = "SiO2"
        grid.Cell(1, 6).Text = "TiO2"
        grid.Cell(1, 7).Text = "Al2O3"
        grid.Cell(1, 8).Text = "Fe2O3"
        grid.Cell(1, 9).Text = "FeO"
        grid.Cell(1, 10).Text = "MnO"
        grid.Cell(1, 11).Text = "MgO"
        grid.Cell(1, 12).Text = "CaO"
        grid.Cell(1, 13).Text = "Na2O"
        grid.Cell(1, 14).Text = "K2O"
        ' The column index, not the statement order, decides placement. P2O5 in column 15
        ' therefore sits before H2O+ in 16 and H2O- in 17.
        grid.Cell(1, 16).Text = "H2O+"
        grid.Cell(1, 17).Text = "H2O-"
        grid.Cell(1, 15).Text = "P2O5"
        grid.Cell(1, 18).Text = "CO2"
        grid.Cell(1, 19).Text = "Other"
        grid.Cell(1, 20).Text = "ZrO2"
        grid.Cell(1, 21).Text = "Cr2O3"
        grid.Cell(1, 22).Text = "V2O3"
        grid.Cell(1, 23).Text = "NiO"
        grid.Cell(1, 24).Text = "CoO"
        grid.Cell(1, 25).Text = "BaO"
        grid.Cell(1, 26).Text = "SrO"
        grid.Cell(1, 27).Text = "Rb2O"
        ' Written out of order as well: F lands in column 28 ahead of Cl in column 29.
        grid.Cell(1, 29).Text = "Cl"
        grid.Cell(1, 28).Text = "F"
        grid.Cell(1, 30).Text = "S"
        grid.Cell(1, 31).Text = "Total"

        ' Columns 32 to 37 carry headings for derived values such as K2O+Na2O and FeOt.
        grid.Cell(1, 32).Text = "K2O+Na2O"
        grid.Cell(1, 33).Text = "FeOt"
        grid.Cell(1, 34).Text = "MgRatio"
        grid.Cell(1, 35).Text = "Felsic Index"
        grid.Cell(1, 36).Text = "Mafic Index"
        grid.Cell(1, 37).Text = "SIndex"

        ' Columns 38 to 88 carry single-element headings, starting with Rb.
        grid.Cell(1, 38).Text = "Rb"
        grid.Cell(1, 39).Text = "Cs"
        grid.Cell(1, 40).Text = "Sr"
        grid.Cell(1, 41).Text = "Ba"
        grid.Cell(1, 42).Text = "Y"
        grid.Cell(1, 43).Text = "Zr"
        grid.Cell(1, 44).Text = "Hf"
        grid.Cell(1, 45).Text = "V"
        grid.Cell(1, 46).Text = "Nb"
        grid.Cell(1, 47).Text = "Ta"
        grid.Cell(1, 48).Text = "Cr"
        grid.Cell(1, 49).Text = "Co"
        grid.Cell(1, 50).Text = "Ni"
        grid.Cell(1, 51).Text = "Cu"
        grid.Cell(1, 52).Text = "Zn"
        grid.Cell(1, 53).Text = "Ga"
        grid.Cell(1, 54).Text = "As"
        grid.Cell(1, 55).Text = "Mo"
        grid.Cell(1, 56).Text = "W"
        grid.Cell(1, 57).Text = "Ru"
        grid.Cell(1, 58).Text = "Rh"
        grid.Cell(1, 59).Text = "Pd"
        grid.Cell(1, 60).Text = "Re"
        grid.Cell(1, 61).Text = "Os"
        grid.Cell(1, 62).Text = "Ir"
        grid.Cell(1, 63).Text = "Pt"
        grid.Cell(1, 64).Text = "Ag"
        grid.Cell(1, 65).Text = "Sn"
        grid.Cell(1, 66).Text = "Sb"
        grid.Cell(1, 67).Text = "Au"
        grid.Cell(1, 68).Text = "Hg"
        grid.Cell(1, 69).Text = "Pb"
        grid.Cell(1, 70).Text = "Bi"
        grid.Cell(1, 71).Text = "La"

        ' The headings run on by index from La in column 71. Th, Pa and U in columns 74 to 76 sit
        ' between Pr and Nd.
        grid.Cell(1, 72).Text = "Ce"
        grid.Cell(1, 73).Text = "Pr"
        grid.Cell(1, 74).Text = "Th"
        grid.Cell(1, 75).Text = "Pa"
        grid.Cell(1, 76).Text = "U"
        grid.Cell(1, 77).Text = "Nd"
        grid.Cell(1, 78).Text = "Pm"
        grid.Cell(1, 79).Text = "Sm"
        grid.Cell(1, 80).Text = "Eu"
        grid.Cell(1, 81).Text = "Gd"
        grid.Cell(1, 82).Text = "Tb"
        grid.Cell(1, 83).Text = "Dy"
        grid.Cell(1, 84).Text = "Ho"
        grid.Cell(1, 85).Text = "Er"
        grid.Cell(1, 86).Text = "Tm"
        grid.Cell(1, 87).Text = "Yb"
        grid.Cell(1, 88).Text = "Lu"

        ' Columns 89 to 93 are generic Trace1 to Trace5 slots, the last headings this layout
        ' writes.
        grid.Cell(1, 89).Text = "Trace1"
        grid.Cell(1, 90).Text = "Trace2"
        grid.Cell(1, 91).Text = "Trace3"
        grid.Cell(1, 92).Text = "Trace4"
        grid.Cell(1, 93).Text = "Trace5"
        ' Column 31 is written a second time with the same text, so its heading is unchanged.
        grid.Cell(1, 31).Text = "Total"

    End Sub


End Class
