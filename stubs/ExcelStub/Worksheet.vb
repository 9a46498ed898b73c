' Stand-in for Excel's Worksheet and the objects hung on it (PageSetup, Tab, Hyperlinks, shapes);
' see Application.vb. Each value is read from and written to the NPOI sheet.
Public Class Worksheet
    Friend ReadOnly Book As Workbook
    Friend ReadOnly Sheet As ISheet

    Friend Sub New(ByVal book As Workbook, ByVal sheet As ISheet)
        Me.Book = book
        Me.Sheet = sheet
    End Sub

    Public ReadOnly Property Index As Integer
        Get
            Return Book.Book.GetSheetIndex(Sheet) + 1
        End Get
    End Property

    ''' <summary>Excel's rules: 1 to 31 characters, none of : \ ? [ ] / *, unique ignoring case.</summary>
    Public Property Name As String
        Get
            Return Sheet.SheetName
        End Get
        Set(ByVal value As String)
            Dim other As Integer = Book.Book.GetSheetIndex(value)
            If value.Length = 0 OrElse value.Length > 31 OrElse value.IndexOfAny(":\?[]/*".ToCharArray()) >= 0 OrElse
               (other >= 0 AndAlso other <> Index - 1) Then
                Throw Application.Fail("シート名が正しくありません。[" & value & "]")
            End If
            Book.Book.SetSheetName(Index - 1, value)
        End Set
    End Property

    ''' <summary>Excel's values: -1 visible, 0 hidden, 2 very hidden; True and False are taken as -1 and 0.</summary>
    Public Property Visible As Object
        Get
            If Book.Book.IsSheetVeryHidden(Index - 1) Then Return 2
            If Book.Book.IsSheetHidden(Index - 1) Then Return 0
            Return -1
        End Get
        Set(ByVal value As Object)
            If (CInt(value) = 0 OrElse CInt(value) = 2) AndAlso IsLastVisible() Then Throw Application.Fail("最後の表示シートは非表示にできません。")
            Select Case CInt(value)
                Case 0 : Book.Book.SetSheetHidden(Index - 1, SheetState.Hidden)
                Case 2 : Book.Book.SetSheetHidden(Index - 1, SheetState.VeryHidden)
                Case Else : Book.Book.SetSheetHidden(Index - 1, SheetState.Visible)
            End Select
        End Set
    End Property

    ''' <summary>True for the one visible sheet of the book, which Excel neither hides nor deletes.</summary>
    Private Function IsLastVisible() As Boolean
        If CInt(Visible) <> -1 Then Return False
        Return Enumerable.Range(0, Book.Book.NumberOfSheets).All(Function(i) i = Index - 1 OrElse Book.Book.IsSheetHidden(i) OrElse Book.Book.IsSheetVeryHidden(i))
    End Function

    ''' <summary>A hidden or very hidden sheet is refused, as in Excel.</summary>
    Public Sub Activate()
        If CInt(Visible) <> -1 Then Throw Application.Fail("非表示のシートは選択できません。[" & Name & "]")
        Book.Book.SetActiveSheet(Index - 1)
        Book.Book.SetSelectedTab(Index - 1)
        Book.App.Show(Book, Me, If(Sheet.ActiveCell Is Nothing, "A1", Sheet.ActiveCell.FormatAsString()))
    End Sub

    Public Sub [Select]()
        Activate()
    End Sub

    Public Sub Delete()
        If IsLastVisible() Then Throw Application.Fail("最後の表示シートは削除できません。")
        Book.Book.RemoveSheetAt(Index - 1)
    End Sub

    Public Sub Move(ByVal Before As Worksheet)
        Dim target As Integer = Before.Index - 1
        If Index - 1 < target Then target -= 1
        Book.Book.SetSheetOrder(Name, target)
    End Sub

    ''' <summary>No arguments: every cell; (row, column): one cell. Cells(r, c) = value writes it.</summary>
    Public Property Cells(Optional ByVal row As Object = Nothing, Optional ByVal column As Object = Nothing) As Object
        Get
            If row Is Nothing Then
                Return New Global.ExcelStub.Range(Me, 0, 0, Book.Book.SpreadsheetVersion.LastRowIndex, Book.Book.SpreadsheetVersion.LastColumnIndex)
            End If
            Return New Global.ExcelStub.Range(Me, CInt(row) - 1, CInt(column) - 1, CInt(row) - 1, CInt(column) - 1)
        End Get
        Set(ByVal value As Object)
            CType(Cells(row, column), Global.ExcelStub.Range).Value = value
        End Set
    End Property

    Public Function Range(ByVal address As String) As Global.ExcelStub.Range
        Dim area As CellRangeAddress = CellRangeAddress.ValueOf(address)
        Return New Global.ExcelStub.Range(Me, area.FirstRow, area.FirstColumn, area.LastRow, area.LastColumn)
    End Function

    ''' <summary>From the first to the last row and column that hold a cell; A1 on an empty sheet.</summary>
    Public ReadOnly Property UsedRange As Global.ExcelStub.Range
        Get
            Dim cells As List(Of ICell) = AllCells()
            If cells.Count = 0 Then Return Range("A1")
            Return New Global.ExcelStub.Range(Me, cells.Min(Function(c) c.RowIndex), cells.Min(Function(c) c.ColumnIndex),
                                              cells.Max(Function(c) c.RowIndex), cells.Max(Function(c) c.ColumnIndex))
        End Get
    End Property

    Friend Function AllCells() As List(Of ICell)
        Dim cells As New List(Of ICell)
        For Each row As IRow In Sheet
            cells.AddRange(row.Cells)
        Next
        Return cells
    End Function

    Public ReadOnly Property Hyperlinks As Hyperlinks
        Get
            Return New Hyperlinks(Me)
        End Get
    End Property

    Public ReadOnly Property PageSetup As PageSetup
        Get
            Return New PageSetup(Me)
        End Get
    End Property

    Public ReadOnly Property Tab As Tab
        Get
            Return New Tab(Me)
        End Get
    End Property

    Public ReadOnly Property Shapes As List(Of Shape)
        Get
            Dim found As New List(Of Shape)
            Dim xlsxDrawing = TryCast(Sheet.DrawingPatriarch, XSSFDrawing)
            Dim xlsDrawing = TryCast(Sheet.DrawingPatriarch, HSSFPatriarch)
            If xlsxDrawing IsNot Nothing Then
                For Each drawn As XSSFShape In xlsxDrawing.GetShapes()
                    found.Add(New Shape(Me, drawn))
                Next
            ElseIf xlsDrawing IsNot Nothing Then
                For Each drawn As HSSFShape In xlsDrawing.Children
                    found.Add(New Shape(Me, drawn))
                Next
            End If
            Return found
        End Get
    End Property

    Public ReadOnly Property TextBoxes As List(Of Shape)
        Get
            Return Shapes.Where(Function(s) s.IsTextBox).ToList()
        End Get
    End Property
