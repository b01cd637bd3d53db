Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

#Region "View Menu"
    ''' <summary>
    ''' Opens the page setup dialog of the grid that has focus in the active child window. The
    ''' dialog's result is not used here, and nothing is printed.
    ''' </summary>
    Private Sub PrintSetupToolStripMenuItem_Click(
              ByVal sender As System.Object,
              ByVal e As System.EventArgs) Handles PrintSetupToolStripMenuItem.Click
        Try
            If Not Main Is Nothing Then
                ' When no child is open, ActiveMdiChild is Nothing. When the focused control is
                ' not a grid, CType throws. Both cases end in the message box below, while the
                ' Nothing test that follows only covers a child with no focused control.
                Dim Form As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
                If Not Form Is Nothing Then
                    Form.ShowPageSetupDialog()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Print command: the page setup dialog always comes first, and printing depends on how it is
    ''' closed.
    ''' </summary>
    Private Sub butPrint_Click(
           ByVal sender As System.Object,
           ByVal e As System.EventArgs) Handles butPrint.Click
        Try
            If Not Main Is Nothing Then
                Dim Form As FlexCell.Grid = CType(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
                If Not Form Is Nothing Then
                    ' Cancel or closing the dialog skips printing entirely, so Print runs only
                    ' after the user confirms the page settings.
                    If Form.ShowPageSetupDialog() = DialogResult.OK Then
                        Form.Print()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region


    
    ''' <summary>
    ''' Charnockites layout. Row 1 of the focused grid is wiped, then the graph type is recorded for
    ''' this sheet, then the headings are written. Columns 5 to 7 hold the three components.
    ''' </summary>
    Private Sub CharnockitesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharnockitesToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            ' Only a focused grid gets headings. The Nothing test covers a child with no focused
            ' control or a focused control of another type.
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                ' Row 1 holds the headings. Clearing 100 columns covers the widest layout, Whole
                ' Rock, which ends at column 93. A layout wider than 100 columns would leave old
                ' headings past column 100.
                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                ' Val turns the child's Tag into the FState index, so each sheet keeps its own
                ' graph type. The Tag must hold that index as a number.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Charnockites"

                ' This reads back the value just stored, so it must follow the assignment above.
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                ' Columns 1 to 4 are the same in every layout, and each diagram's components start
                ' at column 5.
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Q"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"


            End If
        End If

    End Sub

    
    ''' <summary>
    ''' Melilite plutonic layout. Its headings match the volcanic layout column for column, so the
    ''' graph type text is the only thing that tells the two apart.
    ''' </summary>
    Private Sub PlutonicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlutonicToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                ' This string alone separates this layout from Melilite-Volcanic.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Melilite-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Mel"
                Form.Cell(1, 6).Text = "Ol"
                Form.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Melilite volcanic layout, with Mel, Ol and CPx in columns 5 to 7, the same as the plutonic
    ''' one.
    ''' </summary>
    Private Sub VolcanicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VolcanicToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "Melilite-Volcanic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Mel"
                Form.Cell(1, 6).Text = "Ol"
                Form.Cell(1, 7).Text = "CPx"

            End If
        End If
    End Sub

    ''' <summary>
    ''' QAPF plutonic layout. It has four components in columns 5 to 8, one more than the QAP and
    ''' FAP layouts.
    ''' </summary>
    Private Sub QAPPlutonicToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPPlutonicToolStripMenuItem1.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAPF-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Q"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"
                ' F takes column 8, so this layout spans 8 columns, against 7 for the
                ' three-component diagrams.
                Form.Cell(1, 8).Text = "F"

            End If
        End If

    End Sub

    ''' <summary>
    ''' FAP plutonic layout. F comes first in column 5, so the component order differs from QAP even
    ''' though A and P are shared.
    ''' </summary>
    Private Sub FAPPlutonicToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FAPPlutonicToolStripMenuItem2.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then

            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If Not Form Is Nothing Then

                For Counter = 1 To 100  'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP-Plutonic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType  'update status bar with current graph type


                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "F"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Gabbroic layout with Plag, Px and Ol in columns 5 to 7.
    ''' </summary>
    Private Sub PlagPxOlToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagPxOlToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then

            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxOl-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType              'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Plag"
                Form.Cell(1, 6).Text = "Px"
                Form.Cell(1, 7).Text = "Ol"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Gabbroic layout. It differs from the Plag-Px-Ol one only in column 7, Hbl, and in its graph
    ''' type.
    ''' </summary>
    Private Sub PlagPxHblToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagPxHblToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxHbl-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType       'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Plag"
                Form.Cell(1, 6).Text = "Px"
                Form.Cell(1, 7).Text = "Hbl"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Gabbroic layout that splits pyroxene into OPx and CPx in columns 6 and 7.
    ''' </summary>
    Private Sub PlagOpxCpxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlagOpxCpxToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagOPxCPx-Gabbroic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Plag"
                Form.Cell(1, 6).Text = "OPx"
                Form.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ultramafic layout with Ol, OPx and CPx in columns 5 to 7.
    ''' </summary>
    Private Sub OlOpxCpxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OlOpxCpxToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "OlOPxCPx-UMafic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Ol"
                Form.Cell(1, 6).Text = "OPx"
                Form.Cell(1, 7).Text = "CPx"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ultramafic layout with Ol, Px and Hbl in columns 5 to 7.
    ''' </summary>
    Private Sub OlPxHblToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OlPxHblToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then

                For Counter = 1 To 100 'eliminate existing columns

                    Form.Cell(1, Counter).Text = ""

                Next Counter

                FState(Val(ActiveMdiChild.Tag)).GraphType = "OlPxHbl-UMafic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType               'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Ol"
                Form.Cell(1, 6).Text = "Px"
                Form.Cell(1, 7).Text = "Hbl"

            End If
        End If

    End Sub

    ''' <summary>
    ''' QAPF volcanic layout. Its headings match QAPF plutonic, including F in column 8, and only
    ''' the graph type differs.
    ''' </summary>
    Private Sub QAPFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPFToolStripMenuItem.Click

        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAPF-Volcanic"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Q"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"
                Form.Cell(1, 8).Text = "F"
            End If
        End If
    End Sub

    ''' <summary>
    ''' QAP volcanic layout. It has three components in columns 5 to 7, with no F column.
    ''' </summary>
    Private Sub QAPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QAPToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAP-Volcanic"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Q"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"
            End If
        End If

    End Sub


    ''' <summary>
    ''' FAP volcanic layout. Its headings match FAP plutonic, with F in column 5.
    ''' </summary>
    Private Sub FAPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FAPToolStripMenuItem.Click


        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter
                FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP-Volcanic"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "F"
                Form.Cell(1, 6).Text = "A"
                Form.Cell(1, 7).Text = "P"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sandstone layout with Quartz, Clay and Feldspar in columns 5 to 7.
    ''' </summary>
    Private Sub SandstonesQtzClayFeldsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SandstonesQtzClayFeldsToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzClayFelds-Sandstones"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type

                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Quartz"
                Form.Cell(1, 6).Text = "Clay"
                Form.Cell(1, 7).Text = "Feldspar"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sandstone layout with Quartz, Feldspar and Lithic Fragments. Feldspar sits in column 6 here
    ''' but in column 7 in the Quartz-Clay-Feldspar layout.
    ''' </summary>
    Private Sub SandstonesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SandstonesToolStripMenuItem1.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter


                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzFeldsLithic-Sandstones2"


                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Quartz"
                Form.Cell(1, 6).Text = "Feldspar"
                Form.Cell(1, 7).Text = "Lithic Fragments"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Arenite layout with Quartz, Feldspar and RF in columns 5 to 7.
    ''' </summary>
    Private Sub ArenitesQtzFEldsRFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArenitesQtzFEldsRFToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter


                FState(Val(ActiveMdiChild.Tag)).GraphType = "QtzFeldsRF-Arenites"


                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Quartz"
                Form.Cell(1, 6).Text = "Feldspar"
                Form.Cell(1, 7).Text = "RF"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Wacke layout. Its headings are identical to the Arenite layout, so only the graph type tells
    ''' the two apart.
    ''' </summary>
    Private Sub WackesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WackesToolStripMenuItem.Click
        Dim Counter As Short
        If Not Main Is Nothing AndAlso Not Me.ActiveMdiChild Is Nothing Then
            Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Form Is Nothing Then
                For Counter = 1 To 100 'eliminate existing columns
                    Form.Cell(1, Counter).Text = ""
                Next Counter

                ' This string is the only difference from QtzFeldsRF-Arenites.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Wackes"

                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType           'update status bar with current graph type
                Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
                Form.Cell(1, 2).Text = "Rockname"
                Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
                Form.Cell(1, 4).Text = "Color"
                Form.Cell(1, 5).Text = "Quartz"
                Form.Cell(1, 6).Text = "Feldspar"
                Form.Cell(1, 7).Text = "RF"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Whole Rock layout. Its guards, written as early exits, also skip a missing child or a non-grid control. It
    ''' fills columns 1 to 93, the widest layout, which sets the lower bound for the 100-column
    ''' clear.
    ''' </summary>
    Private Sub InsertWholeRockHeadingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertWholeRockHeadingsToolStripMenuItem.Click

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim counter As Short
        Dim Form As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)

        If Form Is Nothing Then Exit Sub

        ' This clear must stay at least as wide as column 93, the last heading below.
        For counter = 1 To 100 'eliminate existing columns

            Form.Cell(1, counter).Text = ""

        Next counter

        FState(Val(ActiveMdiChild.Tag)).GraphType = "Whole Rock"

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType       'update status bar with current graph type

        Form.Cell(1, 1).Text = "Sample #"       'allow 1st column for sample number
        Form.Cell(1, 2).Text = "Rockname"
        Form.Cell(1, 3).Text = "Symbol"         'allows 3rd column for graph symbol
        Form.Cell(1, 4).Text = "Color"
        ' Major oxides fill columns 5 to 30, and Total follows in column 31.
        Form.Cell(1, 5).Text = "SiO2"
        Form.Cell(1, 6).Text = "TiO2"
        Form.Cell(1, 7).Text = "Al2O3"
        Form.Cell(1, 8).Text = "Fe2O3"
        Form.Cell(1, 9).Text = "FeO"
        Form.Cell(1, 10).Text = "MnO"
        Form.Cell(1, 11).Text = "MgO"
        Form.Cell(1, 12).Text = "CaO"
        Form.Cell(1, 13).Text = "Na2O"
        Form.Cell(1, 14).Text = "K2O"
        ' Columns are set out of numeric order here: 16 and 17 come before 15, and later 29 comes
        ' before 28. Each statement targets its own cell, so statement order has no effect. P2O5
        ' lands in column 15, between K2O in 14 and H2O+ in 16.
        Form.Cell(1, 16).Text = "H2O+"
        Form.Cell(1, 17).Text = "H2O-"
        Form.Cell(1, 15).Text = "P2O5"
        Form.Cell(1, 18).Text = "CO2"
        Form.Cell(1, 19).Text = "Other"
        Form.Cell(1, 20).Text = "ZrO2"
        Form.Cell(1, 21).Text = "Cr2O3"
        Form.Cell(1, 22).Text = "V2O3"
        Form.Cell(1, 23).Text = "NiO"
        Form.Cell(1, 24).Text = "CoO"
        Form.Cell(1, 25).Text = "BaO"
        Form.Cell(1, 26).Text = "SrO"
        Form.Cell(1, 27).Text = "Rb2O"
        Form.Cell(1, 29).Text = "Cl"
        Form.Cell(1, 28).Text = "F"
        Form.Cell(1, 30).Text = "S"
        Form.Cell(1, 31).Text = "Total"

        ' Derived values fill columns 32 to 37, directly after Total.
        Form.Cell(1, 32).Text = "K2O+Na2O"
        Form.Cell(1, 33).Text = "FeOt"
        Form.Cell(1, 34).Text = "MgRatio"
        Form.Cell(1, 35).Text = "Felsic Index"
        Form.Cell(1, 36).Text = "Mafic Index"
        Form.Cell(1, 37).Text = "SIndex"

        ' Trace elements start at column 38 and run to Bi in column 70.
        Form.Cell(1, 38).Text = "Rb"
        Form.Cell(1, 39).Text = "Cs"
        Form.Cell(1, 40).Text = "Sr"
        Form.Cell(1, 41).Text = "Ba"
        Form.Cell(1, 42).Text = "Y"
        Form.Cell(1, 43).Text = "Zr"
        Form.Cell(1, 44).Text = "Hf"
        Form.Cell(1, 45).Text = "V"
        Form.Cell(1, 46).Text = "Nb"
        Form.Cell(1, 47).Text = "Ta"
        Form.Cell(1, 48).Text = "Cr"
        Form.Cell(1, 49).Text = "Co"
        Form.Cell(1, 50).Text = "Ni"
        Form.Cell(1, 51).Text = "Cu"
        Form.Cell(1, 52).Text = "Zn"
        Form.Cell(1, 53).Text = "Ga"
        Form.Cell(1, 54).Text = "As"
        Form.Cell(1, 55).Text = "Mo"
        Form.Cell(1, 56).Text = "W"
        Form.Cell(1, 57).Text = "Ru"
        Form.Cell(1, 58).Text = "Rh"
        Form.Cell(1, 59).Text = "Pd"
        Form.Cell(1, 60).Text = "Re"
        Form.Cell(1, 61).Text = "Os"
        Form.Cell(1, 62).Text = "Ir"
        Form.Cell(1, 63).Text = "Pt"
        Form.Cell(1, 64).Text = "Ag"
        Form.Cell(1, 65).Text = "Sn"
        Form.Cell(1, 66).Text = "Sb"
        Form.Cell(1, 67).Text = "Au"
        Form.Cell(1, 68).Text = "Hg"
        Form.Cell(1, 69).Text = "Pb"
        Form.Cell(1, 70).Text = "Bi"
        ' La begins a run in columns 71 to 88 that mixes rare earth headings with Th, Pa and U in
        ' columns 74 to 76.
        Form.Cell(1, 71).Text = "La"

        Form.Cell(1, 72).Text = "Ce"
        Form.Cell(1, 73).Text = "Pr"
        Form.Cell(1, 74).Text = "Th"
        Form.Cell(1, 75).Text = "Pa"
        Form.Cell(1, 76).Text = "U"
        Form.Cell(1, 77).Text = "Nd"
        Form.Cell(1, 78).Text = "Pm"
        Form.Cell(1, 79).Text = "Sm"
        Form.Cell(1, 80).Text = "Eu"
        Form.Cell(1, 81).Text = "Gd"
        Form.Cell(1, 82).Text = "Tb"
        Form.Cell(1, 83).Text = "Dy"
        Form.Cell(1, 84).Text = "Ho"
        Form.Cell(1, 85).Text = "Er"
        Form.Cell(1, 86).Text = "Tm"
        Form.Cell(1, 87).Text = "Yb"
        Form.Cell(1, 88).Text = "Lu"

        ' The spare columns Trace1 to Trace5 occupy 89 to 93, the last headings written. This is
        ' within the 100 columns cleared above.
        Form.Cell(1, 89).Text = "Trace1"
        Form.Cell(1, 90).Text = "Trace2"
        Form.Cell(1, 91).Text = "Trace3"
        Form.Cell(1, 92).Text = "Trace4"
        Form.Cell(1, 93).Text = "Trace5"
        Form.Cell(1, 31).Text = "Total"

    End Sub


End Class
