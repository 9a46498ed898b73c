' Stand-in for Excel's Range, Validation and Comment objects (see Application.vb): a rectangle of
' cells of an NPOI sheet, 0-based inside, shown 1-based and "$A$1"-style as Excel does.
Public Class Range
    Implements IEnumerable

    Private ReadOnly m_sheet As Worksheet
    Private ReadOnly m_firstRow, m_firstColumn, m_lastRow, m_lastColumn As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal firstRow As Integer, ByVal firstColumn As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer)
        If firstRow < 0 OrElse firstColumn < 0 Then Throw Application.Fail("行または列の番号が正しくありません。")
        m_sheet = sheet
        m_firstRow = firstRow
        m_firstColumn = firstColumn
        m_lastRow = lastRow
        m_lastColumn = lastColumn
    End Sub

    Public ReadOnly Property Worksheet As Worksheet
        Get
            Return m_sheet
        End Get
    End Property

    Public ReadOnly Property Address As String
        Get
            Dim first As String = New CellReference(m_firstRow, m_firstColumn, True, True).FormatAsString()
            If m_firstRow = m_lastRow AndAlso m_firstColumn = m_lastColumn Then Return first
            Return first & ":" & New CellReference(m_lastRow, m_lastColumn, True, True).FormatAsString()
        End Get
    End Property

    ''' <summary>The first cell of the range; created on request, else Nothing where there is none.</summary>
    Friend Function GetCell(ByVal create As Boolean) As ICell
        Dim row As IRow = m_sheet.Sheet.GetRow(m_firstRow)
        If row Is Nothing AndAlso create Then row = m_sheet.Sheet.CreateRow(m_firstRow)
        If row Is Nothing Then Return Nothing
        Dim cell As ICell = row.GetCell(m_firstColumn)
        If cell Is Nothing AndAlso create Then cell = row.CreateCell(m_firstColumn)
        Return cell
    End Function

    ''' <summary>A leading apostrophe is dropped on writing and the text after it is kept, as Excel does.</summary>
    Public Property Value As Object
        Get
            Dim cell As ICell = GetCell(False)
            If cell Is Nothing Then Return Nothing
            Dim kind As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case kind
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
                Case Else : Return Nothing
            End Select
        End Get
        Set(ByVal value As Object)
            Dim cell As ICell = GetCell(True)
            ' Blanked first: NPOI keeps the old text of an inline-string cell when text is written over it.
            cell.SetBlank()
            If TypeOf value Is String Then
                Dim text As String = CStr(value)
                cell.SetCellValue(If(text.StartsWith("'"), text.Substring(1), text))
            ElseIf value IsNot Nothing Then
                cell.SetCellValue(CDbl(value))
            End If
        End Set
    End Property

    ''' <summary>"=..." for a formula cell, empty for a constant.</summary>
    Public ReadOnly Property Formula As String
        Get
            Dim cell As ICell = GetCell(False)
            If cell Is Nothing OrElse cell.CellType <> CellType.Formula Then Return ""
            Return "=" & cell.CellFormula
        End Get
    End Property

    Public ReadOnly Property Comment As Comment
        Get
            Dim note As IComment = m_sheet.Sheet.GetCellComment(New CellAddress(m_firstRow, m_firstColumn))
            If note Is Nothing Then Return Nothing
            Return New Comment(note.String.String)
        End Get
    End Property

    Public ReadOnly Property Validation As Validation
        Get
            Return New Validation(m_sheet, m_firstRow, m_firstColumn)
        End Get
    End Property

    ''' <summary>
    ''' Makes the first cell the sheet's selected cell; it is saved with the book. NPOI keeps an .xls
    ''' sheet's selected cell in its SELECTION record, which books from other writers may lack; one is
    ''' then added after the sheet's WINDOW2 record and any SCL or PANE record that follows it.
    ''' </summary>
    Public Sub [Select]()
        Dim xlsSheet As InternalSheet = TryCast(m_sheet.Sheet, HSSFSheet)?.Sheet
        If xlsSheet IsNot Nothing AndAlso xlsSheet.Selection Is Nothing Then
            Dim place As Integer = xlsSheet.Records.IndexOf(xlsSheet.WindowTwo) + 1
            While TypeOf xlsSheet.Records(place) Is SCLRecord OrElse TypeOf xlsSheet.Records(place) Is PaneRecord
                place += 1
            End While
            xlsSheet.Selection = New SelectionRecord(m_firstRow, m_firstColumn)
            xlsSheet.Records.Insert(place, xlsSheet.Selection)
        End If
        m_sheet.Sheet.ActiveCell = New CellAddress(m_firstRow, m_firstColumn)
        m_sheet.Book.App.Show(m_sheet.Book, m_sheet, Address)
    End Sub

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(m_sheet, 0, m_firstColumn, m_sheet.Book.Book.SpreadsheetVersion.LastRowIndex, m_lastColumn)
        End Get
    End Property

    ''' <summary>Widens each column to its longest shown text (a full-width character counts twice).</summary>
    Public Sub AutoFit()
        Dim widths As New Dictionary(Of Integer, Integer)
        For Each cell As ICell In m_sheet.AllCells()
            If cell.ColumnIndex < m_firstColumn OrElse cell.ColumnIndex > m_lastColumn Then Continue For
            Dim width As Integer = ShownText(cell).Sum(Function(ch) If(AscW(ch) > 255, 2, 1))
            widths(cell.ColumnIndex) = Math.Max(width, If(widths.ContainsKey(cell.ColumnIndex), widths(cell.ColumnIndex), 0))
        Next
        For Each column As KeyValuePair(Of Integer, Integer) In widths
            m_sheet.Sheet.SetColumnWidth(column.Key, Math.Min(255, column.Value + 1) * 256)
        Next
    End Sub

    Public ReadOnly Property Cells As Range
        Get
            Return Me
        End Get
    End Property

    ''' <summary>Each cell of the range, row by row.</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Dim cellsInRange As New List(Of Range)
        For row As Integer = m_firstRow To m_lastRow
            For column As Integer = m_firstColumn To m_lastColumn
                cellsInRange.Add(New Range(m_sheet, row, column, row, column))
            Next
        Next
        Return cellsInRange.GetEnumerator()
    End Function

    Private Shared Function ShownText(ByVal cell As ICell) As String
        If cell.CellType <> CellType.Formula Then Return New DataFormatter().FormatCellValue(cell)
        Select Case cell.CachedFormulaResultType
            Case CellType.String : Return cell.StringCellValue
            Case CellType.Numeric : Return New DataFormatter().FormatRawCellContents(cell.NumericCellValue, cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString())
            Case CellType.Boolean : Return If(cell.BooleanCellValue, "TRUE", "FALSE")
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The first cell after the range's first cell that matches, row by row and wrapping round;
    ''' Nothing when none does. Case is ignored; * and ? are wildcards.
    ''' </summary>
    Public Function Find(ByVal What As String, Optional ByVal LookIn As Integer = -4163, Optional ByVal LookAt As Integer = 2) As Range
        Dim pattern As String = Regex.Escape(What).Replace("\*", ".*").Replace("\?", ".")
        If LookAt = 1 Then pattern = "^" & pattern & "$"
        Dim matcher As New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Dim found As New List(Of CellAddress)
        If LookIn = -4144 Then
            For Each note As KeyValuePair(Of CellAddress, IComment) In m_sheet.Sheet.GetCellComments()
                If matcher.IsMatch(note.Value.String.String) Then found.Add(note.Key)
            Next
        Else
            For Each cell As ICell In m_sheet.AllCells()
                Dim text As String
                If LookIn = -4123 AndAlso cell.CellType = CellType.Formula Then
                    text = "=" & cell.CellFormula
                Else
                    text = ShownText(cell)
                End If
                If text <> "" AndAlso matcher.IsMatch(text) Then found.Add(New CellAddress(cell))
            Next
        End If
        m_sheet.Book.App.FindMatches = found.Where(Function(a) a.Row >= m_firstRow AndAlso a.Row <= m_lastRow AndAlso a.Column >= m_firstColumn AndAlso a.Column <= m_lastColumn).
                                             OrderBy(Function(a) a.Row).ThenBy(Function(a) a.Column).ToList()
        Return FindNext(New Range(m_sheet, m_firstRow, m_firstColumn, m_firstRow, m_firstColumn))
    End Function

    ''' <summary>Goes on through the last Find's matches, which the application keeps as Excel does.</summary>
    Public Function FindNext(ByVal After As Range) As Range
        Dim matches As List(Of CellAddress) = m_sheet.Book.App.FindMatches
        If matches.Count = 0 Then Return Nothing
        Dim nextOne As CellAddress = matches.FirstOrDefault(Function(a) a.Row > After.m_firstRow OrElse (a.Row = After.m_firstRow AndAlso a.Column > After.m_firstColumn))
        If nextOne Is Nothing Then nextOne = matches(0)
        Return New Range(m_sheet, nextOne.Row, nextOne.Column, nextOne.Row, nextOne.Column)
    End Function
End Class

' Stand-in for Excel's Validation object of one cell.
Public Class Validation
    Private ReadOnly m_sheet As Worksheet
    Private ReadOnly m_row, m_column As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
        m_sheet = sheet
        m_row = row
        m_column = column
    End Sub

    ''' <summary>The XlDVType number of the rule on the cell; a cell without one throws, as in Excel.</summary>
    Public ReadOnly Property Type As Integer
        Get
            For Each rule As IDataValidation In m_sheet.Sheet.GetDataValidations()
                If rule.Regions.CellRangeAddresses.Any(Function(area) area.IsInRange(m_row, m_column)) Then
                    Return rule.ValidationConstraint.GetValidationType()
                End If
            Next
            Throw Application.Fail("入力規則がありません。")
        End Get
    End Property
End Class

' Stand-in for Excel's Comment object.
Public Class Comment
    Private ReadOnly m_text As String

    Friend Sub New(ByVal text As String)
        m_text = text
    End Sub

    Public Function Text() As String
        Return m_text
    End Function
End Class