End Class

' Stand-in for Excel's PageSetup: the values are written to the sheet's print settings.
Public Class PageSetup
    Private ReadOnly m_sheet As Worksheet

    Friend Sub New(ByVal sheet As Worksheet)
        m_sheet = sheet
    End Sub

    Public WriteOnly Property PrintTitleRows As String
        Set(ByVal value As String)
            m_sheet.Sheet.RepeatingRows = If(value = "", Nothing, CellRangeAddress.ValueOf(value))
        End Set
    End Property

    Public WriteOnly Property PrintTitleColumns As String
        Set(ByVal value As String)
            m_sheet.Sheet.RepeatingColumns = If(value = "", Nothing, CellRangeAddress.ValueOf(value))
        End Set
    End Property

    Public WriteOnly Property PrintArea As String
        Set(ByVal value As String)
            If value = "" Then
                m_sheet.Book.Book.RemovePrintArea(m_sheet.Index - 1)
            Else
                m_sheet.Book.Book.SetPrintArea(m_sheet.Index - 1, value)
            End If
        End Set
    End Property

    ''' <summary>False fits the sheet to FitToPagesWide by FitToPagesTall pages.</summary>
    Public WriteOnly Property Zoom As Boolean
        Set(ByVal value As Boolean)
            m_sheet.Sheet.FitToPage = Not value
        End Set
    End Property

    Public WriteOnly Property FitToPagesWide As Integer
        Set(ByVal value As Integer)
            m_sheet.Sheet.PrintSetup.FitWidth = CShort(value)
        End Set
    End Property

    Public WriteOnly Property FitToPagesTall As Integer
        Set(ByVal value As Integer)
            m_sheet.Sheet.PrintSetup.FitHeight = CShort(value)
        End Set
    End Property
End Class

' Stand-in for Excel's Tab: Color is R + G*256 + B*65536, 0 when the tab has none.
Public Class Tab
    Private ReadOnly m_sheet As Worksheet

    Friend Sub New(ByVal sheet As Worksheet)
        m_sheet = sheet
    End Sub

    Public Property Color As Integer
        Get
            Dim rgb As Byte() = Nothing
            Dim xlsxSheet = TryCast(m_sheet.Sheet, XSSFSheet)
            If xlsxSheet IsNot Nothing Then
                If xlsxSheet.TabColor IsNot Nothing Then rgb = xlsxSheet.TabColor.RGB
            Else
                ' An .xls tab colour is a palette index; "automatic" (127) lies outside the palette.
                Dim record As SheetExtRecord = XlsTabRecord(False)
                If record IsNot Nothing Then rgb = CType(m_sheet.Book.Book, HSSFWorkbook).GetCustomPalette().GetColor(record.TabColorIndex)?.RGB
            End If
            If rgb Is Nothing Then Return 0
            Return rgb(0) + rgb(1) * 256 + rgb(2) * 65536
        End Get
        Set(ByVal value As Integer)
            Dim rgb As Byte() = {CByte(value And &HFF), CByte((value >> 8) And &HFF), CByte((value >> 16) And &HFF)}
            Dim xlsxSheet = TryCast(m_sheet.Sheet, XSSFSheet)
            If xlsxSheet IsNot Nothing Then
                xlsxSheet.TabColor = New XSSFColor(rgb)
            Else
                XlsTabRecord(True).TabColorIndex = CType(m_sheet.Book.Book, HSSFWorkbook).GetCustomPalette().FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
            End If
        End Set
    End Property

    ''' <summary>Only xlNone (-4142) is used: it clears the tab colour.</summary>
    Public WriteOnly Property ColorIndex As Integer
        Set(ByVal value As Integer)
            Dim xlsxSheet = TryCast(m_sheet.Sheet, XSSFSheet)
            If xlsxSheet IsNot Nothing Then
                If xlsxSheet.GetCTWorksheet().sheetPr IsNot Nothing Then xlsxSheet.GetCTWorksheet().sheetPr.tabColor = Nothing
            Else
                XlsTabRecord(True).IsAutoColor = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The record that holds an .xls sheet's tab colour. Books from other writers may lack it, and
    ''' NPOI's own TabColorIndex then fails; on request one is added before the sheet's last record (EOF).
    ''' </summary>
    Private Function XlsTabRecord(ByVal create As Boolean) As SheetExtRecord
        Dim records As List(Of RecordBase) = CType(m_sheet.Sheet, HSSFSheet).Sheet.Records
        Dim record As SheetExtRecord = records.OfType(Of SheetExtRecord)().FirstOrDefault()
        If record Is Nothing AndAlso create Then
            record = New SheetExtRecord()
            records.Insert(records.Count - 1, record)
        End If
        Return record
    End Function
