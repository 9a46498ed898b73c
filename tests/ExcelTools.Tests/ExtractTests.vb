''' <summary>
''' Builds one book per test instance and checks the rows that the extraction form lists in the
''' result form. The book holds two formulas, a document hyperlink, five validation rules and three
''' defined names. Each expected row joins the result columns with "|": kind, name, address, value,
''' formula or link, and rule type.
''' </summary>
Public Class ExtractTests
    Private ReadOnly FileName As String = Books.Make(Path.Combine(Books.NewFolder(), "book.xlsx"), {"S1"},
        Sub(book)
            Dim sheet As ISheet = book.GetSheet("S1")
            ' A1 holds 1, and A2 and A3 hold formulas over it. The expected rows carry 0 in the
            ' value column for both formulas, not 2 and 3.
            sheet.CreateRow(0).CreateCell(0).SetCellValue(1)
            sheet.CreateRow(1).CreateCell(0).SetCellFormula("A1*2")
            sheet.CreateRow(2).CreateCell(0).SetCellFormula("SUM(A1:A2)")
            ' Put counts from 1, so row 1 and column 2 is B1, which is zero-based row 0 and cell 1
            ' as read back on the next lines.
            Books.Put(sheet, 1, 2, "link")
            Dim link = book.GetCreationHelper().CreateHyperlink(HyperlinkType.Document)
            link.Address = "'S1'!A1"
            sheet.GetRow(0).GetCell(1).Hyperlink = link
            Dim helper As IDataValidationHelper = sheet.GetDataValidationHelper()
            Dim rules As IDataValidationConstraint() = {
                helper.CreateDateConstraint(OperatorType.GREATER_THAN, "DATE(2020,1,1)", Nothing, "yyyy/MM/dd"),
                helper.CreateDecimalConstraint(OperatorType.BETWEEN, "0", "1"),
                helper.CreateTextLengthConstraint(OperatorType.LESS_THAN, "10", Nothing),
                helper.CreateExplicitListConstraint({"a", "b"}),
                helper.CreateintConstraint(OperatorType.BETWEEN, "1", "9")}
            ' Rule r goes on zero-based row r and column 2, so the five rules land on C1 to C5.
            ' The integer rule in C5 is expected with an empty type column.
            For row As Integer = 0 To rules.Length - 1
                Books.Put(sheet, row + 1, 3, "x")
                sheet.AddValidationData(helper.CreateValidation(rules(row), New NPOI.SS.Util.CellRangeAddressList(row, row, 2, 2)))
            Next
            ' Rate refers to a constant rather than a range, and it is the one name missing from
            ' the expected rows.
            For Each definition As String() In {({"Total", "S1!$A$3"}), ({"Area", "S1!$A$1:$B$2"}), ({"Rate", "0.08"})}
                Dim name As IName = book.CreateName()
                name.NameName = definition(0)
                name.RefersToFormula = definition(1)
            Next
        End Sub)

    <Fact>
    Sub ListsFormulasLinksValidationRulesAndNames()
        Dim form = Ui.Open(New ExcelTools.frm設定抽出())
        Dim results As ExcelTools.frm文字検索結果 = Nothing
        Try
            Ui.Drop(form.txtファイル名, FileName)
            form.chkFormulas.Checked = True
            form.chkValidation.Checked = True
            Ui.Expect()
            form.btn抽出.PerformClick()
            Assert.Empty(Ui.Said)

            results = Application.OpenForms.OfType(Of ExcelTools.frm文字検索結果).Single()
            Assert.Equal({"数式||$A$2|0|=A1*2|", "数式||$A$3|0|=SUM(A1:A2)|", "リンク||$B$1|'S1'!A1||",
                          "入力規則||$C$1|||日付", "入力規則||$C$2|||数値", "入力規則||$C$3|||長さ指定", "入力規則||$C$4|||リスト", "入力規則||$C$5|||",
                          "名前定義|Total|$A$3|||", "名前定義|Area|$A$1:$B$2|||"},
                         Ui.ResultRows(results))
        Finally
            results?.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesWhenNoSheetIsSelected()
        Dim form = Ui.Open(New ExcelTools.frm設定抽出())
        Try
            form.txtファイル名.Text = FileName
            Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
            ' The sheet list is loaded through the Validated event, then every sheet is deselected
            ' so that the run is refused.
            form.btn全解除.PerformClick()
            Ui.Expect()
            form.btn抽出.PerformClick()
            Assert.Equal({"シートを選択して下さい。"}, Ui.Said)
        Finally
            form.Close()
        End Try
    End Sub
End Class
