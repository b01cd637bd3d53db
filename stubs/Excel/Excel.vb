' STAND-IN for the spreadsheet application that the program reaches through
' CreateObject("Excel.Application") (Microsoft.Office.Interop.Excel). There is no COM here:
' CreateObject finds the class below by its ProgId. It offers only the members the program calls
' (Workbooks.Open, Visible, Worksheets(1).Cells(r, c).Value, Close, Quit) and reads the workbook
' file for real through the NPOI package.
Imports NPOI.SS.UserModel

Namespace Microsoft.Office.Interop.Excel

    Public Interface Application
        ReadOnly Property Workbooks As Workbooks
        Property Visible As Boolean
        Sub Quit()
    End Interface

    Public Interface Workbook
        ReadOnly Property Worksheets(ByVal index As Integer) As Worksheet
        Sub Close(Optional ByVal saveChanges As Object = Nothing)
    End Interface


    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class ExcelApplication
        Implements Application

        Private ReadOnly books As New Workbooks()

        Public ReadOnly Property Workbooks As Workbooks Implements Application.Workbooks
            Get
                Return books
            End Get
        End Property

        Public Property Visible As Boolean Implements Application.Visible

        Public Sub Quit() Implements Application.Quit
            books.CloseAll()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly opened As New System.Collections.Generic.List(Of WorkbookFile)

        ' Reads the whole workbook file (.xls or .xlsx) into memory.
        Public Function Open(ByVal filename As String) As Workbook
            Dim book As IWorkbook
            Using stream As New System.IO.FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                book = WorkbookFactory.Create(stream)
            End Using
            Dim result As New WorkbookFile(book)
            opened.Add(result)
            Return result
        End Function

        Friend Sub CloseAll()
            opened.Clear()
        End Sub
    End Class

    Public Class WorkbookFile
        Implements Workbook

        Private book As IWorkbook

        Friend Sub New(ByVal book As IWorkbook)
            Me.book = book
        End Sub

        ' Sheets are numbered from 1, as in the spreadsheet application.
        Public ReadOnly Property Worksheets(ByVal index As Integer) As Worksheet Implements Workbook.Worksheets
            Get
                Return New Worksheet(book.GetSheetAt(index - 1))
            End Get
        End Property

        Public Sub Close(Optional ByVal saveChanges As Object = Nothing) Implements Workbook.Close
            book = Nothing
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly sheet As ISheet

        Friend Sub New(ByVal sheet As ISheet)
            Me.sheet = sheet
        End Sub

        ' Rows and columns are numbered from 1.
        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Dim r As IRow = sheet.GetRow(row - 1)
                Return New Range(If(r Is Nothing, Nothing, r.GetCell(column - 1)))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly cell As ICell

        Friend Sub New(ByVal cell As ICell)
            Me.cell = cell
        End Sub

        ' The cell's value as the sheet shows it: text, a number or a truth value; Nothing when empty.
        Public ReadOnly Property Value As Object
            Get
                If cell Is Nothing Then Return Nothing
                Dim kind As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                Select Case kind
                    Case CellType.Numeric
                        Return cell.NumericCellValue
                    Case CellType.Boolean
                        Return cell.BooleanCellValue
                    Case CellType.String
                        Dim s As String = cell.StringCellValue
                        Return If(s = "", Nothing, s)
                    Case Else
                        Return Nothing
                End Select
            End Get
        End Property
    End Class
End Namespace
