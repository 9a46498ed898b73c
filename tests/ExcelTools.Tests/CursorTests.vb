''' <summary>
''' Runs the cursor-setting form over books built with NPOI and reads them back to check where the
''' cursor ended up. The first test checks the active sheet and the active cell of each sheet. The
''' second checks that several selected list entries are removed at once. The third checks that a
''' non-numeric column is refused and that a read-only book is left byte for byte as it was.
''' </summary>
Public Class CursorTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own fresh folder and the
    ''' fixed names a.xlsx and b.xlsx never clash.
    ''' </summary>
    Private ReadOnly Folder As String = Books.NewFolder()

    ''' <summary>
    ''' The second sheet is hidden and the third is active with its active cell at zero-based (9,
    ''' 9), which is J10, so a run has something to move on each sheet and on the active sheet
    ''' index.
    ''' </summary>
    Private Function MakeBook(name As String) As String
        Return Books.Make(Path.Combine(Folder, name), {"S1", "隠し", "S3"},
            Sub(book)
                book.SetSheetHidden(1, SheetState.Hidden)
                book.SetActiveSheet(2)
                book.GetSheetAt(2).ActiveCell = New NPOI.SS.Util.CellAddress(9, 9)
            End Sub)
    End Function

    <Fact>
    Sub SelectsTheCellOnEveryVisibleSheetAndActivatesTheFirst()
        Dim fileNames As String() = {MakeBook("a.xlsx"), MakeBook("b.xlsx")}
        Dim form = Ui.Open(New ExcelTools.frmシート内カーソル位置一括設定())
        Try
            Ui.Drop(form.lstファイル名, fileNames)
            ' Column 2 and row 3 name the cell B3 that is expected on every visible sheet below.
            form.txtAct列.Text = "2"
            form.txtAct行.Text = "3"
            Ui.Expect(DialogResult.OK)
            Ui.DuringRun(Sub(progress) form.btn一覧のクリア.PerformClick())
            form.btn実行.PerformClick()
            Assert.Equal("終了しました", Ui.Said.Last())
            ' The list is still expected to hold both names, even though the clear button was
            ' clicked in the action given to Ui.DuringRun.
            Assert.Equal(fileNames, form.lstファイル名.Items.Cast(Of String))

            For Each fileName As String In fileNames
                Dim book As IWorkbook = Books.Read(fileName)
                Assert.Equal(0, book.ActiveSheetIndex)
                ' A sheet with no active cell counts as A1. The hidden second sheet is expected at
                ' A1, while both visible sheets, including the one that started at J10, are
                ' expected at B3.
                Assert.Equal({"B3", "A1", "B3"}, Enumerable.Range(0, 3).Select(Function(i) If(book.GetSheetAt(i).ActiveCell?.FormatAsString(), "A1")))
            Next
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RemovesEverySelectedFileFromTheList()
        Dim fileNames As String() = {MakeBook("a.xlsx"), MakeBook("b.xlsx"), MakeBook("c.xlsx")}
        Dim form = Ui.Open(New ExcelTools.frmシート内カーソル位置一括設定())
        Try
            Ui.Drop(form.lstファイル名, fileNames)
            form.lstファイル名.ClearSelected()
            form.lstファイル名.SetSelected(0, True)
            form.lstファイル名.SetSelected(2, True)
            ' Rows 0 and 2 are selected, so only b.xlsx is expected to stay.
            form.btn一覧から削除.PerformClick()
            Assert.Equal({fileNames(1)}, form.lstファイル名.Items.Cast(Of String))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesABadColumnAndSkipsAReadOnlyBook()
        Dim locked As String = MakeBook("locked.xlsx")
        File.SetAttributes(locked, FileAttributes.ReadOnly)
        Dim before As Byte() = File.ReadAllBytes(locked)
        Dim form = Ui.Open(New ExcelTools.frmシート内カーソル位置一括設定())
        Try
            Ui.Expect()
            Ui.Drop(form.lstファイル名, locked)
            Assert.Equal({"読み取り専用ファイルです。" & vbCrLf & "[" & locked & "]"}, Ui.Said)

            form.txtAct列.Text = "B"
            Ui.Expect()
            form.btn実行.PerformClick()
            Assert.Equal({"COLが誤っています。"}, Ui.Said)

            form.txtAct列.Text = "2"
            Ui.Expect(DialogResult.OK)
            form.btn実行.PerformClick()
            Assert.Equal("読み取り専用ファイルです。Skipします。" & vbCrLf & "[" & locked & "]", Ui.Said(1))
            ' The second message is the skip notice, and the unchanged bytes show the run did not
            ' write the locked book.
            Assert.Equal(before, File.ReadAllBytes(locked))
        Finally
            form.Close()
        End Try
    End Sub
End Class
