' Reads rows into DataB from a file or the grid, recomputes seven derived columns per row from
' numeric columns 5 to 31, and then refines the rock name in column NameCol. TASC copies those
' columns into the areas array, rewrites columns 5 onward, and then calls EquationsOfLeBAS and
' CIPW.CIPWFull, whose Vol arrays drive the optional subdivision. Calcfromfile1 is read at the
' start to pick the input and again at the end to pick where results go.
Option Strict Off
Option Explicit On
Partial Public Class FileProcOpt
	Inherits System.Windows.Forms.Form
	Public Sub TASC()

		'DESCRIPTION: Puts standard rock names used in Total Alkali Silica (TAS) diagrams

		'UPDATE LOG:

		'Nov 12 2003 - Separated Shoshonite and Mugearite while checking older routine

		Dim areas(,) As Single
		Dim A() As Single
		Dim J As Long
		Dim Di As Single
		Dim cm As Single
		Dim cs As Single
		Dim tdis As Single
		Dim d() As Single
		Dim v() As Single
		Dim Fe() As Single
		Dim t() As Single
		Dim tsum() As Single
		Dim tas() As Single
		Dim mi As Long

		On Error GoTo Err_Renamed


		' Sized before the data is read; the ReDim Preserve calls in the loop resize it to the row
		' count actually read.
		ReDim areas(100, Num)


		If Calcfromfile1 Then
			ReadFromFile()
		Else
			ReadGrid()
		End If

		If Num <= 0 Then
			MsgBox("Insufficient Data", 48, "Calculation Error")
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If

		' Each row J copies DataB columns 5 to 31 into areas slots 1 to 27 (slot k comes from
		' column k+4), and grows every per-row array by one so index J is valid.
		For J = 1 To Num
			ReDim Preserve areas(100, J)
			ReDim Preserve A(J)
			ReDim Preserve v(J)
			ReDim Preserve Fe(J)
			ReDim Preserve tsum(J)
			ReDim Preserve tas(J)
			ReDim Preserve t(J)
			ReDim Preserve d(J)
			areas(1, J) = Val(DataB(5, J))
			areas(2, J) = Val(DataB(6, J))
			areas(3, J) = Val(DataB(7, J))
			areas(4, J) = Val(DataB(8, J))
			areas(5, J) = Val(DataB(9, J))
			areas(6, J) = Val(DataB(10, J))
			areas(7, J) = Val(DataB(11, J))
			areas(8, J) = Val(DataB(12, J))
			areas(9, J) = Val(DataB(13, J))
			areas(10, J) = Val(DataB(14, J))
			areas(11, J) = Val(DataB(15, J))
			areas(12, J) = Val(DataB(16, J))
			areas(13, J) = Val(DataB(17, J))
			areas(14, J) = Val(DataB(18, J))
			areas(15, J) = Val(DataB(19, J))
			areas(16, J) = Val(DataB(20, J))
			areas(17, J) = Val(DataB(21, J))
			areas(18, J) = Val(DataB(22, J))
			areas(19, J) = Val(DataB(23, J))
			areas(20, J) = Val(DataB(24, J))
			areas(21, J) = Val(DataB(25, J))
			areas(22, J) = Val(DataB(26, J))
			areas(23, J) = Val(DataB(27, J))
			' Slot 24 reads column 28 and slot 25 reads column 29, in line with their
			' neighbours.
			areas(24, J) = Val(DataB(28, J))
			areas(25, J) = Val(DataB(29, J))
			areas(26, J) = Val(DataB(30, J))
			areas(27, J) = Val(DataB(31, J))

			' For example, areas(9)=5 and areas(10)=2 give v=7, and with areas(8)=63 tsum becomes
			' 7/70*100 = 10.
			v(J) = areas(9, J) + areas(10, J)
			Fe(J) = areas(4, J) / 1.1134 + areas(5, J)
			t(J) = 100 * (areas(7, J) / 40.3) / (areas(7, J) / 40.3 + (areas(4, J) / 159.69) * 2 + areas(5, J) / 71.85)


			tsum(J) = v(J) / (v(J) + areas(8, J)) * 100
			tas(J) = 100 * (areas(4, J) + areas(5, J)) / (areas(4, J) + areas(5, J) + areas(7, J))
			d(J) = 100 * areas(7, J) / (areas(7, J) + areas(4, J) + areas(5, J) + v(J))
			A(J) = 0
			' A adds slots 1 to 26 only, so slot 27 is left out of the sum.
			For mi = 1 To 26
				A(J) = areas(mi, J) + A(J)
			Next mi

			'-----
			'WRITE TO TEXT
			'-----

			For mi = 5 To 100
				' Clears every column from 5 up, so anything there not rewritten below
				' comes back empty.
				DataB(mi, J) = ""
			Next mi

			'WRITE COMPOSITION DATA TO NEG1 FILE FOR SAVING TO NEG2

			For mi = 1 To 28
				' Slot mi goes back to column mi+4, so columns 5 to 30 keep their read values;
				' columns 31 and 32 written here are replaced by the formatted results that
				' follow.
				DataB(mi + 5 - 1, J) = CStr(areas(mi, J))
			Next mi

			' Results are stored as text with two decimals, so 7 becomes "7.00".
			DataB(31, J) = Format(A(J), "##0.00")
			DataB(32, J) = Format(v(J), "##0.00")
			DataB(33, J) = Format(Fe(J), "##0.00")
			DataB(34, J) = Format(t(J), "##0.00")
			DataB(35, J) = Format(tsum(J), "##0.00")
			DataB(36, J) = Format(tas(J), "##0.00")
			DataB(37, J) = Format(d(J), "##0.00")


		Next J

		' Called once, after every row's columns have been rewritten.
		EquationsOfLeBAS()

		'Now use files normalized to VOLATILE FREE to get the NORM stuff

		WT = 2 ' set WIThout volatiles in recalc

		' The subdivision below reads VolNeph, VolQtz and the other Vol arrays, so it runs after
		' this call.
		CIPW.CIPWFull(WT)

		' Each rename tests the name left by the earlier tests, so their order decides the result:
		' a Trachyte that became Trachydacite is no longer tested for peralkalinity.
		If SubdivideTAS Then

			For J = 1 To Num
				If DataB(NameCol, J) = "Basalt" Then
					If VolNeph(J) > 0 Then
						DataB(NameCol, J) = "Alkali Basalt"
					Else
						DataB(NameCol, J) = "Subalkali Basalt"
					End If
				End If

				If DataB(NameCol, J) = "Trachyte" Then
					' Trachydacite when VolQtz is more than 20 percent of
					' VolQtz+VolAn+VolAb+VolKf, for example 25 out of 100.
					If 100 * VolQtz(J) / (VolQtz(J) + VolAn(J) + VolAb(J) + VolKf(J)) > 20 Then
						DataB(NameCol, J) = "Trachydacite"
					Else
						DataB(NameCol, J) = "Trachyte"
					End If
				End If


				If DataB(NameCol, J) = "Basanite" Or DataB(NameCol, J) = "Tephrite" Then
					If VolOl(J) > 10 Then
						DataB(NameCol, J) = "Basanite"
					Else
						DataB(NameCol, J) = "Tephrite"
					End If
				End If

				If DataB(NameCol, J) = "Trachybasalt" Then
					' Exactly one of the two tests holds; areas(9)=5 and areas(10)=2 give 3 >= 2,
					' so the name becomes Hawaiite.
					If areas(9, J) - 2 >= areas(10, J) Then DataB(NameCol, J) = "Hawaiite"
					If areas(9, J) - 2 < areas(10, J) Then DataB(NameCol, J) = "Potassic Trachybasalt"
				End If

				If DataB(NameCol, J) = "Basaltic Trachyandesite" Then
					If areas(9, J) - 2 >= areas(10, J) Then DataB(NameCol, J) = "Mugearite"
					If areas(9, J) - 2 < areas(10, J) Then DataB(NameCol, J) = "Shoshonite"
				End If

				If DataB(NameCol, J) = "Trachyandesite" Then
					If areas(9, J) - 2 >= areas(10, J) Then DataB(NameCol, J) = "Benmoreite"
					If areas(9, J) - 2 < areas(10, J) Then DataB(NameCol, J) = "Latite"
				End If

				'quick peralk compositions
				Di = areas(9, J) / 61.939
				cm = areas(10, J) / 94.2034
				cs = areas(3, J) / 101.9612
				' Values 6.1939, 9.42034 and 10.19612 in slots 9, 10 and 3 give (0.1+0.1)/0.1 = 2,
				' which passes the test below.
				tdis = (Di + cm) / cs

				If tdis > 1 Then
					If DataB(NameCol, J) = "Trachyte" Then
						' With areas(5)=5 the threshold is 1.33*5+4.4 = 11.05, so areas(3)=12
						' gives the comenditic name.
						If areas(3, J) > 1.33 * areas(5, J) + 4.4 Then
							DataB(NameCol, J) = "Comenditic Trachyte"
						Else
							DataB(NameCol, J) = "Pantelleritic Trachyte"
						End If
					End If

					If DataB(NameCol, J) = "Rhyolite" Then
						If areas(3, J) > 1.33 * areas(5, J) + 4.4 Then
							DataB(NameCol, J) = "Comenditic Rhyolite"
						Else
							DataB(NameCol, J) = "Pantelleritic Rhyolite"
						End If
					End If


					If DataB(NameCol, J) = "Phonolite" Then
						DataB(NameCol, J) = "Peralkaline Phonolite"
					End If
				End If

				'Melilitites and Melilite-Bearing Rocks

				If DataB(NameCol, J) = "Foidite" AndAlso (VolKal(J) = 0 And VolCs(J) > 0) Then
					'has melilite not leucite
					If VolCs(J) > 10 And areas(10, J) < areas(9, J) Then DataB(NameCol, J) = "Melilitite"
					If VolCs(J) > 10 And areas(10, J) > areas(9, J) And areas(10, J) > 2 Then DataB(NameCol, J) = "Potassic Melilitite"
					' Below 10 the name defaults to Potassic Melilitite and is kept when VolNeph
					' equals VolLeuc; exactly 10 matches none of these tests and leaves Foidite.
					If VolCs(J) < 10 Then
						DataB(NameCol, J) = "Potassic Melilitite"
						If VolNeph(J) > VolLeuc(J) Then DataB(NameCol, J) = "Melilite Nephelinite"
						If VolNeph(J) < VolLeuc(J) Then DataB(NameCol, J) = "Melilite Leucite"
					End If
				End If

			Next J

		End If

		'---------------------END SUBDIVIDE --------
		'--------------------------------------------

		NumCols = 32

		' Uses the same branch as the read at the start; the grid path regenerates and formats the
		' grid and then calls CIPW.PlaceNorm.
		If Calcfromfile1 Then
			Writetofile()
		Else
			GenNew()
			FormatAll = True
			FormatData()
			CIPW.PlaceNorm()
		End If


		' Keeps the normal path from falling through into the error handler.
		Exit Sub
' Any runtime error shows its message and exits, leaving DataB partly rewritten.
Err_Renamed: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")
		Exit Sub

	End Sub
End Class
