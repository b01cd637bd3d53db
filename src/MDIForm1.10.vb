' Names rock samples by writing a rock name into DataB(NameCol, I) for each sample 1 to Num, using
' mineral volumes held in shared module arrays. Each routine follows the same order: load samples
' from the file or the grid, set WT to 3 and call CIPWFull, then stop if CancelSelect is set.
' After that it fills Min1 to Min4 and picks a name for each sample, sets NumCols, and writes the
' results back to the same kind of destination it read from. Any runtime error jumps to a handler
' that only restores the cursor.
Option Strict Off
Option Explicit On
Partial Public Class MDIForm1
	Inherits System.Windows.Forms.Form

	Private QuakePrecursor As System.Windows.Forms.ToolStripMenuItem

	Public Sub QAPFVolcanicC()
		' A runtime error skips the output step, so names already put into DataB for earlier
		' samples stay in memory but are never written out.
		On Error GoTo 200
		
		Dim I As Long
		Dim Total As Single
		' Calcfromfile1 is tested again at the end, and that second test chooses between
		' Writetofile and PlaceNorm.
		If Calcfromfile1 = True Then
			Readfromfile()
		Else
			ReadGrid()
		End If
		
		WT = 3
		CIPWFull(WT)
		' The flag is cleared before leaving, so the next run is not cancelled at once, and no
		' sample is named or written on this run.
		If CancelSelect = True Then
			CancelSelect = False
			Exit Sub
		End If
		
		
		' Each sample's three minerals are scaled to sum to 100, using Min1 when Min4 is zero and
		' Min4 otherwise. Min3 is then replaced by its share of Min2 plus Min3. For example, 10,
		' 30 and 60 sum to 100, so they stay the same, and Min3 becomes 60/90*100 = 66.7.
		For I = 1 To Num
			If Min4(I) = 0 Then
				Total = Min1(I) + Min2(I) + Min3(I)
				Min1(I) = 100 * (Min1(I) / Total)
				Min2(I) = 100 * (Min2(I) / Total)
				Min3(I) = 100 * (Min3(I) / Total)
				If Min2(I) + Min3(I) > 0 Then
					Min3(I) = (Min3(I) / (Min2(I) + Min3(I))) * 100
				End If
			Else
				Total = Min4(I) + Min2(I) + Min3(I)
				Min4(I) = 100 * (Min4(I) / Total)
				Min2(I) = 100 * (Min2(I) / Total)
				Min3(I) = 100 * (Min3(I) / Total)
				If Min2(I) + Min3(I) > 0 Then Min3(I) = (Min3(I) / (Min2(I) + Min3(I))) * 100
			End If
			' These Ifs are all tested in turn with no ElseIf, so when ranges overlap the last
			' match wins. For example, Min1 of exactly 5 meets both this line and the next, so the
			' later name is kept. Reordering the lines changes results.
			If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 10 Then DataB(NameCol, I) = "Alkali Feldspar Trachyte"
			If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 10 Then DataB(NameCol, I) = "Quartz Alkali Feldspar Trachyte"
			If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Latite"
			If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Quartz Latite"
			If Min1(I) >= 20 And Min1(I) <= 60 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Rhyolite"
			If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Trachyte"
			If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Quartz Trachyte"
			If Min1(I) >= 20 And Min1(I) <= 60 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Rhyolite"
			' Continuing the example above, Min1 = 10 and Min3 = 66.7 land here, and VolSio2 above
			' 52 gives Andesite while 52 or less gives Basalt.
			If Min1(I) <= 20 And Min3(I) <= 100 And Min3(I) >= 65 Then
				If VolSio2(I) > 52 Then DataB(NameCol, I) = "Andesite"
				If VolSio2(I) <= 52 Then DataB(NameCol, I) = "Basalt"
			End If
			If Min1(I) <= 60 And Min1(I) >= 20 And Min3(I) <= 100 And Min3(I) >= 65 Then DataB(NameCol, I) = "Dacite"
			' In this branch Min1 was not rescaled above, and every test here also requires Min1
			' to be exactly 0.
			If Min4(I) <> 0 Then
				If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 10 Then DataB(NameCol, I) = "Foid-Bearing Alkali Feldspar Trachyte"
				If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 10 Then DataB(NameCol, I) = "Phonolite"
				If Min1(I) = 0 And Min4(I) >= 60 And Min4(I) <= 90 And Min3(I) <= 50 Then DataB(NameCol, I) = "Phonolitic Foidite"
				If Min1(I) = 0 And Min4(I) >= 60 And Min4(I) <= 90 And Min3(I) >= 50 Then DataB(NameCol, I) = "Tephritic Foidite"
				If Min1(I) = 0 And Min4(I) > 90 Then DataB(NameCol, I) = "Foidite"
				If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Foid-Bearing Latite"
				If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 50 And Min3(I) >= 10 Then DataB(NameCol, I) = "Tephritic Phonolite"
				If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Foid-Bearing Trachyte"
				If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 100 And Min3(I) >= 65 Then
					If VolSio2(I) > 52 Then DataB(NameCol, I) = "Andesite"
					If VolSio2(I) <= 52 Then DataB(NameCol, I) = "Basalt"
				End If
				' VolOl splits at 10: above 10 gives the Basanite name, and 10 or less gives the
				' Tephrite name. The same split is used in the next block with the order reversed.
				If Min1(I) = 0 And Min4(I) <= 60 And Min4(I) >= 10 And Min3(I) <= 90 And Min3(I) >= 50 Then
					If VolOl(I) > 10 Then DataB(NameCol, I) = "Phonolitic Basanite"
					If VolOl(I) <= 10 Then DataB(NameCol, I) = "Phonolitic Tephrite"
				End If
				If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 100 And Min3(I) >= 90 Then
					If VolOl(I) <= 10 Then DataB(NameCol, I) = "Tephrite"
					If VolOl(I) > 10 Then DataB(NameCol, I) = "Basanite"
				End If
			End If
			' These tests run last, so they override any name set above. They read raw DataB
			' columns through Val, which returns 0 for text that does not begin with a number.
			If Min4(I) = 0 Then
				If Val(DataB(5, I)) < 53 Then
					If Val(DataB(14, I)) + Val(DataB(13, I)) < 1 Then
						If Val(DataB(11, I)) > 18 And Val(DataB(6, I)) < 1 Then DataB(NameCol, I) = "Komatiite"
						If Val(DataB(11, I)) > 18 And Val(DataB(6, I)) > 1 Then DataB(NameCol, I) = "Meimechite"
					End If
					If Val(DataB(14, I)) + Val(DataB(13, I)) < 2 And Val(DataB(14, I)) + Val(DataB(13, I)) > 1 AndAlso Val(DataB(11, I)) > 18 Then DataB(NameCol, I) = "Picrite"
				Else
					If Val(DataB(11, I)) > 8 And Val(DataB(6, I)) < 0.5 Then DataB(NameCol, I) = "Boninite"
				End If
			End If
		Next I
		NumCols = 32
		
		If Calcfromfile1 = True Then
			Writetofile()
		Else
			PlaceNorm()
		End If
		
		Exit Sub
