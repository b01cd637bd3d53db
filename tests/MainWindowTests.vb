Imports ZaldeTo

' The main window and its data sheets, driven through the program's own menu handlers.
Public Class MainWindowTests

    <Fact>
    Public Sub FileNewOpensA100By100SheetWithNumberedColumns()
        Dim sheet As Main1 = NewSheet()
        Assert.NotNull(sheet)
        Assert.Equal(101, sheet.Grid1.Rows)
        Assert.Equal(101, sheet.Grid1.Cols)
        Assert.Equal("1", sheet.Grid1.Cell(0, 1).Text)
        Assert.Equal("100", sheet.Grid1.Cell(0, 100).Text)
        Assert.StartsWith("Sheet", sheet.Text)
    End Sub
End Class
