' Menu handlers of the main MDI window that prepare the grid in the active child window, either
' for entering one kind of rock or chemistry data or for showing a report. Each handler casts the
' active child's focused control to a FlexCell grid and silently does nothing when no child is
' open or the focus is elsewhere. The heading commands blank row 1 across columns 1 to 100, then
' write a fixed column layout. Every heading layout starts with Sample #, Rockname, Symbol and
' Color, and each command stores a layout name in the child's FState entry, picked by Val of the
' child's Tag, which the status bar then shows. The two report commands load a template through
' OpenTextFile, then set a base font, bold the template's label cells and resize the grid. The
' matching Format commands repeat only the GraphType, font and bolding steps on a grid that is
' already loaded.
Option Strict Off
Option Explicit On
Imports FlexCell
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

#Region "Inialize Headings"
	''' <summary>
	''' Multi-element chemistry layout: twenty element columns from Au in column 5 to Zr in column
	''' 24, then LOI in column 25, so 25 columns get headings and columns 26 to 100 stay blank.
	''' </summary>
	Private Sub InsertMultiElementHeadingsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertMultiElementHeadingsToolStripMenuItem.Click
		' Holds the child's grid only for the length of this click; the grid itself belongs to the
		' child form.
		Dim Grid As FlexCell.Grid
		
		' With no child window open there is nothing to label, so the click is ignored without any
		' message.
		If Not (ActiveMdiChild Is Nothing) Then
			' Precondition: the active control of the active child must be its FlexCell grid. Any
			' other control leaves Grid as Nothing, and the command does nothing.
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				' Short is wide enough for the fixed 1 to 100 range used by the blanking loop.
				Dim i As Short
				
				' Blanks the old headings first so that a shorter layout leaves no stale names
				' behind. For example, going from the 67-column igneous layout to this one clears
				' columns 26 to 67, which would otherwise keep mineral names.
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				' Val turns the child's Tag into the FState index, and Option Strict Off lets its
				' Double result be used as that index. A Tag with no leading digits gives Val 0,
				' so that child would write into FState(0).
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Multi Element"
				' Reads the name back from FState instead of repeating the literal, so the status
				' bar shows exactly what was stored for this child.
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				' Columns 1 to 4 carry the same four headings in every layout of this region, so
				' sample data always starts in column 5.
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				' Each element gets one column in fixed order. Moving an element shifts every
				' column after it, and the LOI column would no longer be column 25.
				Grid.Cell(1, 5).Text = "Au"
				Grid.Cell(1, 6).Text = "Ag"
				Grid.Cell(1, 7).Text = "As"
				Grid.Cell(1, 8).Text = "Co"
				Grid.Cell(1, 9).Text =  "Cr"
				Grid.Cell(1, 10).Text =  "Cu"
				Grid.Cell(1, 11).Text = "Fe"
                Grid.Cell(1, 12).Text = "Hg"
                Grid.Cell(1, 13).Text = "Mn"
                Grid.Cell(1, 14).Text = "Mo"
				Grid.Cell(1, 15).Text = "Ni"
				Grid.Cell(1, 16).Text =  "Pb"
				Grid.Cell(1, 17).Text =  "Pt"
				Grid.Cell(1, 18).Text =  "Sb"
				Grid.Cell(1, 19).Text =  "Sn"
				Grid.Cell(1, 20).Text =  "Ti"
				Grid.Cell(1, 21).Text = "U" 
				Grid.Cell(1, 22).Text = "V"
				Grid.Cell(1, 23).Text =  "Zn"
				Grid.Cell(1, 24).Text = "Zr"
                Grid.Cell(1, 25).Text = "LOI"

            End If
		End If
	End Sub
	
	''' <summary>
	''' Diamond layout: the four shared columns, then four value columns, Top, Left, Right and
	''' Bottom, in columns 5 to 8.
	''' </summary>
	Private Sub InsertDiamindHeadingsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertDiamindHeadingsToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				' Coming from the multi-element layout, this blanking clears columns 9 to 25,
				' which the diamond layout does not reuse.
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Diamond"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				' The four corner values follow the fixed order top, left, right, bottom.
				Grid.Cell(1, 5).Text = "Top"
				Grid.Cell(1, 6).Text = "Left"
				Grid.Cell(1, 7).Text = "Right"
				Grid.Cell(1, 8).Text = "Bottom"
			End If
		End If
	End Sub
	
	''' <summary>
	''' XY layout: after the four shared columns, only X in column 5 and Y in column 6 are headed.
	''' </summary>
	Private Sub InsertXYHeadingsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertXYHeadingsToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				' This is the shortest layout, so the blanking matters most here. After the
				' igneous layout, columns 7 to 67 become empty.
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "XY Plot"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "X"
                Grid.Cell(1, 6).Text = "Y"
            End If
		End If
	End Sub
	
	''' <summary>
	''' Ternary layout: the diamond layout's first three value columns, Top, Left and Right in
	''' columns 5 to 7, without a Bottom column.
	''' </summary>
	Private Sub InsertTernaryHeadingsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertTernaryHeadingsToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				' Stored as Ternary Plot, a different name from the diamond layout, even though
				' their first seven headings are the same.
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Ternary Plot"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "Top"
				Grid.Cell(1, 6).Text = "Left"
				Grid.Cell(1, 7).Text = "Right"
			End If
		End If
	End Sub
	
	''' <summary>
	''' Modal igneous layout: mineral columns 5 to 66 are arranged in groups, and most groups end in
	''' a Total column (Total Quartz, Total KF, Total Foids, Total Mica and so on), with the grand
	''' Total in column 67.
	''' </summary>
	Private Sub IgneousToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IgneousToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-Igneous"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "Quartz"
				Grid.Cell(1, 6).Text = "Tridymite"
				Grid.Cell(1, 7).Text = "Cristobalite"
				' Total Quartz closes the silica group of columns 5 to 7. The Total columns are
				' plain headings, and nothing in these handlers fills or sums them.
				Grid.Cell(1, 8).Text = "Total Quartz"
				Grid.Cell(1, 9).Text = "Orthoclase"
				Grid.Cell(1, 10).Text = "Microcline"
				Grid.Cell(1, 11).Text = "Perthite"
                Grid.Cell(1, 12).Text = "Anorthoclase"
                Grid.Cell(1, 13).Text = "Sanidine"
				Grid.Cell(1, 14).Text = "Albite<5An"
				' Total KF in column 15 closes the potassium feldspar group of columns 9 to 14.
				' Plagioclase in column 16 stands alone, with no group total.
				Grid.Cell(1, 15).Text = "Total KF"
                Grid.Cell(1, 16).Text = "Plagioclase"
                Grid.Cell(1, 17).Text = "Nepheline"
                Grid.Cell(1, 18).Text = "Leucite"
				Grid.Cell(1, 19).Text = "Kalsitite"
                Grid.Cell(1, 20).Text = "psLeucite"
				Grid.Cell(1, 21).Text = "Sodalite"
				Grid.Cell(1, 22).Text = "Nosean"
				Grid.Cell(1, 23).Text = "Hauyne"
				Grid.Cell(1, 24).Text = "Cancrinite"
				Grid.Cell(1, 25).Text = "Analcime"
				Grid.Cell(1, 26).Text = "Other Foids"
                Grid.Cell(1, 27).Text = "Total Foids"
                Grid.Cell(1, 28).Text = "Biotite"
                Grid.Cell(1, 29).Text = "Muscovite"
                Grid.Cell(1, 30).Text = "Total Mica"
                Grid.Cell(1, 31).Text = "Hornblende"
                Grid.Cell(1, 32).Text = "Riebeckite"
                Grid.Cell(1, 33).Text = "Glaucophane"
                Grid.Cell(1, 34).Text = "Anthophyllite"
                Grid.Cell(1, 35).Text = "Cummingtonite"
                Grid.Cell(1, 36).Text = "Grunerite"
                Grid.Cell(1, 37).Text = "Actinolite"
                Grid.Cell(1, 38).Text = "Tremolite"
                Grid.Cell(1, 39).Text = "Total Amphibole"
                Grid.Cell(1, 40).Text = "Enstatite"
                Grid.Cell(1, 41).Text = "Hypersthene"
                Grid.Cell(1, 42).Text = "Total OrthoPyroxene"
                Grid.Cell(1, 43).Text = "Diopside"
                Grid.Cell(1, 44).Text = "Augite"
                Grid.Cell(1, 45).Text = "Acmite"
                Grid.Cell(1, 46).Text = "Aegerine"
                Grid.Cell(1, 47).Text = "Pigeonite"
                Grid.Cell(1, 48).Text = "Hedenbergite"
                Grid.Cell(1, 49).Text = "Jadeite"
                Grid.Cell(1, 50).Text = "Spodumene"
                Grid.Cell(1, 51).Text = "Wollastonite"
                Grid.Cell(1, 52).Text = "Total CPx"
                ' Total Pyroxene in column 53 follows both pyroxene subtotals, Total OrthoPyroxene
                ' in column 42 and Total CPx in column 52.
                Grid.Cell(1, 53).Text = "Total Pyroxene"
                Grid.Cell(1, 54).Text = "Olivine"
                Grid.Cell(1, 55).Text = "Calcite"
                Grid.Cell(1, 56).Text = "Dolomite"
                Grid.Cell(1, 57).Text = "Siderite"
                Grid.Cell(1, 58).Text = "Total Carbonate"
                Grid.Cell(1, 59).Text = "Groundmass"
                Grid.Cell(1, 60).Text = "Glass"
                Grid.Cell(1, 61).Text = "Opaque1"
                Grid.Cell(1, 62).Text = "Opaque2"
                Grid.Cell(1, 63).Text = "Opaque3"
                Grid.Cell(1, 64).Text = "Access.1"
                Grid.Cell(1, 65).Text = "Access.2"
                Grid.Cell(1, 66).Text = "Access.3"
                ' Column 67 is the last one headed here. Columns 68 to 100 stay blank after the
                ' loop.
                Grid.Cell(1, 67).Text = "Total"

            End If
		End If
    End Sub

    ''' <summary>
    ''' Modal pyroclastic layout: the four shared columns, size classes in columns 5 to 9, three
    ''' accessory columns and a grand Total in column 13.
    ''' </summary>
    Private Sub PyroclasticsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PyroclasticsToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				' Stored under a name of its own, separate from the mixed layout, even though
				' columns 1 to 9 of the two layouts are the same.
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-Pyroclastics"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				' The pyroclastic sizes of the Mixed Pyro/Epiclastics layout, without its epiclastic
				' grains: Total Ash in column 9 closes columns 7 and 8, the grand Total is in column 13.
				Grid.Cell(1, 5).Text = "Bomb/Block"
				Grid.Cell(1, 6).Text = "Lapillus"
				Grid.Cell(1, 7).Text = "Coarse Ash"
				Grid.Cell(1, 8).Text = "Fine Ash"
				Grid.Cell(1, 9).Text = "Total Ash"
				Grid.Cell(1, 10).Text = "Access.1"
				Grid.Cell(1, 11).Text = "Access.2"
				Grid.Cell(1, 12).Text = "Access.3"
				Grid.Cell(1, 13).Text = "Total"
			End If
		End If
    End Sub

    ''' <summary>
    ''' Mixed pyroclastic and epiclastic layout: the pyroclastic columns 5 to 9 as in the
    ''' pyroclastics command, then five epiclastic grain columns, accessories and a Total.
    ''' </summary>
    Private Sub MixedPyroEpiclasticsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MixedPyroEpiclasticsToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-MixedPyroEpi"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "Bomb/Block"
				Grid.Cell(1, 6).Text = "Lapillus"
				Grid.Cell(1, 7).Text = "Coarse Ash"
				Grid.Cell(1, 8).Text = "Fine Ash"
				Grid.Cell(1, 9).Text = "Total Ash"
                ' The epiclastic columns 10 to 14 push the accessory and Total columns five places
                ' to the right. For example, Access.1 moves from column 10 in the pyroclastics
                ' layout to column 15 here, and Total moves from 13 to 18.
                Grid.Cell(1, 10).Text = "Pebbles/Boulders"
                Grid.Cell(1, 11).Text = "Rock Fragments"
                Grid.Cell(1, 12).Text = "Sand Grains"
                Grid.Cell(1, 13).Text = "Silt Grains"
                Grid.Cell(1, 14).Text = "Clay"
				Grid.Cell(1, 15).Text = "Access.1"
                Grid.Cell(1, 16).Text = "Access.2"
                Grid.Cell(1, 17).Text = "Access.3"
				Grid.Cell(1, 18).Text = "Total"
			End If
		End If
	End Sub
	
	''' <summary>
	''' Modal metamorphic layout: mineral columns 5 to 61, with group Total columns for amphibole,
	''' orthopyroxene, clinopyroxene, pyroxene and carbonate, and the grand Total in column 62.
	''' </summary>
	Private Sub MetamorphicToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MetamorphicToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-Metamorphic"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "Quartz"
                Grid.Cell(1, 6).Text = "K-Feldspar"
                Grid.Cell(1, 7).Text = "Plagioclase"
                Grid.Cell(1, 8).Text = "Biotite"
                Grid.Cell(1, 9).Text = "Muscovite"
                Grid.Cell(1, 10).Text = "Hornblende"
                Grid.Cell(1, 11).Text = "Riebeckite"
                Grid.Cell(1, 12).Text = "Crossite"
                Grid.Cell(1, 13).Text = "Glaucophane"
                Grid.Cell(1, 14).Text = "Anthophyllite"
                Grid.Cell(1, 15).Text = "Cummingtonite"
                Grid.Cell(1, 16).Text = "Grunerite"
                Grid.Cell(1, 17).Text = "Actinolite"
                Grid.Cell(1, 18).Text = "Tremolite"
                Grid.Cell(1, 19).Text = "Crossite"
                ' Total Amphibole in column 20 follows the amphibole columns 10 to 19.
                Grid.Cell(1, 20).Text = "Total Amphibole"
                Grid.Cell(1, 21).Text = "Enstatite"
                Grid.Cell(1, 22).Text = "Hypersthene"
                Grid.Cell(1, 23).Text = "Total OrthoPyroxene"
                Grid.Cell(1, 24).Text = "Diopside"
                Grid.Cell(1, 25).Text = "Augite"
                Grid.Cell(1, 26).Text = "Aegerine"
                Grid.Cell(1, 27).Text = "Pigeonite"
                Grid.Cell(1, 28).Text = "Hedenbergite"
                Grid.Cell(1, 29).Text = "Jadeite"
                Grid.Cell(1, 30).Text = "Spodumene"
                Grid.Cell(1, 31).Text = "Wollastonite"
                Grid.Cell(1, 32).Text = "Total CPx"
                Grid.Cell(1, 33).Text = "Total Pyroxene"
                Grid.Cell(1, 34).Text = "Olivine"
                Grid.Cell(1, 35).Text = "Calcite"
                Grid.Cell(1, 36).Text = "Dolomite"
                Grid.Cell(1, 37).Text = "Siderite"
                Grid.Cell(1, 38).Text = "Brucite"
                Grid.Cell(1, 39).Text = "Total Carbonate"
                ' Columns 40 to 56 are single minerals with no group total, so their order can
                ' change without moving any subtotal.
                Grid.Cell(1, 40).Text = "Siliminite"
                Grid.Cell(1, 41).Text = "Andalusite"
                Grid.Cell(1, 42).Text = "Kyanite"
                Grid.Cell(1, 43).Text = "Cordierite"
                Grid.Cell(1, 44).Text = "Zoisite"
                Grid.Cell(1, 45).Text = "Epidote"
                Grid.Cell(1, 46).Text = "Piemontite"
                Grid.Cell(1, 47).Text = "Lawsonite"
                Grid.Cell(1, 48).Text = "Garnet"
                Grid.Cell(1, 49).Text = "Chlorite"
                Grid.Cell(1, 50).Text = "Serpentine"
                Grid.Cell(1, 51).Text = "Prehnite"
                Grid.Cell(1, 52).Text = "Pumpellyite"
                Grid.Cell(1, 53).Text = "Illite"
                Grid.Cell(1, 54).Text = "Tourmaline"
                Grid.Cell(1, 55).Text = "Graphite"
                Grid.Cell(1, 56).Text = "Scapolite"
                Grid.Cell(1, 57).Text = "Opaque1"
                Grid.Cell(1, 58).Text = "Opaque2"
                Grid.Cell(1, 59).Text = "Access.1"
                Grid.Cell(1, 60).Text = "Access.2"
                Grid.Cell(1, 61).Text = "Access.3"
                ' Column 62 is the last heading. Its number differs from the igneous layout's
                ' Total column (67), so any code that finds Total by position must know which
                ' layout is loaded.
                Grid.Cell(1, 62).Text = "Total"

                End If
		End If
	End Sub
	
	''' <summary>
	''' Sedimentary layout: framework, clay, carbonate, fossil, grain-type, phosphate, evaporite and
	''' bulk columns from 5 to 46, and the grand Total in column 47.
	''' </summary>
	Private Sub SedimentaryToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SedimentaryToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				' The stored name is Modal-Sandstones, which does not follow the menu item's name,
				' so anything matching on GraphType has to use this exact string.
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-Sandstones"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				Grid.Cell(1, 4).Text = "Color"
                Grid.Cell(1, 5).Text = "Quartz"
                Grid.Cell(1, 6).Text = "KFeldspar"
                Grid.Cell(1, 7).Text = "Plagioclase"
				' Total Feldspar in column 8 closes columns 6 and 7. Quartz in column 5 stays
				' outside that group.
				Grid.Cell(1, 8).Text = "Total Feldspar"
				Grid.Cell(1, 9).Text = "Kaolinite"
				Grid.Cell(1, 10).Text = "Dickite"
				Grid.Cell(1, 11).Text = "Halloysite"
				Grid.Cell(1, 12).Text = "Illite"
				Grid.Cell(1, 13).Text = "Montmorillonite"
				Grid.Cell(1, 14).Text = "Chlorite"
                Grid.Cell(1, 15).Text = "Total Clays"
                Grid.Cell(1, 16).Text = "Calcite"
				Grid.Cell(1, 17).Text = "Dolomite"
                Grid.Cell(1, 18).Text = "Other CO3"
				Grid.Cell(1, 19).Text = "Total CO3"
                Grid.Cell(1, 20).Text = "Fossil1"
                Grid.Cell(1, 21).Text = "Fossil2"
                Grid.Cell(1, 22).Text = "Fossil3"
				Grid.Cell(1, 23).Text = "Lithoclasts"
                Grid.Cell(1, 24).Text = "Bioclasts"
                Grid.Cell(1, 25).Text = "Intraclasts"
                Grid.Cell(1, 26).Text = "Pellets"
                Grid.Cell(1, 27).Text = "Ooids"
				Grid.Cell(1, 28).Text = "Apatites"
                Grid.Cell(1, 29).Text = "Other Phosphates"
                Grid.Cell(1, 30).Text = "Total Phosphates"
                Grid.Cell(1, 31).Text = "Glauconite"
                Grid.Cell(1, 32).Text = "Organic Matter"
                Grid.Cell(1, 33).Text = "Bitumen"
                Grid.Cell(1, 34).Text = "Anhydrite"
                Grid.Cell(1, 35).Text = "Gypsum"
                Grid.Cell(1, 36).Text = "Halite"
				Grid.Cell(1, 37).Text = "Sylvite"
                Grid.Cell(1, 38).Text = "Total Evaporites"
				' Total Matrix, Total Cement and Total Porosity in columns 39 to 41 are single
				' columns with no component columns before them.
				Grid.Cell(1, 39).Text = "Total Matrix"
                Grid.Cell(1, 40).Text = "Total Cement"
                Grid.Cell(1, 41).Text = "Total Porosity"
                Grid.Cell(1, 42).Text = "Opaque.1"
                Grid.Cell(1, 43).Text = "Opaque.2"
				Grid.Cell(1, 44).Text = "Access.1"
                Grid.Cell(1, 45).Text = "Access.2"
                Grid.Cell(1, 46).Text = "Access.3"
                Grid.Cell(1, 47).Text = "Total"

            End If
		End If
	End Sub
	
	''' <summary>
	''' Limestone layout: feldspar, carbonate, fossil, grain, mud and cement columns from 5 to 38,
	''' and the grand Total in column 39.
	''' </summary>
	Private Sub LimestonesToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LimestonesToolStripMenuItem.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
				Dim i As Short
				For i = 1 To 100
					Grid.Cell(1, i).Text = ""
				Next i
				FState(Val(ActiveMdiChild.Tag)).GraphType = "Modal-Limestones"
				ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.Cell(1, 1).Text = "Sample #"
				Grid.Cell(1, 2).Text = "Rockname"
				Grid.Cell(1, 3).Text = "Symbol"
				' The layout again begins with quartz and feldspar, like the sedimentary one, but
				' from column 9 on the two layouts differ.
				Grid.Cell(1, 4).Text = "Color"
				Grid.Cell(1, 5).Text = "Quartz"
                Grid.Cell(1, 6).Text = "K Feldspar"
                Grid.Cell(1, 7).Text = "Plagioclase"
                Grid.Cell(1, 8).Text = "Total Feldspar"
                Grid.Cell(1, 9).Text = "Calcite"
                Grid.Cell(1, 10).Text = "Dolomite"
				Grid.Cell(1, 11).Text = "Siderite"
				Grid.Cell(1, 12).Text = "Brucite"
				Grid.Cell(1, 13).Text = "Other CO3"
				Grid.Cell(1, 14).Text = "Total CO3"
                Grid.Cell(1, 15).Text = "Fossil1"
                Grid.Cell(1, 16).Text = "Fossil2"
                Grid.Cell(1, 17).Text = "Fossil3"
                Grid.Cell(1, 18).Text = "Fossil4"
                Grid.Cell(1, 19).Text = "Total Fossils"
				Grid.Cell(1, 20).Text = "Lithoclasts"
				Grid.Cell(1, 21).Text = "Bioclasts"
				Grid.Cell(1, 22).Text = "Intraclasts"
                Grid.Cell(1, 23).Text = "Pellets"
                Grid.Cell(1, 24).Text = "Ooids"
                Grid.Cell(1, 25).Text = "Micrite"
                Grid.Cell(1, 26).Text = "Total Mud"
                Grid.Cell(1, 27).Text = "Sparite"
                Grid.Cell(1, 28).Text = "Silica"
				Grid.Cell(1, 29).Text = "Anhydrite"
				' Dolomite heads both column 10, in the carbonate group ending at column 14, and
				' column 30, in the cement group closed by Total Cement in column 31. The heading
				' text alone does not identify a column.
				Grid.Cell(1, 30).Text = "Dolomite"
				Grid.Cell(1, 31).Text = "Total Cement"
                Grid.Cell(1, 32).Text = "Organism"
                Grid.Cell(1, 33).Text = "Opaque1"
                Grid.Cell(1, 34).Text = "Opaque2"
                Grid.Cell(1, 35).Text = "Opaque3"
				Grid.Cell(1, 36).Text = "Access.1"
                Grid.Cell(1, 37).Text = "Access.2"
                Grid.Cell(1, 38).Text = "Access.3"
                Grid.Cell(1, 39).Text = "Total"


            End If
		End If
	End Sub
	
	
	Private Sub IgneousRocksToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IgneousRocksToolStripMenuItem.Click
		
	End Sub
	
	Private Sub PyroclasticEpiclasticToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PyroclasticEpiclasticToolStripMenuItem.Click
		
	End Sub
