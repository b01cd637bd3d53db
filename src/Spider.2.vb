' Turns up to 100 column labels held in SpiderX1 into column numbers stored at the same index in
' SpiderCol. Each label is trimmed and checked against a fixed list of sample, name, symbol and
' colour headers, oxides, elements, derived quantities and five generic trace slots. Oxide and
' element spellings of the same component share one column number. Labels that are not recognised
' are emptied and given column 2. Both arrays are read and written in place, so the caller sees
' the trimmed or rewritten labels afterwards.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Spider
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills SpiderCol(i) for i = 1 to 100 from the text in SpiderX1(i), and may rewrite that text.
    ''' After a normal run, an empty label means the slot was empty or unrecognised. Slot 0 of both
    ''' arrays is never touched.
    ''' </summary>
    Public Sub GetColumns()
        ' Any runtime error, such as an array shorter than 101 elements, jumps to the handler. The
        ' remaining slots are then left as they were.
        On Error GoTo errhandler
        Dim i As Integer
        ' The bound is fixed at 100 rather than taken from the arrays, so both arrays need an
        ' upper bound of at least 100.
        For i = 1 To 100
            ' The trimmed text is written back, so later code and the exact comparisons below see
            ' labels without surrounding spaces. A label of "  MgO " becomes "MgO" and maps to 11.
            SpiderX1(i) = Trim(SpiderX1(i))
            ' This is a prefix test, so "Sample", "Sample1" and "SampleNo" all map to SampleCol
            ' and keep their text. Because it is checked first, no other branch can catch a label
            ' starting with "Sample".
            If Strings.Left(SpiderX1(i), 6) = "Sample" Then
                SpiderCol(i) = SampleCol
            ElseIf SpiderX1(i) = "Rockname" Then
                SpiderCol(i) = NameCol
            ElseIf SpiderX1(i) = "Symbol" Then
                SpiderCol(i) = SymbolCol
            ElseIf SpiderX1(i) = "Color" Then
                SpiderCol(i) = ColorCol
            ElseIf SpiderX1(i) = "SiO2" Then
                SpiderCol(i) = 5
            ElseIf SpiderX1(i) = "TiO2" Then
                ' The oxide and the element label share a column: "TiO2" and "Ti" both give 6. The
                ' Mn/MnO, Mg/MgO, Na/Na2O, K/K2O and P/P2O5 pairs follow the same pattern.
                SpiderCol(i) = 6
            ElseIf SpiderX1(i) = "Ti" Then
                SpiderCol(i) = 6
            ElseIf SpiderX1(i) = "Al2O3" Then
                SpiderCol(i) = 7
            ElseIf SpiderX1(i) = "Fe2O3" Then
                SpiderCol(i) = 8
            ElseIf SpiderX1(i) = "FeO" Then
                SpiderCol(i) = 9
            ElseIf SpiderX1(i) = "MnO" Then
                SpiderCol(i) = 10
            ElseIf SpiderX1(i) = "Mn" Then
                SpiderCol(i) = 10
            ElseIf SpiderX1(i) = "MgO" Then
                SpiderCol(i) = 11
            ElseIf SpiderX1(i) = "Mg" Then
                SpiderCol(i) = 11
            ElseIf SpiderX1(i) = "CaO" Then
                SpiderCol(i) = 12
            ElseIf SpiderX1(i) = "Na2O" Then
                SpiderCol(i) = 13
            ElseIf SpiderX1(i) = "Na" Then
                SpiderCol(i) = 13
            ElseIf SpiderX1(i) = "K2O" Then
                SpiderCol(i) = 14
            ElseIf SpiderX1(i) = "K" Then
                SpiderCol(i) = 14
            ElseIf SpiderX1(i) = "P2O5" Then
                SpiderCol(i) = 15
            ElseIf SpiderX1(i) = "P" Then
                SpiderCol(i) = 15
            ElseIf SpiderX1(i) = "H2O+" Then
                SpiderCol(i) = 16
            ElseIf SpiderX1(i) = "H2O-" Then
                SpiderCol(i) = 17
            ElseIf SpiderX1(i) = "CO2" Then
                SpiderCol(i) = 18
            ElseIf SpiderX1(i) = "Cl" Then
                ' These numbers are not in listing order: Cl gives 29, F gives 28 and S gives 30.
                SpiderCol(i) = 29
            ElseIf SpiderX1(i) = "F" Then
                SpiderCol(i) = 28
            ElseIf SpiderX1(i) = "S" Then
                SpiderCol(i) = 30
            ElseIf SpiderX1(i) = "Cr2O3" Then
                ' Cr2O3 gives 21 and ZrO2 gives 20, so the minor oxides also do not follow the
                ' order of the tests.
                SpiderCol(i) = 21
            ElseIf SpiderX1(i) = "ZrO2" Then
                SpiderCol(i) = 20
            ElseIf SpiderX1(i) = "V2O3" Then
                SpiderCol(i) = 22
            ElseIf SpiderX1(i) = "NiO" Then
                SpiderCol(i) = 23
            ElseIf SpiderX1(i) = "CoO" Then
                SpiderCol(i) = 24
            ElseIf SpiderX1(i) = "BaO" Then
                SpiderCol(i) = 25
            ElseIf SpiderX1(i) = "SrO" Then
                SpiderCol(i) = 26
            ElseIf SpiderX1(i) = "Rb2O" Then
                SpiderCol(i) = 27
            ElseIf SpiderX1(i) = "Total" Then
                ' Total and the derived quantities below it take columns 31 to 37, before the
                ' trace elements.
                SpiderCol(i) = 31
            ElseIf SpiderX1(i) = "K2O+Na2O" Then
                SpiderCol(i) = 32
            ElseIf SpiderX1(i) = "FeOt" Then
                SpiderCol(i) = 33
            ElseIf SpiderX1(i) = "MgRatio" Then
                SpiderCol(i) = 34
            ElseIf SpiderX1(i) = "Felsic Index" Then
                SpiderCol(i) = 35
            ElseIf SpiderX1(i) = "Mafic Index" Then
                SpiderCol(i) = 36
            ElseIf SpiderX1(i) = "SIndex" Then
                SpiderCol(i) = 37
            ElseIf SpiderX1(i) = "Rb" Then
                ' From here the trace elements take consecutive columns, from Rb at 38 through Lu
                ' at 88.
                SpiderCol(i) = 38
            ElseIf SpiderX1(i) = "Cs" Then
                SpiderCol(i) = 39
            ElseIf SpiderX1(i) = "Sr" Then
                SpiderCol(i) = 40
            ElseIf SpiderX1(i) = "Ba" Then
                SpiderCol(i) = 41
            ElseIf SpiderX1(i) = "Y" Then
                SpiderCol(i) = 42
            ElseIf SpiderX1(i) = "Zr" Then
                SpiderCol(i) = 43
            ElseIf SpiderX1(i) = "Hf" Then
                SpiderCol(i) = 44
            ElseIf SpiderX1(i) = "V" Then
                SpiderCol(i) = 45
            ElseIf SpiderX1(i) = "Nb" Then
                SpiderCol(i) = 46
            ElseIf SpiderX1(i) = "Ta" Then
                SpiderCol(i) = 47
            ElseIf SpiderX1(i) = "Cr" Then
                SpiderCol(i) = 48
            ElseIf SpiderX1(i) = "Co" Then
                SpiderCol(i) = 49
            ElseIf SpiderX1(i) = "Ni" Then
                SpiderCol(i) = 50
            ElseIf SpiderX1(i) = "Cu" Then
                SpiderCol(i) = 51
            ElseIf SpiderX1(i) = "Zn" Then
                SpiderCol(i) = 52
            ElseIf SpiderX1(i) = "Ga" Then
                SpiderCol(i) = 53
            ElseIf SpiderX1(i) = "As" Then
                SpiderCol(i) = 54
            ElseIf SpiderX1(i) = "Mo" Then
                SpiderCol(i) = 55
            ElseIf SpiderX1(i) = "W" Then
                SpiderCol(i) = 56
            ElseIf SpiderX1(i) = "Ru" Then
                SpiderCol(i) = 57
            ElseIf SpiderX1(i) = "Rh" Then
                SpiderCol(i) = 58
            ElseIf SpiderX1(i) = "Pd" Then
                SpiderCol(i) = 59
            ElseIf SpiderX1(i) = "Re" Then
                SpiderCol(i) = 60
            ElseIf SpiderX1(i) = "Os" Then
                SpiderCol(i) = 61
            ElseIf SpiderX1(i) = "Ir" Then
                SpiderCol(i) = 62
            ElseIf SpiderX1(i) = "Pt" Then
                SpiderCol(i) = 63
            ElseIf SpiderX1(i) = "Ag" Then
                SpiderCol(i) = 64
            ElseIf SpiderX1(i) = "Sn" Then
                SpiderCol(i) = 65
            ElseIf SpiderX1(i) = "Sb" Then
                SpiderCol(i) = 66
            ElseIf SpiderX1(i) = "Au" Then
                SpiderCol(i) = 67
            ElseIf SpiderX1(i) = "Hg" Then
                SpiderCol(i) = 68
            ElseIf SpiderX1(i) = "Pb" Then
                SpiderCol(i) = 69
            ElseIf SpiderX1(i) = "Bi" Then
                SpiderCol(i) = 70
            ElseIf SpiderX1(i) = "La" Then
                SpiderCol(i) = 71
            ElseIf SpiderX1(i) = "Ce" Then
                SpiderCol(i) = 72
            ElseIf SpiderX1(i) = "Pr" Then
                SpiderCol(i) = 73
            ElseIf SpiderX1(i) = "Th" Then
                SpiderCol(i) = 74
            ElseIf SpiderX1(i) = "Pa" Then
                SpiderCol(i) = 75
            ElseIf SpiderX1(i) = "U" Then
                SpiderCol(i) = 76
            ElseIf SpiderX1(i) = "Nd" Then
                SpiderCol(i) = 77
            ElseIf SpiderX1(i) = "Pm" Then
                SpiderCol(i) = 78
            ElseIf SpiderX1(i) = "Sm" Then
                SpiderCol(i) = 79
            ElseIf SpiderX1(i) = "Eu" Then
                SpiderCol(i) = 80
            ElseIf SpiderX1(i) = "Gd" Then
                SpiderCol(i) = 81
            ElseIf SpiderX1(i) = "Tb" Then
                SpiderCol(i) = 82
            ElseIf SpiderX1(i) = "Dy" Then
                SpiderCol(i) = 83
            ElseIf SpiderX1(i) = "Ho" Then
                SpiderCol(i) = 84
            ElseIf SpiderX1(i) = "Er" Then
                SpiderCol(i) = 85
            ElseIf SpiderX1(i) = "Tm" Then
                SpiderCol(i) = 86
            ElseIf SpiderX1(i) = "Yb" Then
                SpiderCol(i) = 87
            ElseIf SpiderX1(i) = "Lu" Then
                SpiderCol(i) = 88
            ElseIf SpiderX1(i) = "Trace1" Then
                ' Each generic trace slot is mapped to 89 to 93, and its label is shortened.
                ' "Trace1" becomes "Tr1", so a second call no longer recognises that text and
                ' sends it to the else branch.
                SpiderCol(i) = 89
                SpiderX1(i) = "Tr1"
            ElseIf SpiderX1(i) = "Trace2" Then
                SpiderCol(i) = 90
                SpiderX1(i) = "Tr2"
            ElseIf SpiderX1(i) = "Trace3" Then
                SpiderCol(i) = 91
                SpiderX1(i) = "Tr3"
            ElseIf SpiderX1(i) = "Trace4" Then
                SpiderCol(i) = 92
                SpiderX1(i) = "Tr4"
            ElseIf SpiderX1(i) = "Trace5" Then
                SpiderCol(i) = 93
                SpiderX1(i) = "Tr5"
            Else
                ' Unmatched labels, including empty ones, get column 2 and an empty label. "sio2"
                ' and "Sio2" land here too, unless a text-compare setting makes the tests ignore
                ' case.
                SpiderCol(i) = 2
                SpiderX1(i) = ""
            End If

        Next
        ' Exit Sub keeps the normal path from falling into the handler.
        Exit Sub
errhandler:
        ' The handler only restores the default cursor. The error is not reported, and slots after
        ' the failing index keep their earlier values.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
