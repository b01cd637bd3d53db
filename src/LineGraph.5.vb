' Builds the plot points for a TeeChart graph form from the sample table DataB and handles the
' menu commands that draw boxes, place text and set colours and fonts. GetGraphCoords computes an
' x and a y value for each sample according to the selected diagram type in GraphType$, keeps only
' the points inside that diagram's window, and moves the kept ones to the front of the New*
' arrays, with NumSamps1 left as their count. The drawing commands do not draw anything directly;
' they set mode flags and the shared Obj* font values held in form fields, and StopDrawing clears
' those flags again. AxesFontToolStripMenuItem_Click stores a new axis font and then rebuilds the
' graph through InitLine1 and GetGraphType.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NewValuegotten holds OLE colour numbers; every use in this file turns one into a Color
    ''' through ColorTranslator.FromOle.
    ''' </summary>
    Dim PlotSymbols() As Single, NewValuegotten() As Long
    Dim NewColors() As System.Drawing.Color
    Dim NumSamps1 As Long, NewSymbols() As Single, NewLabels() As String
    Dim NewNames() As String, DrawStatus As Boolean
    Dim MoveStatus As Boolean, MoveLine As Boolean, MoveStatus2 As Boolean
    Dim TextLine As Boolean
    Dim FoundText As Boolean, MoveText As Boolean
    Dim TextVal As Boolean
    Dim MoveBox As Boolean
    Dim DrawBox As Boolean
    Dim InsertedText As Boolean

    ''' <summary>
    ''' All five arrays are Double. NewX and NewS are the x and y of each point. NewZ and NewZ1 hold
    ''' the numerator and denominator of the ratio diagrams.
    ''' </summary>
    Dim SymbolSize1(), NewX(), NewS(), NewZ(), NewZ1() As Double
    Dim Font1 As String
    Dim Fontsize1 As Single
    Dim Button1 As Boolean
    Dim Button2 As Boolean
    Dim Button3 As Boolean
    Dim AxesTColor1 As Color
    Dim DrawColor As Color
    Dim TextColor As Color
    Dim SymbList() As Single
    Dim BoxColor As Color
    Dim DrawBoxStatus As Boolean
    ''' <summary>
    ''' When True, the LogLinear, LogLog and XY Plot cases in GetGraphCoords skip window filtering
    ''' and leave NumSamps1 unchanged.
    ''' </summary>
    Dim zoomstatus As Boolean
    ''' <summary>
    ''' XMin1 to YMax1 are copied from the *Coord bounds in GetGraphCoords before the generic plot
    ''' types are filtered.
    ''' </summary>
    Dim XMin1 As Single
    Dim XMax1 As Single
    Dim YMin1 As Single
    Dim YMax1 As Single
    Dim XMinCoord As Single
    Dim XMaxCoord As Single
    Dim YMinCoord As Single
    Dim YmaxCoord As Single
    ''' <summary>
    ''' Switched off whenever a new axis font is chosen.
    ''' </summary>
    Dim TAnnotation1 As Steema.TeeChart.Tools.Annotation


    ''' <summary>
    ''' Grows each per-point array by one slot per sample with ReDim Preserve and fills it from
    ''' Min1..Min4, DataB and Symbol. It then moves each sample one index down so the arrays become
    ''' zero-based. For the listed diagram types, it recomputes x and y, tests them against the
    ''' diagram's window, and copies passing points to index GoodCount, setting NumSamps1 to the
    ''' number kept. Other graph types keep Min1/Min2 as x and y and do no filtering.
    ''' </summary>
    Sub GetGraphCoords()
        Dim i As Long
        Dim n As Integer
        Dim rr$
        Dim AL, Na, K, FeT3, FeT1, FeT, Ti, Fe, Ca, Al2 As Single
        On Error GoTo errorhandler
        ReDim Preserve XVal(NumSamps1)
        Dim GoodCount As Short = 0
        ' A For loop's end value is evaluated once at the start, so the NumSamps1 = GoodCount
        ' assignments inside the loop do not shorten this loop.
        For i = 1 To NumSamps1
            ReDim Preserve SymbList(i)
            ReDim Preserve NewX(i)
            ReDim Preserve NewS(i)
            ReDim Preserve NewZ(i)
            ReDim Preserve NewZ1(i)
            ReDim Preserve NewColors(i)
            ReDim Preserve PlotSymbols(i)
            ReDim Preserve NewLabels(i)
            ReDim Preserve NewNames(i)
            ReDim Preserve NewSymbols(i)
            ReDim Preserve SymbolSize1(i)
            NewX(i) = Min1(i)
            NewS(i) = Min2(i)
            NewZ(i) = Min3(i)
            NewZ1(i) = Min4(i)
            SymbolSize1(i) = SymbSize1
            SymbList(i) = XVal(i)
            ' ConvertColors is handed n rather than i, and i is then set back from n, so the loop
            ' index follows whatever n holds after the call.
            n = i
            ConvertColors(n)
            i = n
            ' With no sample column chosen, every label comes from DataB(0, i), which is blanked
            ' here.
            If SampleCol = 0 Then DataB(0, i) = ""
            NewLabels(i) = DataB(SampleCol, i)
            ' An out-of-range symbol is written back into the shared Symbol array as 5, so later
            ' readers also see 5.
            If Symbol(i) < 1 Or Symbol(i) > 14 Then Symbol(i) = 5
            NewSymbols(i) = Symbol(i)
            NewNames(i) = DataB(NameCol, i)
            PlotSymbols(i) = Symbol(i)
            NewColors(i) = ColorTranslator.FromOle(NewValuegotten(i))
            ' Copying slot i into slot i-1 shifts the data to zero-based order. After the loop,
            ' slot k holds sample k+1, and the last sample also stays in slot NumSamps1. NewZ1 is
            ' not shifted.
            NewSymbols(i - 1) = NewSymbols(i)
            NewX(i - 1) = NewX(i)
            NewS(i - 1) = NewS(i)
            NewZ(i - 1) = NewZ(i)
            NewColors(i - 1) = NewColors(i)
            NewLabels(i - 1) = NewLabels(i)
            SymbList(i - 1) = SymbList(i)
            NewNames(i - 1) = NewNames(i)
            '*****************code added  added 2/25/2008 *********************************************************                          
            rr$ = GraphType$
            ' Each named diagram replaces the Min-based x and y with values computed from fixed
            ' DataB columns. Val returns 0 for empty or non-numeric cells.
            Select Case rr$
                Case "Zr/TiO2-SiO2, Winchester and Floyd 1977"
                    NewZ(i) = Val(DataB(38, i))
                    NewZ1(i) = Val(DataB(6, i))
                    NewX(i) = NewZ(i) / NewZ1(i)
                    NewS(i) = Val(DataB(5, i))
                    NewX(i) = Val(DataB(38, i)) / Val(DataB(6, i)) * 0.0001
                    If NewX(i) >= 0.001 And NewX(i) <= 10 And NewS(i) >= 40 And NewS(i) <= 80 Then       'ok 6/22/2011
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    ' NumSamps1 is reset on every pass to the running count. After the last sample
                    ' it equals the number of points kept.
                    NumSamps1 = GoodCount
                Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977"
                    ' Example: 20 in column 41 and 40 in column 37 give 0.002 / 0.004 = 0.5 for x.
                    ' Then 200 in column 38 over 1.0 in column 6 gives 200 * 0.0001 = 0.02 for y,
                    ' and both lie inside the window.
                    NewZ(i) = Val(DataB(41, i)) / 10000
                    NewZ1(i) = Val(DataB(37, i)) / 10000
                    NewX(i) = NewZ(i) / NewZ1(i)
                    NewS(i) = Val(DataB(38, i)) / Val(DataB(6, i))      'ok 6/22/2011
                    NewS(i) = NewS(i) * 0.0001
                    If NewX(i) >= 0.01 And NewX(i) <= 10 And NewS(i) >= 0.001 And NewS(i) <= 5 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "Ti/Zr, PearceCann, 1973"
                    NewX(i) = Val(DataB(38, i))     'ok 6/22/2011
                    NewS(i) = Val(DataB(6, i))
                    ' Example: 1.0 in column 6 gives 1.0 * 0.5995083780982944 * 10000 ≈ 5995.1,
                    ' which is below the 20000 limit. The bounds on this case are strict, so zero
                    ' values are dropped.
                    NewS(i) = NewS(i) * 0.5995083780982944 * 10000      'written 9/12/2006, adjusted 6/22/2011
                    If NewX(i) > 0 And NewX(i) < 250 And NewS(i) > 0 And NewS(i) < 20000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "R1/R2, Batchelor and Bowden, 1985"            'ok 6/22/2011
                    'R 1 = 4Si-11(Na+K)-2(Fe+Ti)  
                    'R 2 = 6Ca+2Mg+Al
                    'MW=Si 60.085, Ti 79.899, Fe 56.079, Mg 40.304, Ca 40.08, Na 61.939, K 94.203, Al 101.96
                    AL = 1000 * Val(DataB(5, i)) / 60.085
                    ' Each term is 1000 times the column value over its divisor, times 1 or 2. For
                    ' example, 50 in column 5 gives AL = 1000 * 50 / 60.085 ≈ 832.2. With every
                    ' other column 0, x = 4 * 832.2 ≈ 3328.8 and y = 0, so the point fails the
                    ' strict y > 0 test.
                    Na = 1000 * Val(DataB(13, i)) / 61.939 * 2
                    K = 1000 * Val(DataB(14, i)) / 94.203 * 2
                    FeT3 = 1000 * Val(DataB(8, i)) / 159.6922 * 2 'FE203 Terrible m W 
                    FeT1 = 1000 * Val(DataB(9, i)) / 71.846 * 1 'FEO 
                    FeT = FeT3 + FeT1
                    Ti = 1000 * Val(DataB(6, i)) / 79.899 * 1
                    Fe = 1000 * Val(DataB(12, i)) / 56.079 * 1
                    Ca = 1000 * Val(DataB(11, i)) / 40.304 * 1
                    Al2 = 1000 * Val(DataB(7, i)) / 101.96 * 2
                    NewX(i) = 4 * AL - 11 * (Na + K) - 2 * (FeT + Ti)
                    NewS(i) = 6 * Fe + 2 * (Ca) + Al2
                    If NewX(i) > -1000 And NewX(i) < 4000 And NewS(i) > 0 And NewS(i) < 4000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "Y+Nb vs Rb, Pearce et al, 1984"       'ok 6/22/2011
                    ' x is the sum of columns 37 and 41. For example, 30 + 10 = 40, and with 120
                    ' in column 33 both values lie in the inclusive 1..1000 window.
                    NewX(i) = Val(DataB(37, i)) + Val(DataB(41, i))      'last modified 3/30/2015
                    NewS(i) = Val(DataB(33, i))
                    If NewX(i) >= 1 And NewX(i) <= 1000 And NewS(i) >= 1 And NewS(i) <= 1000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "Y vs Nb, Pearce et al, 1984"              'ok 6/22/2011
                    NewX(i) = Val(DataB(37, i))
                    NewS(i) = Val(DataB(41, i))
                    If NewX(i) >= 1 And NewX(i) <= 1000 And NewS(i) >= 1 And NewS(i) <= 1000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "Ta+Yb vs Rb, Pearce et al, 1984"          'ok 6/22/2011
                    ' Same test as the Rb case above, but with a lower bound of 0.1 on both axes.
                    NewX(i) = Val(DataB(42, i)) + Val(DataB(78, i))
                    NewS(i) = Val(DataB(33, i))
                    If NewX(i) >= 0.1 And NewX(i) <= 1000 And NewS(i) >= 0.1 And NewS(i) <= 1000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "Yb vs Ta, Pearce et al, 1984"             'ok 6/22/2011
                    NewX(i) = Val(DataB(78, i))
                    NewS(i) = Val(DataB(42, i))
                    If NewX(i) >= 0.1 And NewX(i) <= 1000 And NewS(i) >= 0.1 And NewS(i) <= 1000 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "TAS-Le Bas, 1986"             'ok 6/22/2011
                    NewX(i) = Val(DataB(5, i))
                    NewS(i) = Val(DataB(14, i)) + Val(DataB(13, i))
                    ' y is the sum of columns 14 and 13. For example, 3 + 4 = 7 with 55 in column
                    ' 5 passes. The plutonic case below uses the narrower 40..80 by 0..16 window.
                    If NewX(i) >= 33 And NewX(i) <= 90 And NewS(i) >= 0 And NewS(i) <= 20 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "TAS-Middlemost, 1994"             '6/22/2011
                    NewX(i) = Val(DataB(5, i))
                    NewS(i) = Val(DataB(14, i)) + Val(DataB(13, i))
                    If NewX(i) >= 33 And NewX(i) <= 90 And NewS(i) >= 0 And NewS(i) <= 20 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "TAS-Plutonic, Middlemost, 1994"       '6/22/2011
                    NewX(i) = Val(DataB(5, i))
                    NewS(i) = Val(DataB(14, i)) + Val(DataB(13, i))
                    If NewX(i) >= 40 And NewX(i) <= 80 And NewS(i) >= 0 And NewS(i) <= 16 Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "LogLinear"
                    ' While zoomed, Exit Select leaves this sample in place without filtering and
                    ' leaves NumSamps1 unchanged.
                    If zoomstatus = True Then Exit Select
                    XMax1 = XMaxCoord
                    XMin1 = XMinCoord
                    ' Filters on x through XMin1/XMax1, which were just copied, and on y directly
                    ' against the *Coord bounds.
                    If NewX(i) >= XMin1 And NewX(i) <= XMax1 And _
                        NewS(i) >= YMinCoord And NewS(i) <= YmaxCoord Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "LogLog"
                    If zoomstatus = True Then Exit Select
                    YMax1 = YmaxCoord
                    YMin1 = YMinCoord
                    If NewX(i) >= XMinCoord And NewX(i) <= XMaxCoord And _
                            NewS(i) >= YMinCoord And NewS(i) <= YmaxCoord Then
                        NewX(GoodCount) = NewX(i)
                        NewS(GoodCount) = NewS(i)
                        NewLabels(GoodCount) = NewLabels(i)
                        NewSymbols(GoodCount) = NewSymbols(i)
                        NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                        NewNames(GoodCount) = NewNames(i)
                        GoodCount = GoodCount + 1
                    End If
                    NumSamps1 = GoodCount
                Case "XY Plot"
                    ' Unlike the two log cases, this one copies all four bounds before testing, so
                    ' XMin1..YMax1 all match the window afterwards.
                    If zoomstatus = False Then
                        YMax1 = YmaxCoord
                        YMin1 = YMinCoord
                        XMax1 = XMaxCoord
                        XMin1 = XMinCoord
                        If NewX(i) >= XMin1 And NewX(i) <= XMax1 And _
                                       NewS(i) >= YMin1 And NewS(i) <= YMax1 Then
                            NewX(GoodCount) = NewX(i)
                            NewS(GoodCount) = NewS(i)
                            NewLabels(GoodCount) = NewLabels(i)
                            NewSymbols(GoodCount) = NewSymbols(i)
                            NewColors(GoodCount) = ColorTranslator.FromOle(NewValuegotten(i))
                            NewNames(GoodCount) = NewNames(i)
                            GoodCount = GoodCount + 1
                        End If
                        NumSamps1 = GoodCount
                    End If
            End Select
            '**********************************************************************
        Next i

        Exit Sub
