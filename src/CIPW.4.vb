''' <summary>
''' Opens a new grid child window holding the module's column titles and data table, named after the
''' active window. PlaceNorm builds a "-n.rok" name from the caption text after its first hyphen and
''' grows the shared Main and FState arrays by one slot. It then shows the new form and fills its
''' grid from ColTitle and DataB, sized by ColCount and RowCount, which must already be set. Any
''' error closes the new form.
''' </summary>
Module CIPW

    Dim ColCount As Long
    Dim RowCount As Long
    '*******************************************************************************
    Sub PlaceNorm()
        On Error GoTo exitline
            Dim Z As Long
            Dim XC As Short
            Dim NewForm As Main1 = Nothing

            Call Enable1()

            Filename1 = MDIForm1.ActiveMDIChild.Text
            Z = 1
            Do
                ' Only the first 20 characters are searched. Example: caption "ab-sample.rok" has
                ' its hyphen at Z=3, so XC=13-3=10 and Filename1 becomes "sample.rok". With no
                ' hyphen XC stays 0.
                If Mid$(MDIForm1.ActiveMDIChild.Text, Z, 1) = "-" Then
                    XC = Len(Filename1)
                    XC = XC - Z
                    Filename1 = Right(MDIForm1.ActiveMDIChild.Text, XC)
                    Exit Do
                End If
                Z = Z + 1
            Loop Until Z > 20

            ' "sample.rok" (XC=10) loses its last four characters and becomes "sample-n.rok". Four
            ' or fewer characters clear the name.
            If XC > 4 Then
                XC = Len(Filename1)
                Filename1 = Left(Filename1, XC - 4)
                Filename1 = Filename1 & "-n.rok"
            Else
                Filename1 = ""
            End If

            NamedFile = -1
            ' Main and FState grow together, so one index addresses both for this window.
            ArrayCount = UBound(Main) + 1

            ReDim Preserve FState(0 To ArrayCount)
            ReDim Preserve Main(ArrayCount)
            Main(ArrayCount) = New Main1   ' Dim new form
            NewForm = Main(ArrayCount)
            Main(ArrayCount).MdiParent = MDIForm1
            Main(ArrayCount).Show()

            FState(ArrayCount).Save1 = False
            FState(ArrayCount).Edit1 = False
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The slot index is stored in Tag so later calls can find this window's FState entry.
            MDIForm1.ActiveMDIChild.Tag = ArrayCount

            FState(Val(MDIForm1.ActiveMDIChild.Tag)).GraphType = "Not Defined"

            If Not Main Is Nothing Then
                Dim FG As FlexCell.Grid
                Dim I As Short, DCal As String
                ' If the active control is not a Grid, this assignment raises an error and control
                ' jumps to exitline.
                FG = MDIForm1.ActiveMDIChild.ActiveControl

                If Not FG Is Nothing Then ' If the active control is a Grid
                    ' Row 1 holds the column titles and rows 2 to RowCount+1 hold DataB.
                    FG.Rows = RowCount + 2
                    For Z = 1 To ColCount + 5
                        FG.Cell(1, Z).Text = ColTitle(Z)
                    Next
                    For Z = 1 To RowCount
                        For I = 1 To ColCount + 5
                            DCal = DataB(I, Z)
                            FG.Cell(Z + 1, I).Text = DCal
                        Next     ' For i = 1
                    Next      ' z loop
                End If      ' If not FG is nothing
            End If      ' If main is not nothing

            System.Windows.Forms.Cursor.Current = Cursors.Default
            Min1 = Nothing : Min2 = Nothing : Min3 = Nothing : Symbol = Nothing : Color = Nothing

            FState(Val(MDIForm1.ActiveMDIChild.Tag)).Edit1 = True

            Exit Sub

exitline:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(Err.Description)
            ' The grown Main and FState slots are kept.
            If Not NewForm Is Nothing Then NewForm.Close()
    End Sub
End Module
