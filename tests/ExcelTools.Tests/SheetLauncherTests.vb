''' <summary>
''' Fills the sheet-launcher form with books from drops and the add button, builds the sheet list
''' and opens a chosen sheet. One test covers cancelling a run, sorting by column, the hidden mark
''' and opening a hidden sheet after a Yes. Another covers the refusals for an empty list and a
''' deleted file, and clearing the list. The last adds 37 books in three batches, two of them while
''' the list is repainted, and checks that every book's sheet appears in order.
''' </summary>
Public Class SheetLauncherTests
    Private ReadOnly Folder As String = Books.NewFolder()

    <Fact>
    Sub ListsTheSheetsOfDroppedBooksAndOpensAHiddenOne()
        Books.Make(Path.Combine(Folder, "a.xlsx"), {"売上", "隠し"}, Sub(book) book.SetSheetHidden(1, SheetState.Hidden))
        Books.Make(Path.Combine(Folder, "b.xlsx"), {"Sheet1"})
        ' The text file sits in the dropped folder but is not expected in the file list.
        File.WriteAllText(Path.Combine(Folder, "memo.txt"), "")
        Dim form = Ui.Open(New ExcelTools.frmシートランチャー())
        Try
            Ui.Drop(form.lstファイル, Folder)
            Ui.Drop(form.lstファイル, Path.Combine(Folder, "a.xlsx"))
            ' The folder drop already lists a.xlsx, and dropping it again is expected to leave a
            ' single entry.
            Assert.Equal({"a.xlsx", "b.xlsx"}, form.lstファイル.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))

            Ui.DuringRun(Sub(progress) progress.btnキャンセル.PerformClick())
            form.btnシート一覧作成.PerformClick()
            ' The list is expected to stay empty because the cancel button was clicked in the
            ' action given to Ui.DuringRun.
            Assert.Empty(form.lstシート.Items)

            form.btnシート一覧作成.PerformClick()
            Ui.Fire(form.lstシート, "ColumnClick", New ColumnClickEventArgs(0))
            ' Column 0 is clicked twice, and the sheet order after the second click is the one
            ' asserted below.
            Ui.Fire(form.lstシート, "ColumnClick", New ColumnClickEventArgs(0))
            Dim rows = form.lstシート.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
            ' Each row is sheet, file, folder and hidden mark, with "*" only on the hidden sheet.
            Assert.Equal({"隠し|a.xlsx|" & Folder & "|*", "売上|a.xlsx|" & Folder & "|", "Sheet1|b.xlsx|" & Folder & "|"}, rows)

            form.lstシート.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "隠し").Selected = True
            Ui.Expect(DialogResult.Yes)
            Assert.EndsWith("Excel: a.xlsx [隠し] $A$1", Ui.ExcelShows(Sub() form.btnシートを開く.PerformClick()))
            Assert.Equal({"隠しシートですが隠しシートを表示して開きますか？"}, Ui.Said)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesAnEmptyListAndAListedFileThatIsGone()
        Dim form = Ui.Open(New ExcelTools.frmシートランチャー())
        Try
            Ui.Expect()
            form.btnシート一覧作成.PerformClick()
            Assert.Equal({"ファイルを追加して下さい。"}, Ui.Said)

            Dim gone As String = Books.Make(Path.Combine(Folder, "gone.xlsx"), {"Sheet1"})
            Ui.Expect(Ui.ChooseFiles(gone))
            form.btn追加.PerformClick()
            ' The file is deleted after it is listed, so the run has to notice it is gone and name
            ' its path.
            File.Delete(gone)
            Ui.Expect()
            form.btnシート一覧作成.PerformClick()
            Assert.Equal({"ファイルが存在しません。" & vbCrLf & "[" & gone & "]"}, Ui.Said)

            Ui.Expect(DialogResult.Yes)
            form.btn一覧クリア.PerformClick()
            Assert.Equal({"一覧をクリアしますか？"}, Ui.Said)
            Assert.Empty(form.lstファイル.Items)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub ListsTheSheetsOfSixteenBooksAndMoreAddedWhileTheListIsRepainted()
        ' The names are zero-padded, b01 to b37, and are added as 16, then 1, then 20 (Skip(17)),
        ' which makes 37.
        Dim paths As String() = Enumerable.Range(1, 37).Select(Function(n) Books.Make(Path.Combine(Folder, $"b{n:00}.xlsx"), {"Sheet1"})).ToArray()
        Dim form = Ui.Open(New ExcelTools.frmシートランチャー())
        Try
            Ui.Expect(Ui.ChooseFiles(paths.Take(16).ToArray()))
            form.btn追加.PerformClick()
            ' Then 1 more by 追加 and 20 more by a drop, each while the list is repainted, as when the
            ' closed file dialog uncovers it. Adding prints nothing: Mono reports a fault in painting
            ' the list there, then ends the program.
            Ui.Expect(Ui.ChooseFiles(paths(16)))
            Ui.DuringRun(Sub(progress) form.lstファイル.Refresh())
            Assert.Empty(Ui.ExcelShows(Sub() form.btn追加.PerformClick()))
            Ui.DuringRun(Sub(progress) form.lstファイル.Refresh())
            Assert.Empty(Ui.ExcelShows(Sub() Ui.Drop(form.lstファイル, paths.Skip(17).ToArray())))
            form.btnシート一覧作成.PerformClick()
            ' Joining the folder (column 2) and the file name (column 1) must give back every path
            ' in the order it was added.
            Assert.Equal(paths, form.lstシート.Items.Cast(Of ListViewItem).Select(Function(i) Path.Combine(i.SubItems(2).Text, i.SubItems(1).Text)))
        Finally
            form.Close()
        End Try
    End Sub
End Class