200: 
		' Only the cursor is reset here, and the error is not reported.
		Cursor.Current = Cursors.Default
		
	End Sub
	
	Sub UMaficC()
		On Error GoTo 200
		
		Dim I As Long
		Dim Total As Single
		If Calcfromfile1 = True Then
			Readfromfile()
		Else
			ReadGrid()
		End If
		
		WT = 3
		CIPWFull(WT)
		If CancelSelect = True Then
			CancelSelect = False
			Exit Sub
		End If
		
		For I = 1 To Num
			' The name is cleared first, so a sample that matches no branch below ends with an
			' empty name instead of a stale one.
			DataB(NameCol, I) = ""
			' This is an ElseIf chain, so the first match wins. A sample with VolMafics of exactly
			' 90 and VolPlag of 10 or more goes to the next branch and never to the 35 to 90
			' branch.
			If VolMafics(I) > 95 Then 'Ultramafic
				If VolOl(I) <= 0 Then
					' In this branch VolOl is zero or less, so Min1 holds that value, not a
					' positive amount of olivine.
					Min1(I) = VolOl(I)
					Min2(I) = VolPyroxenes(I)
					Min3(I) = VolHbl(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					OlPxHbl(I)
				ElseIf VolOl(I) > 0 Then
					Min1(I) = VolOl(I)
					Min2(I) = VolOPx(I)
					Min3(I) = VolCPx(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					OlOPxCPx(I)
				End If
			ElseIf VolMafics(I) >= 90 And VolPlag(I) >= 10 Then
				If VolOl(I) > 0 Then
					Min1(I) = VolPlag(I)
					Min2(I) = VolPyroxenes(I)
					Min3(I) = VolOl(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					PlagPxOL(I)
				ElseIf VolOl(I) <= 0 Then
					Min1(I) = VolPlag(I)
					Min2(I) = VolPyroxenes(I)
					Min3(I) = VolHbl(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					PlagPxHbl(I)
				End If
			ElseIf VolMafics(I) >= 90 And VolPlag(I) < 10 Then 'Pyroxenites
				If VolOl(I) <= 0 Then
					Min1(I) = VolOl(I)
					Min2(I) = VolPyroxenes(I)
					Min3(I) = VolHbl(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					OlPxHbl(I)
				ElseIf VolOl(I) > 0 Then
					Min1(I) = VolOl(I)
					Min2(I) = VolOPx(I)
					Min3(I) = VolCPx(I)
					Total = Min1(I) + Min2(I) + Min3(I)
					Min1(I) = 100 * (Min1(I) / Total)
					Min2(I) = 100 * (Min2(I) / Total)
					Min3(I) = 100 * (Min3(I) / Total)
					OlOPxCPx(I)
				End If
			ElseIf VolMafics(I) <= 90 And VolMafics(I) >= 35 And VolPlag(I) >= 10 Then
				Min1(I) = VolQtz(I)
				Min2(I) = VolKf(I)
				Min3(I) = VolPlag(I)
				Total = Min1(I) + Min2(I) + Min3(I)
				Min1(I) = 100 * (Min1(I) / Total)
				Min2(I) = 100 * (Min2(I) / Total)
				Min3(I) = 100 * (Min3(I) / Total)
				QAPFPlutonicC1(I)
			ElseIf VolPlag(I) > 90 Then 'Anorthosites
				DataB(NameCol, I) = "Anorthosite"
			End If
		Next I
		NumCols = 32
		
		' The destination is chosen by the same flag that chose the source at the start.
		If Calcfromfile1 = True Then
			Writetofile()
			Exit Sub
		Else
			PlaceNorm()
		End If
		
		Exit Sub
200: 
		Cursor.Current = Cursors.Default
		
	End Sub
End Class
