' Names each sample row as a rock type from its three mineral percentages, using one of four
' schemes: gabbroic, ultramafic, sandstone or wacke. Each classifier reads the rows from a file or
' from the grid, depending on CalcFromFile1, and then calls ConvertXYZ2 before it reads Min1, Min2
' and Min3. For rows 1 to Num it stores a name in DataB(NameCol, row). It then blanks ColTitle 1
' to 100, sets seven headers, and writes the results back through the path chosen by that same
' flag. The other handlers keep three radio buttons exclusive and reset the shared batch flags
' when the form closes.
Option Strict Off
Option Explicit On
Imports FlexCell.Grid

Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

#Region "Regions"
	
	''' <summary>
	''' Min1 is plagioclase and Min3 is hornblende, as the headers at ColTitle 5 to 7 show. Min2 is
	''' never read here.
	''' </summary>
	Public Sub PlagPxHblGabbroic()
		On Error GoTo MinerError
		Cursor.Current = Cursors.WaitCursor
		' CalcFromFile1 also chooses the writer at the end of the method, so the results go back
		' where they came from.
		If CalcFromFile1 = True Then Call Readfromfile() Else Call ReadGrid()
		Call ConvertXYZ2()
		Dim x2 As Long
		' Every test below runs for each row, and the last one that matches wins. For example,
		' Min1 = 50 and Min3 = 93 first matches Pyroxene Hornblende Gabbronorite. Then the last
		' test, Min3 > 90, overwrites it with Hornblende Gabbro.
		For x2 = 1 To Num ''''------------------Loop to classify
			If Min1(x2) <= 10 And Min3(x2) <= 10 Then DataB(NameCol, x2) = "Plagioclase Bearing Pyroxenite"
			If Min1(x2) <= 10 And Min3(x2) > 10 And Min3(x2) <= 50 Then DataB(NameCol, x2) = "Plagioclase Bearing Hornblende Pyroxenite"
			If Min1(x2) <= 10 And Min3(x2) > 50 And Min3(x2) <= 90 Then DataB(NameCol, x2) = "Plagioclase Bearing Pyroxene Hornblendite"
			If Min1(x2) <= 10 And Min3(x2) > 90 Then DataB(NameCol, x2) = "Plagioclase Bearing Hornblendite"
			If Min1(x2) > 10 And Min1(x2) <= 35 And Min3(x2) <= 5 Then DataB(NameCol, x2) = "Norite"
			If Min1(x2) > 35 And Min1(x2) <= 65 And Min3(x2) <= 5 Then DataB(NameCol, x2) = "Gabbronorite"
			If Min1(x2) > 65 And Min1(x2) <= 90 And Min3(x2) <= 5 Then DataB(NameCol, x2) = "Gabbro"
			If Min1(x2) > 90 Then DataB(NameCol, x2) = "Anorthosite"
			If Min1(x2) > 10 And Min1(x2) <= 35 And Min3(x2) > 5 And Min3(x2) <= 95 Then DataB(NameCol, x2) = "Pyroxene Hornblende Norite"
			If Min1(x2) > 35 And Min1(x2) <= 65 And Min3(x2) > 5 And Min3(x2) <= 95 Then DataB(NameCol, x2) = "Pyroxene Hornblende Gabbronorite"
			If Min1(x2) > 65 And Min1(x2) <= 90 And Min3(x2) > 5 And Min3(x2) <= 95 Then DataB(NameCol, x2) = "Pyroxene Hornblende Gabbro"
			If Min1(x2) > 10 And Min1(x2) <= 90 And Min3(x2) > 90 Then DataB(NameCol, x2) = "Hornblende Gabbro"
		Next x2
		' Clears all 100 titles so that headers left by an earlier scheme don't remain past the
		' seven set below.
		x2 = 1
		Do Until x2 > 100
			ColTitle(x2) = ""
			x2 = x2 + 1
		Loop
		ColTitle(1) = "Sample#"
		ColTitle(2) = "Rockname"
		ColTitle(3) = "Symbol"
		ColTitle(4) = "Color"
		ColTitle(5) = "Plag"
		ColTitle(6) = "Px"
		ColTitle(7) = "Hbl"
		If CalcFromFile1 = True Then Call Writetofile() Else Call PlaceConvertText()
        Exit Sub
		
' Any error lands here. The cursor is restored, the error is shown and nothing is written back.
MinerError: 
		Cursor.Current = Cursors.Default
		MsgBox(Err.Description)
        Exit Sub
	End Sub
	
	''' <summary>
	''' Min1 is olivine and Min2 is orthopyroxene. The olivine bands overlap at Min1 from 5 to 10,
	''' where the last block can overwrite the name. For example, Min1 = 8 and Min2 = 95 first gets
	''' Olivine Orthopyroxenite, then Orthopyroxenite. Min1 = 8 and Min2 = 50 keeps Olivine
	''' Websterite, because the Websterite branch also needs Min1 &lt;= 5.
	''' </summary>
	Public Sub OlOpxCpxUMafic()
		
		On Error GoTo MinerError
		Cursor.Current = Cursors.WaitCursor
		If CalcFromFile1 = True Then Call Readfromfile() Else Call ReadGrid()
		
		Call ConvertXYZ2()
		Dim x2 As Long
		For x2 = 1 To Num ''''------------------Loop to classify
			If Min1(x2) > 90 Then DataB(NameCol, x2) = "Dunite"
			If Min1(x2) <= 90 And Min1(x2) > 40 Then
				' These single-line Else If parts nest, so only one of the three names is written
				' for a row in this band.
				If Min2(x2) > 95 Then DataB(NameCol, x2) = "Harzburgite" Else If Min2(x2) <= 95 And Min2(x2) > 5 Then DataB(NameCol, x2) = "Lherzolite" Else If Min2(x2) <= 5 Then DataB(NameCol, x2) = "Wehrlite"
			End If
			If Min1(x2) <= 40 And Min1(x2) > 5 Then
				If Min2(x2) > 95 Then DataB(NameCol, x2) = "Olivine Orthopyroxenite" Else If Min2(x2) <= 95 And Min2(x2) > 5 Then DataB(NameCol, x2) = "Olivine Websterite" Else If Min2(x2) <= 5 Then DataB(NameCol, x2) = "Olivine Clinopyroxenite"
			End If
			If Min1(x2) <= 10 Then
				If Min2(x2) > 90 Then
					DataB(NameCol, x2) = "Orthopyroxenite"
				ElseIf Min2(x2) <= 90 And Min2(x2) > 10 And Min1(x2) <= 5 Then 
					DataB(NameCol, x2) = "Websterite"
				ElseIf Min2(x2) <= 10 Then 
					DataB(NameCol, x2) = "Clinopyroxenite"
				ElseIf Min2(x2) > 90 Then 
					DataB(NameCol, x2) = "Orthopyroxenite"
				End If
			End If
		Next x2
		x2 = 1
		Do Until x2 > 100
			ColTitle(x2) = ""
			x2 = x2 + 1
		Loop
		ColTitle(1) = "Sample#"
		ColTitle(2) = "Rockname"
		ColTitle(3) = "Symbol"
		ColTitle(4) = "Color"
		ColTitle(5) = "Ol"
		ColTitle(6) = "OPx"
		ColTitle(7) = "CPx"
		If CalcFromFile1 = True Then Call Writetofile() Else Call PlaceConvertText()
        Exit Sub

