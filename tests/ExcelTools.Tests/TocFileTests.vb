''' <summary>
''' Builds a table-of-contents book over two workbooks and optionally adds back links to it in the
''' source books. It then reads the result with NPOI. One test checks the contents sheet layout, the
''' forward link to each sheet and the back link written into a listed book. The other checks the
''' refusals for an empty list, a read-only book when back links are asked for, and a listed file
''' that no longer exists.
''' </summary>
Public Class TocFileTests
    Private ReadOnly Folder As String = Books.NewFolder()

    <Fact>
    Sub BuildsATocFileOverTwoBooksWithBackLinks()
        Dim first As String = Books.Make(Path.Combine(Folder, "a.xlsx"), {"売上", "経費"})
        ' The hidden first sheet of b.xlsx is left out of the contents. Only Sheet1 is expected
        ' there, numbered 1.
        Dim second As String = Books.Make(Path.Combine(Folder, "b.xlsx"), {"隠し", "Sheet1"}, Sub(book) book.SetSheetHidden(0, SheetState.Hidden))
        Dim toc As String = Path.Combine(Folder, "toc.xls")
        Dim form = Ui.Open(New ExcelTools.frm目次ファイル作成())
        Try
            Ui.Expect(Ui.ChooseFiles(first, second))
            form.btn参照.PerformClick()
            Assert.Equal({first, second}, form.lstファイル名.Items.Cast(Of String))

            form.chk戻るリンク作成.Checked = True
            Ui.Expect(Ui.ChooseFiles(toc))
            Ui.DuringRun(Sub(progress) form.btn一覧のクリア.PerformClick())
            form.btn目次ファイル作成.PerformClick()
            Assert.Equal({"目次ファイルの保存先を指定する", "目次ファイルを作成しました"}, Ui.Said)
            ' Both files are expected to stay listed, even though the clear button was clicked in
            ' the action given to Ui.DuringRun.
            Assert.Equal({first, second}, form.lstファイル名.Items.Cast(Of String))

            Dim sheet As ISheet = Books.Read(toc).GetSheet("目次")
            Assert.Equal("作成日時:", Books.Text(sheet, 1, 1))
            ' Column B from row 3 holds each file path, a "No" header and the sheet numbers, with
            ' a blank row between the two books.
            Assert.Equal({first, "No", "1", "2", "", second, "No", "1"}, Enumerable.Range(3, 8).Select(Function(row) Books.Text(sheet, row, 2)))
            Assert.Equal({"シート名", "売上", "経費"}, Enumerable.Range(4, 3).Select(Function(row) Books.Text(sheet, row, 3)))
            ' The zero-based cell (5, 2) is C6, which is the row of 経費. Its address is the book
            ' path and "#", followed by the sheet location.
            Dim link = CType(sheet.GetHyperlink(5, 2), XSSFHyperlink)
            Assert.Equal({first & "#'経費'!A1", "'経費'!A1"}, {link.Address, link.Location})
            ' The back link sits in A1 of the visible Sheet1 of the second book and points at A1
            ' of the contents sheet.
            Dim back = CType(Books.Read(second).GetSheet("Sheet1").GetHyperlink(0, 0), XSSFHyperlink)
            Assert.Equal({toc & "#'目次'!A1", "'目次'!A1"}, {back.Address, back.Location})
            Assert.Equal("戻る", Books.Text(Books.Read(second).GetSheet("Sheet1"), 1, 1))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesAnEmptyListAGoneFileAndAReadOnlyBookToLinkBack()
        Dim form = Ui.Open(New ExcelTools.frm目次ファイル作成())
        Try
            Ui.Expect()
            form.btn目次ファイル作成.PerformClick()
            Assert.Equal({"ファイルを選択してください。"}, Ui.Said)

            Dim locked As String = Books.Make(Path.Combine(Folder, "locked.xlsx"), {"Sheet1"})
            File.SetAttributes(locked, FileAttributes.ReadOnly)
            Ui.Drop(form.lstファイル名, locked)
            form.chk戻るリンク作成.Checked = True
            Ui.Expect(Ui.ChooseFiles(Path.Combine(Folder, "toc.xls")))
            form.btn目次ファイル作成.PerformClick()
            ' The read-only book is refused when back links are asked for, and its sheet is read
            ' back unchanged.
            Assert.Equal("このファイルは読み取り専用です。" & vbCrLf & "[" & locked & "]", Ui.Said.Last())
            Assert.Equal("Sheet1", Books.Read(locked).GetSheetName(0))

            Dim gone As String = Path.Combine(Folder, "gone.xlsx")
            ' The listed path is replaced by one that was never created, so the run names it as
            ' missing.
            form.lstファイル名.Items(0) = gone
            Ui.Expect(Ui.ChooseFiles(Path.Combine(Folder, "toc.xls")))
            form.btn目次ファイル作成.PerformClick()
            Assert.Equal("ファイルが存在しません。" & vbCrLf & "[" & gone & "]", Ui.Said.Last())
        Finally
            form.Close()
        End Try
    End Sub
End Class
