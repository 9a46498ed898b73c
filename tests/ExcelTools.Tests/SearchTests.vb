''' <summary>
''' Builds a two-sheet book in which the search word appears in a cell, a formula, a comment, a text
''' box, a file hyperlink and on the second sheet. The tests drive the search form, then check the
''' result form's title, rows, count, copy output and the jump to a hit. Other tests cover a very
''' hidden sheet and the refusals. Result forms are found through Application.OpenForms and closed
''' in each Finally block, so the next test sees only its own.
''' </summary>
Public Class SearchTests
    Private ReadOnly Folder As String = Books.NewFolder()

    ''' <summary>
    ''' The book is always written as book.xlsx in this instance's folder, so a second call in one
    ''' test replaces the first.
    ''' </summary>
    Private Function MakeBook() As String
        Return Books.Make(Path.Combine(Folder, "book.xlsx"), {"S1", "S2"},
            Sub(book)
                Dim sheet = CType(book.GetSheet("S1"), XSSFSheet)
                ' The cell text starts with a capital A, yet the search for "apple" is expected to
                ' find it.
                Books.Put(sheet, 1, 1, "Apple pie")
                sheet.CreateRow(1).CreateCell(1).SetCellFormula("LEN(""apple"")")
                Dim drawing As XSSFDrawing = sheet.CreateDrawingPatriarch()
                ' The anchor spans columns and rows 2 to 4, but the expected address $C$3 comes
                ' from the comment's own address (2, 2).
                Dim note As IComment = drawing.CreateCellComment(drawing.CreateAnchor(0, 0, 0, 0, 2, 2, 4, 4))
                note.String = New XSSFRichTextString("apple note")
                note.Address = New NPOI.SS.Util.CellAddress(2, 2)
                ' The box is anchored from zero-based column 3 and row 3, which is the $D$4
                ' expected for the shape hit. The txBox flag marks the shape as a text box.
                Dim box As XSSFTextBox = drawing.CreateTextbox(drawing.CreateAnchor(0, 0, 0, 0, 3, 3, 5, 5))
                box.SetText("apple box")
                box.GetCTShape().nvSpPr.cNvSpPr.txBox = True
                ' Put(5, 5) is E5, the same cell as zero-based GetRow(4).GetCell(4) below. The
                ' link target, not the cell text, holds the word.
                Books.Put(sheet, 5, 5, "link")
                Dim link = book.GetCreationHelper().CreateHyperlink(HyperlinkType.File)
                link.Address = "apple.xlsx"
                sheet.GetRow(4).GetCell(4).Hyperlink = link
                Books.Put(book.GetSheet("S2"), 1, 1, "apple")
            End Sub)
    End Function

    <Fact>
    Sub FindsTheTextInCellsShapesCommentsFormulasAndLinks()
        Dim fileName As String = MakeBook()
        Dim form = Ui.Open(New ExcelTools.frm文字検索())
        Dim results As ExcelTools.frm文字検索結果 = Nothing
        Try
            Ui.Drop(form.txtファイル名, fileName)
            ' Dropping the file selects every sheet. Deselecting S2 keeps its "apple" cell out of
            ' the five expected hits.
            Assert.Equal({"S1", "S2"}, form.lstシート一覧.SelectedItems.Cast(Of String))
            form.lstシート一覧.SetSelected(1, False)
            form.cmbSearchString.Text = "apple"
            Ui.Expect()
            form.btn検索.PerformClick()
            Assert.Empty(Ui.Said)

            results = Application.OpenForms.OfType(Of ExcelTools.frm文字検索結果).Single()
            Assert.Equal("book.xlsx 検索文字：apple 対象： セル コメント 図形 リンク 式", results.Text)
            ' The rows are expected in this order: cell, shape, comment, formula, link.
            Assert.Equal({"セル||$A$1|Apple pie||", "図形|Shape 1|$D$4|apple box||", "コメント||$C$3|apple note||",
                          "数式||$B$2|0|=LEN(""apple"")|", "リンク||$E$5|apple.xlsx||"}, Ui.ResultRows(results))
            Assert.Equal("5", results.lbl検索件数.Text)
            ' The first four columns are file, sheet, folder and a hidden mark, which is empty for
            ' a visible sheet.
            Assert.Equal({"book.xlsx", "S1", Folder, ""}, results.lvwFindResult.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(4).Select(Function(s) s.Text))
            Assert.Contains("apple", form.cmbSearchString.Items.Cast(Of String))

            results.lvwFindResult.Items(1).Selected = True
            ' Row 1 is the shape hit, so the shown text is expected to end with the book, the
            ' sheet and the shape name.
            Assert.EndsWith("Excel: book.xlsx [S1] Shape 1", Ui.ExcelShows(Sub() Ui.Fire(results.lvwFindResult, "DoubleClick", EventArgs.Empty)))
        Finally
            results?.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub MarksAHitOnAVeryHiddenSheetAndShowsTheSheetToJumpThere()
        Dim fileName As String = Books.Make(Path.Combine(Folder, "hidden.xlsx"), {"S1", "S2"},
            Sub(book)
                Books.Put(book.GetSheet("S2"), 2, 2, "pear")
                book.SetSheetHidden(1, SheetState.VeryHidden)
            End Sub)
        Dim form = Ui.Open(New ExcelTools.frm文字検索())
        Dim results As ExcelTools.frm文字検索結果 = Nothing
        Try
            form.txtファイル名.Text = fileName
            ' chk非表示 is checked before the sheet list is rebuilt. The hit on the very hidden S2 is
            ' then expected with "*" in the hidden-mark column.
            form.chk非表示.Checked = True
            form.btnシート一覧更新.PerformClick()
            form.cmbSearchString.Text = "pear"
            form.btn検索.PerformClick()
            results = Application.OpenForms.OfType(Of ExcelTools.frm文字検索結果).Single()
            Assert.Equal({"hidden.xlsx", "S2", Folder, "*"}, results.lvwFindResult.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(4).Select(Function(s) s.Text))

            results.lvwFindResult.Items(0).Selected = True
            ' Yes answers the question about showing the hidden sheet before the jump to $B$2.
            Ui.Expect(DialogResult.Yes)
            Assert.EndsWith("Excel: hidden.xlsx [S2] $B$2", Ui.ExcelShows(Sub() Ui.Fire(results.lvwFindResult, "DoubleClick", EventArgs.Empty)))
            Assert.Equal({"隠しシートですが隠しシートを表示して開きますか？"}, Ui.Said)
        Finally
            results?.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub CopiesTheRowsTabOrCommaSeparatedAndQuoted()
        Dim form = Ui.Open(New ExcelTools.frm文字検索())
        Dim results As ExcelTools.frm文字検索結果 = Nothing
        Try
            form.txtファイル名.Text = MakeBook()
            Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
            ' Only the cell search stays on, so "pie" matches just A1.
            form.chkShape.Checked = False : form.chkComment.Checked = False : form.chkFormulas.Checked = False : form.chkLink.Checked = False
            form.cmbSearchString.Text = "pie"
            form.btn検索.PerformClick()
            results = Application.OpenForms.OfType(Of ExcelTools.frm文字検索結果).Single()

            Ui.Expect()
            results.btnCopy.PerformClick()
            Assert.Equal({"結果をコピーしました。"}, Ui.Said)
            ' The ten fields are joined by tabs, and the line ends with CR LF. The empty fields
            ' stay in place as empty strings.
            Assert.Equal(String.Join(vbTab, {"book.xlsx", "S1", Folder, "", "セル", "", "$A$1", "Apple pie", "", ""}) & vbCrLf, Clipboard.GetText())
            results.rdo区切り_カンマ.Checked = True
            results.chkダブルコーティション.Checked = True
            results.btnCopy.PerformClick()
            ' With commas and quoting chosen, every field is wrapped in double quotes, the empty
            ' ones included.
            Assert.Equal(String.Join(",", {"book.xlsx", "S1", Folder, "", "セル", "", "$A$1", "Apple pie", "", ""}.Select(Function(s) """" & s & """")) & vbCrLf, Clipboard.GetText())
        Finally
            results?.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesWhatItChecksAndSaysWhenNothingIsFound()
        Dim fileName As String = MakeBook()
        Dim form = Ui.Open(New ExcelTools.frm文字検索())
        Try
            ' Loads the file through Validated, sets the search word, clicks search and returns
            ' the last message shown.
            Dim refusal = Function(name As String, text As String) As String
                              form.txtファイル名.Text = name
                              Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
                              form.cmbSearchString.Text = text
                              Ui.Expect()
                              form.btn検索.PerformClick()
                              Return Ui.Said.Last()
                          End Function
            Assert.Equal("ファイル名を指定して下さい。", refusal("", "apple"))
            Assert.Equal("検索文字を指定して下さい。", refusal(fileName, ""))
            Assert.Equal("検索結果に一致する条件は見つかりません。", refusal(fileName, "banana"))
            ' Clearing every sheet here makes the next call refuse on the empty selection, even
            ' with a valid file and word.
            form.btn全解除.PerformClick()
            Assert.Equal("シートを選択して下さい。", refusal(fileName, "apple"))
            Assert.Equal("ファイルが存在しません。" & vbCrLf & "[" & fileName & ".bak]", refusal(fileName & ".bak", "apple"))
            ' None of the refusals, including the no-match case, is expected to open a result
            ' form.
            Assert.Empty(Application.OpenForms.OfType(Of ExcelTools.frm文字検索結果))
        Finally
            form.Close()
        End Try
    End Sub
End Class