End Class

' Stand-in for Excel's Hyperlinks collection of a sheet.
Public Class Hyperlinks
    Implements IEnumerable

    Private ReadOnly m_sheet As Worksheet

    Friend Sub New(ByVal sheet As Worksheet)
        m_sheet = sheet
    End Sub

    ''' <summary>
    ''' Puts a link on the anchor cell and shows TextToDisplay there. Address "" links inside the book
    ''' to SubAddress; "file#place" links to a place in another file.
    ''' </summary>
    Public Function Add(ByVal Anchor As Range, ByVal Address As String, Optional ByVal SubAddress As String = "",
                        Optional ByVal TextToDisplay As Object = Nothing) As Hyperlink
        Dim place As String = SubAddress
        Dim hash As Integer = Address.IndexOf("#"c)
        If hash >= 0 Then
            place = Address.Substring(hash + 1)
            Address = Address.Substring(0, hash)
        End If
        Dim link As IHyperlink = m_sheet.Book.Book.GetCreationHelper().CreateHyperlink(If(Address = "", HyperlinkType.Document, HyperlinkType.File))
        If Address = "" Then
            link.Address = place
        Else
            link.Address = Address
            ' NPOI keeps the place of an .xlsx link in Location; its TextMark is not implemented there.
            If place <> "" AndAlso TypeOf link Is XSSFHyperlink Then CType(link, XSSFHyperlink).Location = place
            If place <> "" AndAlso TypeOf link Is HSSFHyperlink Then
                ' NPOI writes an .xls file link's place only when the record's options say it has one (8).
                Dim options As FieldInfo = GetType(HyperlinkRecord).GetField("_linkOpts", BindingFlags.NonPublic Or BindingFlags.Instance)
                options.SetValue(CType(link, HSSFHyperlink).record, CInt(options.GetValue(CType(link, HSSFHyperlink).record)) Or 8)
                link.TextMark = place
            End If
        End If
        Anchor.Value = If(TextToDisplay, Address & If(place = "", "", "#" & place))
        Anchor.GetCell(True).Hyperlink = link
        Return New Hyperlink(m_sheet, link)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_sheet.Sheet.GetHyperlinkList().Select(Function(link) New Hyperlink(m_sheet, link)).GetEnumerator()
    End Function
