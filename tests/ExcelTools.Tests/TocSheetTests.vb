''' <summary>
''' Runs the table-of-contents form end to end. Each test builds a workbook on disk with Books.Make,
''' opens the form through Ui.Open, sets its controls and presses its buttons, then reads the file
''' back with Books.Read to check sheet names, cells and links. Ui.Expect must come before each
''' click that raises message boxes, since its answers are used in order and the box texts are
''' gathered in Ui.Said. Each test closes the form in Finally, so a failed assertion does not leave
''' it open.
''' </summary>
Public Class TocSheetTests
    <Fact>
    Sub AddsANumberedTocSheetWithLinksRemarksAndBackLinks()
        Dim folder As String = Books.NewFolder()
        Dim fileName As String = Books.Make(Path.Combine(folder, "book.xlsx"), {"表紙", "Data", "Calc"},
            Sub(book)
                Books.Put(book.GetSheet("表紙"), 1, 2, "はじめに")
                Books.Put(book.GetSheet("Calc"), 2, 2, "計算")
                ' Sheets 0 and 1 are hidden, so with chk非表示 checked they still appear in the list,
                ' and rows 5 and 6 get the hidden-sheet remark in the last column while Calc's row
                ' leaves it blank.
                book.SetSheetHidden(0, SheetState.Hidden)
                book.SetSheetHidden(1, SheetState.Hidden)
            End Sub)
        Dim form = Ui.Open(New ExcelTools.frm目次シート作成())
        Try
            form.chk非表示.Checked = True
            form.txtファイル名.Text = fileName
            ' Setting Text alone does not load the sheet list; the Validated event, raised here
            ' through Ui.Fire, does.
            Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
            Assert.Equal({"表紙", "Data", "Calc"}, form.lstシート一覧.Items.Cast(Of String))

            form.chkシートに連番を設定.Checked = True
            form.chk戻るリンク作成.Checked = True
            form.txt行.Text = "3"
            form.txt列.Text = "3"
            form.chk付加情報.Checked = True
            ' Remark 1 comes from cell B1 of each sheet and remark 2 from B2. So 表紙's B1 "はじめに"
            ' lands in the 備考１ column and Calc's B2 "計算" in 備考２.
            form.txt備考1_行.Text = "1" : form.txt備考1_列.Text = "2"
            form.txt備考2_行.Text = "2" : form.txt備考2_列.Text = "2"
            Ui.Expect(DialogResult.Yes, DialogResult.OK)
            form.btnファイルに目次シート追加.PerformClick()
            Assert.Equal({"目次シートを作成しますか？", "目次を作成しました。"}, Ui.Said)

            Dim book As IWorkbook = Books.Read(fileName)
            ' The new sheet goes first, and each existing sheet is renamed with its 1-based
            ' position and an underscore.
            Assert.Equal({"目次", "1_表紙", "2_Data", "3_Calc"}, Enumerable.Range(0, 4).Select(Function(i) book.GetSheetName(i)))
            Dim toc As ISheet = book.GetSheet("目次")
            Assert.Equal("【" & fileName & "】の目次", Books.Text(toc, 2, 2))
            Assert.Equal({"No", "シート名", "備考１", "備考２", "補足"}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 4, c)))
            Assert.Equal({"1", "1_表紙", "はじめに", "", "非表示シート"}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 5, c)))
            Assert.Equal({"2", "2_Data", "", "", "非表示シート"}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 6, c)))
            Assert.Equal({"3", "3_Calc", "", "計算", ""}, Enumerable.Range(2, 5).Select(Function(c) Books.Text(toc, 7, c)))
            ' GetHyperlink takes zero-based indices: (6, 2) is row 7, column 3, the sheet-name
            ' cell of the third entry.
            Assert.Equal("'3_Calc'!A1", toc.GetHyperlink(6, 2).Address)
            Assert.Equal({1, 10}, {CInt(toc.PrintSetup.FitWidth), CInt(toc.PrintSetup.FitHeight)})
            Assert.True(toc.FitToPage)
            Assert.Equal("戻る", Books.Text(book.GetSheet("3_Calc"), 3, 3))
            Assert.Equal("'目次'!A1", book.GetSheet("3_Calc").GetHyperlink(2, 2).Address)
            ' Exactly one file matching book.xlsx_*.xlsx must exist beside the workbook after the
            ' run.
            Assert.Single(Directory.GetFiles(folder, "book.xlsx_*.xlsx"))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesWhatItChecksAndLeavesTheBookUnchanged()
        Dim folder As String = Books.NewFolder()
        Dim fileName As String = Books.Make(Path.Combine(folder, "book.xlsx"), {"目次", "Data"})
        Dim before As Byte() = File.ReadAllBytes(fileName)
        Dim form = Ui.Open(New ExcelTools.frm目次シート作成())
        Try
            ' Sets both text boxes, answers Yes, clicks and returns only the last box text, so
            ' each case checks the message that ended that attempt.
            Dim refusal = Function(name As String, sheetName As String) As String
                              form.txtファイル名.Text = name
                              form.txtシート名.Text = sheetName
                              Ui.Expect(DialogResult.Yes)
                              form.btnファイルに目次シート追加.PerformClick()
                              Return Ui.Said.Last()
                          End Function
            Assert.Equal("ファイル名を指定して下さい。", refusal("", "目次"))
            Assert.Equal("シート名を指定して下さい。", refusal(fileName, ""))
            Assert.Equal("ファイルが存在しません。" & vbCrLf & "[" & fileName & ".bak]", refusal(fileName & ".bak", "目次"))
            Assert.Equal("既に存在するシート名です。", refusal(fileName, "目次"))
            Assert.Equal(before, File.ReadAllBytes(fileName))
            File.SetAttributes(fileName, FileAttributes.ReadOnly)
            Assert.Equal("読み取り専用ファイルです。" & vbCrLf & "[" & fileName & "]", refusal(fileName, "新目次"))
            Assert.Equal(before, File.ReadAllBytes(fileName))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub DeletesTheSelectedSheets()
        Dim folder As String = Books.NewFolder()
        Dim fileName As String = Books.Make(Path.Combine(folder, "book.xlsx"), {"A", "B", "C"})
        Dim form = Ui.Open(New ExcelTools.frm目次シート作成())
        Try
            form.txtファイル名.Text = Books.Make(Path.Combine(folder, "other.xlsx"), {"A", "B", "X"})
            form.btnシート一覧更新.PerformClick()
            ' The list was first loaded from other.xlsx; dropping book.xlsx switches the form to
            ' it, so removing entries 0 and 2 must delete A and C there and leave only B.
            Ui.Drop(form.txtファイル名, fileName)
            form.lstシート一覧.SetSelected(0, True)
            form.lstシート一覧.SetSelected(2, True)
            Ui.Expect(DialogResult.Yes)
            form.btn選択シート削除.PerformClick()
            Assert.Equal({"選択したシートを削除しますか？"}, Ui.Said)
            Assert.Equal({"B"}, form.lstシート一覧.Items.Cast(Of String))
            Dim book As IWorkbook = Books.Read(fileName)
            Assert.Equal(1, book.NumberOfSheets)
            Assert.Equal("B", book.GetSheetName(0))
        Finally
            form.Close()
        End Try
    End Sub
End Class
