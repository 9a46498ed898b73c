''' <summary>Workbooks the tests make in a folder of their own, and read back, with NPOI.</summary>
Friend Module Books
    ''' <summary>A new empty folder under the system's temporary folder.</summary>
    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ExcelTools.Tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes an .xlsx book with the given sheets, each filled in by the optional action.</summary>
    Function Make(fileName As String, sheetNames As String(), Optional fill As Action(Of XSSFWorkbook) = Nothing) As String
        Dim book As New XSSFWorkbook()
        For Each name As String In sheetNames
            book.CreateSheet(name)
        Next
        If fill IsNot Nothing Then fill(book)
        Using stream As FileStream = File.Create(fileName)
            book.Write(stream, False)
        End Using
        Return fileName
    End Function

    Function Read(fileName As String) As IWorkbook
        Return WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(fileName)))
    End Function

    ''' <summary>The shown text of a cell, "" where there is none.</summary>
    Function Text(sheet As ISheet, row As Integer, column As Integer) As String
        Dim cell As ICell = sheet.GetRow(row - 1)?.GetCell(column - 1)
        Return If(cell Is Nothing, "", New DataFormatter().FormatCellValue(cell))
    End Function

    Sub Put(sheet As ISheet, row As Integer, column As Integer, value As String)
        Dim cells As IRow = If(sheet.GetRow(row - 1), sheet.CreateRow(row - 1))
        cells.CreateCell(column - 1).SetCellValue(value)
    End Sub
End Module