' Any error ends the pass and is reported. The arrays are then only partly filled, so NumSamps1
' is set to 0 and no points are plotted.
errorhandler:
        NumSamps1 = 0
        ' Restores the normal cursor before the message box so the pointer is usable while the
        ' error is shown.
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Lets the user pick the colour stored in DrawColor. Errors only reset the cursor, and
    ''' DrawColor stays as it was.
    ''' </summary>
    Sub Color1()
        On Error GoTo errorhandler
        ' Cancel in the dialog sets CancelSelect, which is cleared so the next dialog starts fresh.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
        Else
            DrawColor = ColorDialog1.Color
        End If
        Exit Sub
errorhandler:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts rectangle mode: UnDoStatus runs first, then the flags are set and the DrawLine1 tool
    ''' is switched to 1-pixel rectangles in BoxColor with drawing enabled.
    ''' </summary>
    Sub BoxDraw1()

        UnDoStatus()
        DrawBox = True
        DrawBoxStatus = True
        DrawLine11 = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = BoxColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub
    Sub InsertText1()
        On Error GoTo errorhandler
        FontDialog1.ShowColor = True
        ' ShowColor is turned on so FontDialog1.Color carries the chosen text colour used below.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
        Else
            ' The text mode flags are only set after a confirmed dialog, so cancelling leaves the
            ' current mode untouched.
            UnDoStatus()
            InsertedText = True
            TextVal = True
            Font1 = FontDialog1.Font.Name
            Fontsize1 = FontDialog1.Font.Size
            Button1 = FontDialog1.Font.Bold
            Button2 = FontDialog1.Font.Italic
            Button3 = FontDialog1.Font.Underline
            TextColor = FontDialog1.Color
            ' The font and colour TChart1_MouseDown gives the text it places.
            ObjFont1 = Font1 : ObjFontSize1 = Fontsize1 : ObjFontBold1 = Button1 : ObjFontItalic1 = Button2
            ObjFontUnderline1 = Button3 : ObjFontColor = TextColor : DrawObj = True
        End If
        Exit Sub