MinerError: 
		Cursor.Current = Cursors.Default
		MsgBox(Err.Description)
        Exit Sub
	End Sub
	
	''' <summary>
	''' Min1 is quartz and Min3 is feldspar. The tests overlap, and later ones win. For example,
	''' Min1 = 60 and Min3 = 40 is first set to Greywacke and then to Arkose. A row that matches
	''' none of the tests, such as Min1 = 90 and Min3 = 3, keeps whatever DataB already held in
	''' NameCol.
	''' </summary>
	Public Sub Sandstones()
		
		On Error GoTo MinerError
		Cursor.Current = Cursors.WaitCursor
		If CalcFromFile1 = True Then Call Readfromfile() Else Call ReadGrid()
		
		Call ConvertXYZ2()
		Dim x2 As Long
		For x2 = 1 To Num ''''------------------Loop to classify
			If Min1(x2) <= 25 And Min3(x2) <= 25 Then DataB(NameCol, x2) = "Mudstone"
			If Min1(x2) <= 85 And Min1(x2) > 25 And Min3(x2) <= 25 Then DataB(NameCol, x2) = "Quartz Wacke"
			If Min3(x2) > 25 And Min3(x2) <= 60 And Min1(x2) <= 75 Then DataB(NameCol, x2) = "Greywacke"
			If Min1(x2) <= 75 And Min1(x2) > 40 And Min3(x2) > 25 Then DataB(NameCol, x2) = "Arkose"
			If Min1(x2) <= 100 And Min1(x2) > 95 Then DataB(NameCol, x2) = "Quartz Arenite"
			If Min1(x2) <= 95 And Min1(x2) > 75 And Min3(x2) < 25 And Min3(x2) > 5 Then DataB(NameCol, x2) = "SubArkose"
		Next x2
		x2 = 1
		Do Until x2 > 100
			ColTitle(x2) = ""
			x2 = x2 + 1
		Loop
		ColTitle(1) = "Sample#"
		ColTitle(2) = "Rockname"
		ColTitle(3) = "Symbol"
		ColTitle(4) = "Color"
		ColTitle(5) = "Qtz"
		ColTitle(6) = "Clay"
		ColTitle(7) = "Flds"
		If CalcFromFile1 = True Then Call Writetofile() Else Call PlaceConvertText()
        Exit Sub

MinerError: 
		Cursor.Current = Cursors.Default
		MsgBox(Err.Description)
        Exit Sub
	End Sub
	
	''' <summary>
	''' Min1 is quartz, Min2 is feldspar and Min3 is rock fragments, as the headers show.
	''' </summary>
	Public Sub Wackes()
		
		On Error GoTo MinerError
		Cursor.Current = Cursors.WaitCursor
		If CalcFromFile1 = True Then Call Readfromfile() Else Call ReadGrid()
		
		Call ConvertXYZ2()
		Dim x2 As Long
		For x2 = 1 To Num ''''------------------Loop to classify
			' Rescales Min3 to its share of Min2 plus Min3. For example, Min2 = 20 and Min3 = 30
			' gives 60. That share names the wacke: at most 50 feldspathic, above 50 lithic.
			Min3(x2) = Min3(x2) / (Min2(x2) + Min3(x2)) * 100
			' These tests use the rescaled Min3, because the line above overwrites the array in
			' place.
			If Min1(x2) <= 95 And Min3(x2) <= 50 Then DataB(NameCol, x2) = "Feldspathic Wacke"
			If Min1(x2) <= 95 And Min3(x2) > 50 Then DataB(NameCol, x2) = "Lithic Wacke"
			' Comes last, so any row with quartz above 95 is named Quartz Wacke, whatever its
			' feldspar-to-fragment share.
			If Min1(x2) <= 100 And Min1(x2) > 95 Then DataB(NameCol, x2) = "Quartz Wacke"
		Next x2
		x2 = 1
		Do Until x2 > 100
			ColTitle(x2) = ""
			x2 = x2 + 1
		Loop
		ColTitle(1) = "Sample#"
		ColTitle(2) = "Rockname"
		ColTitle(3) = "Symbol"
		ColTitle(4) = "Color"
		ColTitle(5) = "Qtz"
		ColTitle(6) = "Felds"
		ColTitle(7) = "RF"
		If CalcFromFile1 = True Then Call Writetofile() Else Call PlaceConvertText()
        Exit Sub

MinerError: 
		Cursor.Current = Cursors.Default
		MsgBox(Err.Description)
        Exit Sub
	End Sub
#End Region

	Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
		' The batch reset here is the same as the one in FileProcOpt_Closing, which Close
		' raises as well.
		UsefromForm = False
		UsefromForm = False
		NormCalc1 = False
		UseFeR = False
		CIPW.CalcFr = 0
		IgnoreMafics = False
		Cancel1 = 0
		NumProcFiles = 0
		CalcFromFile1 = False
		Me.Close()
	End Sub

	Private Sub RadioButton6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
	End Sub

	''' <summary>
	''' Each click handler sets all three buttons itself, so exactly one is left checked.
	''' </summary>
	Private Sub RadioButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
		RadioButton6.Checked = True
		RadioButton5.Checked = False
		RadioButton4.Checked = False
	End Sub

	Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
	End Sub

	Private Sub RadioButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
		RadioButton6.Checked = False
		RadioButton5.Checked = True
		RadioButton4.Checked = False
	End Sub

	Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
	End Sub

	Private Sub RadioButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
		RadioButton6.Checked = False
		RadioButton5.Checked = False
		RadioButton4.Checked = True
	End Sub

	''' <summary>
	''' Runs on every close, including the Cancel button's close. Clearing CalcFromFile1 makes the
	''' next classifier run read from the grid and write through PlaceConvertText unless the flag is
	''' set again.
	''' </summary>
	Private Sub FileProcOpt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		UsefromForm = False
		NormCalc1 = False
		UseFeR = False
		CIPW.CalcFr = 0
		IgnoreMafics = False
		Cancel1 = 0
		NumProcFiles = 0
		CalcFromFile1 = False
	End Sub

End Class
