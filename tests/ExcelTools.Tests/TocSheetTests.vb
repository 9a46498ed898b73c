Public Class TocSheetTests
    <Fact>
    Sub AddsANumberedTocSheetWithLinksRemarksAndBackLinks()
        Dim folder As String = Books.NewFolder()
        Dim fileName As String = Books.Make(Path.Combine(folder, "book.xlsx"), {"表紙", "Data", "Calc"},
            Sub(book)
                Books.Put(book.GetSheet("表紙"), 1, 2, "はじめに")
                Books.Put(book.GetSheet("Calc"), 2, 2, "計算")
                book.SetSheetHidden(1, SheetState.Hidden)
            End Sub)
        Dim form = Ui.Open(New ExcelTools.frm目次シート作成())
        Try
            form.chk非表示.Checked = True
            form.txtファイル名.Text = fileName
            Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
            Assert.Equal({"表紙", "Data", "Calc"}, form.lstシート一覧.Items.Cast(Of String))

            form.chkシートに連番を設定.Checked = True
            form.chk戻るリンク作成.Checked = True
            form.txt行.Text = "3"
            form.txt列.Text = "3"
            form.chk付加情報.Checked = True
            form.txt備考1_行.Text = "1" : form.txt備考1_列.Text = "2"
            form.txt備考2_行.Text = "2" : form.txt備考2_列.Text = "2"
            Ui.Expect(DialogResult.Yes, DialogResult.OK)
            form.btnファイルに目次シート追加.PerformClick()
            Assert.Equal({"目次シートを作成しますか？", "目次を作成しました。"}, Ui.Said)

            Dim book As IWorkbook = Books.Read(fileName)
            Assert.Equal({"目次", "1_表紙", "2_Data", "3_Calc"}, Enumerable.Range(0, 4).Select(Function(i) book.GetSheetName(i)))
            Dim toc As ISheet = book.GetSheet("目次")
            Assert.Equal("【" & fileName & "】の目次", Books.Text(toc, 2, 2))
            Assert.Equal({"No", "シート名", "備考１", "備考２", "補足"}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 4, c)))
            Assert.Equal({"1", "1_表紙", "はじめに", "", ""}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 5, c)))
            Assert.Equal({"2", "2_Data", "", "", "非表示シート"}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 6, c)))
            Assert.Equal({"3", "3_Calc", "", "計算", ""}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 7, c)))
            Assert.Equal("'3_Calc'!A1", toc.GetHyperlink(6, 2).Address)
            Assert.Equal("戻る", Books.Text(book.GetSheet("3_Calc"), 3, 3))
            Assert.Equal("'目次'!A1", book.GetSheet("3_Calc").GetHyperlink(2, 2).Address)
            Assert.Single(Directory.GetFiles(folder, "book.xlsx_*.xlsx"))
        Finally
            form.Close()
        End Try
    End Sub
End Class