#End Region
#Region "Load Report Templates"
    ''' <summary>
    ''' Loads the igneous report template into the program, then formats whatever grid is active
    ''' once the load returns.
    ''' </summary>
    Private Sub NewToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewToolStripMenuItem1.Click
		
		' These shared variables are set first and then passed to OpenTextFile, so they also keep
		' these values after the call.
		Filter1 = 2
		Filter2 = False
		Delimiter1 = vbTab
		Skip1 = 0
		' The template path is built from the application's own folder, so the templates folder
		' must sit next to the program.
		OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1171Ig.wrr", Delimiter1, Skip1, Filter1)
		Dim Grid As FlexCell.Grid
		' The formatting below acts on the child that is active after OpenTextFile returns. It
		' relies on the load leaving the loaded grid focused; otherwise another window's grid is
		' changed, or nothing happens.
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not (Grid Is Nothing) Then
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Report-Igneous"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				' Arial 8 regular becomes the base font; the bold flags below then mark only the
				' listed label cells.
				Grid.DefaultFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
				' Bolds the report's label cells: row 1 column 1, row 2 columns 1, 3, 5 and 9, row
				' 4 columns 1, 3 and 5, row 9 column 1, and row 36 columns 1, 3, 5 and 7. The same
				' list appears in the matching Format command, and the two must be kept in step.
				Grid.Cell(1, 1).FontBold = True
				Grid.Cell(2, 1).FontBold = True
				Grid.Cell(2, 3).FontBold = True
				Grid.Cell(2, 5).FontBold = True
				Grid.Cell(2, 9).FontBold = True
				Grid.Cell(4, 1).FontBold = True
				Grid.Cell(4, 3).FontBold = True
				Grid.Cell(4, 5).FontBold = True
				Grid.Cell(9, 1).FontBold = True
				Grid.Cell(36, 1).FontBold = True
				Grid.Cell(36, 3).FontBold = True
				Grid.Cell(36, 5).FontBold = True
				Grid.Cell(36, 7).FontBold = True
				' The grid is resized only after the cells are bolded. With 44 rows, row 36, the
				' last bolded row, stays inside the grid.
				Grid.Rows = 44
				Grid.Cols = 101
			End If
		End If
	End Sub
	
	''' <summary>
	''' Reapplies the igneous report's GraphType, font and bold cells without loading the template
	''' or resizing the grid, so it only suits a grid that already holds that report's layout.
	''' </summary>
	Private Sub FormatToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FormatToolStripMenuItem1.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
			If Not Grid Is Nothing Then
                ' Overwrites the child's stored layout name, so a grid that was tagged with
                ' another layout is treated as an igneous report from now on.
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Report-Igneous"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
				Grid.DefaultFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
				Grid.Cell(1, 1).FontBold = True
				Grid.Cell(2, 1).FontBold = True
				Grid.Cell(2, 3).FontBold = True
				Grid.Cell(2, 5).FontBold = True
				Grid.Cell(2, 9).FontBold = True
				Grid.Cell(4, 1).FontBold = True
				Grid.Cell(4, 3).FontBold = True
				Grid.Cell(4, 5).FontBold = True
				Grid.Cell(9, 1).FontBold = True
				Grid.Cell(36, 1).FontBold = True
				Grid.Cell(36, 3).FontBold = True
				Grid.Cell(36, 5).FontBold = True
				Grid.Cell(36, 7).FontBold = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' Same steps as the igneous report command, with the pyroclastic/epiclastic template, its last
	''' label row at 20 instead of 36, and a 26-row grid.
	''' </summary>
	Private Sub NewToolStripMenuItem3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewToolStripMenuItem3.Click
		
		' Filter2 is not assigned here, so it keeps whatever value it had before, unlike in the
		' igneous report command.
		Filter1 = 2
		Delimiter1 = vbTab
		Skip1 = 0
		' Like the igneous template, this file is looked up in the templates folder under the
		' application's folder.
		OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1175pyro.wrr", Delimiter1, Skip1, Filter1)
		Dim Grid As FlexCell.Grid
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not (Grid Is Nothing) Then
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Report-Pyro/Epi"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
                Grid.DefaultFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                Grid.Cell(1, 1).FontBold = True
                Grid.Cell(2, 1).FontBold = True
                Grid.Cell(2, 3).FontBold = True
                Grid.Cell(2, 5).FontBold = True
                Grid.Cell(2, 9).FontBold = True
                Grid.Cell(4, 1).FontBold = True
                Grid.Cell(4, 3).FontBold = True
                Grid.Cell(4, 5).FontBold = True
                Grid.Cell(9, 1).FontBold = True
                ' Row 20 holds this report's lower label row, in the same columns 1, 3, 5 and 7
                ' that row 36 uses in the igneous report.
                Grid.Cell(20, 1).FontBold = True
                Grid.Cell(20, 3).FontBold = True
                Grid.Cell(20, 5).FontBold = True
                Grid.Cell(20, 7).FontBold = True
                ' 26 rows keep row 20 inside the grid, and 101 columns match the igneous report.
                Grid.Rows = 26
                Grid.Cols = 101
            End If
		End If
	End Sub
	
	''' <summary>
	''' Reapplies the pyroclastic/epiclastic report's GraphType, font and bold cells to an already
	''' loaded grid, without loading or resizing. Its cell list must match the one in
	''' NewToolStripMenuItem3_Click.
	''' </summary>
	Private Sub FormatToolStripMenuItem3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FormatToolStripMenuItem3.Click
		Dim Grid As FlexCell.Grid
		
		If Not (ActiveMdiChild Is Nothing) Then
			Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Grid Is Nothing Then
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Report-Pyro/Epi"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
                Grid.DefaultFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                Grid.Cell(1, 1).FontBold = True
                Grid.Cell(2, 1).FontBold = True
                Grid.Cell(2, 3).FontBold = True
                Grid.Cell(2, 5).FontBold = True
                Grid.Cell(2, 9).FontBold = True
                Grid.Cell(4, 1).FontBold = True
                Grid.Cell(4, 3).FontBold = True
                Grid.Cell(4, 5).FontBold = True
                Grid.Cell(9, 1).FontBold = True
                Grid.Cell(20, 1).FontBold = True
                Grid.Cell(20, 3).FontBold = True
                Grid.Cell(20, 5).FontBold = True
                Grid.Cell(20, 7).FontBold = True
            End If
		End If
	End Sub
#End Region
End Class