' Errors in this method end it silently, with no message and no cursor reset.
errorhandler:
    End Sub

    ''' <summary>
    ''' Returns the form to no drawing mode by clearing every move, box and text flag. DrawStatus
    ''' always ends as True.
    ''' </summary>
    Private Sub StopDrawing(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DrawStatus = False Then DrawStatus = True
        Cursor.Current = Cursors.Default
        FoundText = False
        MoveBox = False
        DrawBox = False
        DrawBoxStatus = False
        MoveStatus2 = False
        TextLine = False
        InsertedText = False
        MoveLine = False
        MoveStatus = False
        TextVal = False
        MoveText = False
    End Sub

    ''' <summary>
    ''' Delegates to UndoDraw.
    ''' </summary>
    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UndoDraw()
    End Sub

    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo errorhandler
        ' The colour option is hidden, so the axis text colour is taken from BoxColor and not from
        ' the dialog.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        ' The annotation is switched off before the axis font values change and the graph is
        ' rebuilt.
        TAnnotation1.Active = False
        AxesTColor1 = BoxColor
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' The colour is stored as an OLE number, the same form the sample colours in
        ' NewValuegotten use.
        AxesTFontColor1 = ColorTranslator.ToOle(AxesTColor1)
        ' InitLine1 and GetGraphType run only after all the AxesT values are stored, so the
        ' rebuild sees the new font settings.
        InitLine1()
        GetGraphType()

        Exit Sub
errorhandler:
        Cursor.Current = Cursors.Default
    End Sub


End Class