End Class

' Stand-in for Excel's Hyperlink: Address is the outside part ("" inside the book), SubAddress the place.
Public Class Hyperlink
    Private ReadOnly m_sheet As Worksheet
    Private ReadOnly m_link As IHyperlink

    Friend Sub New(ByVal sheet As Worksheet, ByVal link As IHyperlink)
        m_sheet = sheet
        m_link = link
    End Sub

    Public ReadOnly Property Address As String
        Get
            If m_link.Type = HyperlinkType.Document Then Return ""
            ' NPOI reads an .xlsx link's address with "#" and its place appended.
            Dim place As String = SubAddress
            If place <> "" AndAlso m_link.Address.EndsWith("#" & place) Then Return m_link.Address.Substring(0, m_link.Address.Length - place.Length - 1)
            Return m_link.Address
        End Get
    End Property

    Public ReadOnly Property SubAddress As String
        Get
            If m_link.Type = HyperlinkType.Document Then Return m_link.Address
            Dim xlsxLink = TryCast(m_link, XSSFHyperlink)
            Return If(If(xlsxLink Is Nothing, m_link.TextMark, xlsxLink.Location), "")
        End Get
    End Property

    Public ReadOnly Property Range As Range
        Get
            Return New Range(m_sheet, m_link.FirstRow, m_link.FirstColumn, m_link.FirstRow, m_link.FirstColumn)
        End Get
    End Property
End Class

' Stand-in for Excel's Shape and TextBox objects: a drawing object of the sheet.
Public Class Shape
    Private ReadOnly m_sheet As Worksheet
    Private ReadOnly m_row As Integer
    Private ReadOnly m_column As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal drawn As XSSFShape)
        m_sheet = sheet
        Name = drawn.ShapeName
        Dim anchor = CType(drawn.GetAnchor(), XSSFClientAnchor)
        m_row = anchor.Row1
        m_column = anchor.Col1
        Dim simple = TryCast(drawn, XSSFSimpleShape)
        If simple IsNot Nothing Then
            Text = simple.Text
            Visible = Not simple.GetCTShape().nvSpPr.cNvPr.hidden
            IsTextBox = simple.GetCTShape().nvSpPr.cNvSpPr.txBox
        End If
    End Sub

    ''' <summary>The .xls drawing layer gives names, text and anchors; NPOI reads no hidden flag there.</summary>
    Friend Sub New(ByVal sheet As Worksheet, ByVal drawn As HSSFShape)
        m_sheet = sheet
        Name = drawn.Name
        Dim anchor = CType(drawn.Anchor, HSSFClientAnchor)
        m_row = anchor.Row1
        m_column = anchor.Col1
        Visible = True
        IsTextBox = TypeOf drawn Is HSSFTextbox
        If IsTextBox Then Text = CType(drawn, HSSFTextbox).String.String
    End Sub

    Friend ReadOnly IsTextBox As Boolean
    Public ReadOnly Property Name As String
    Public ReadOnly Property Text As String
    Public ReadOnly Property Visible As Boolean

    Public ReadOnly Property TopLeftCell As Range
        Get
            Return New Range(m_sheet, m_row, m_column, m_row, m_column)
        End Get
    End Property

    Public Sub [Select]()
        m_sheet.Book.App.Show(m_sheet.Book, m_sheet, Name)
    End Sub
End Class
