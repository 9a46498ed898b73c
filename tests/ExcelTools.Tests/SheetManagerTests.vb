''' <summary>
''' Drives the sheet-management form on books built with NPOI, then reads the saved books back to
''' check the result. Edits such as renaming, hiding, tab colour, moving and deletion marks stay in
''' the form until the apply button is pressed and answered with Yes. When the file name is changed
''' while there are edits, the form asks to save them to the book being edited. The property dialog
''' refuses forbidden and duplicate names, and the form refuses to delete every sheet.
''' </summary>
Public Class SheetManagerTests
    ''' <summary>
    ''' Typing the name alone loads nothing; the Validated event is fired to load the sheet list.
    ''' </summary>
    Private Function OpenBook(fileName As String) As ExcelTools.frmシート管理
        Dim form = Ui.Open(New ExcelTools.frmシート管理())
        form.txtファイル名.Text = fileName
        Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
        Return form
    End Function

    ''' <summary>
    ''' Clearing the selection first means exactly one row is selected. The sheet name sits in
    ''' column 1.
    ''' </summary>
    Private Sub SelectRow(form As ExcelTools.frmシート管理, name As String)
        form.lvwシート一覧.SelectedItems.Clear()
        form.lvwシート一覧.Items.Cast(Of ListViewItem).Single(Function(row) row.SubItems(1).Text = name).Selected = True
    End Sub

    <Fact>
    Sub RenamesHidesColoursMovesAndDeletesSheets()
        Dim fileName As String = Books.Make(Path.Combine(Books.NewFolder(), "book.xlsx"), {"A", "B", "C", "D"})
        Dim form = OpenBook(fileName)
        Try
            SelectRow(form, "A")
            ' The dialog renames A to Alpha, hides it and sets a tab colour. The colour picked is
            ' red, through Ui.PickColor.
            Ui.Expect(New Action(Of Form)(Sub(box)
                                              Dim properties = CType(box, ExcelTools.frmシート管理_シートプロパティ)
                                              properties.txtシート名.Text = "Alpha"
                                              properties.chk表示する.Checked = False
                                              properties.rdo色指定する.Checked = True
                                              properties.btnカラー.PerformClick()
                                              properties.btnOK.PerformClick()
                                          End Sub), Ui.PickColor(Drawing.Color.Red))
            form.btnプロパティ.PerformClick()
            Assert.Equal({"Alpha", "", "しない"}, form.lvwシート一覧.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))

            SelectRow(form, "C")
            ' Moving C up turns A, B, C, D into Alpha, C, B, D. Checking row 3 marks D for
            ' deletion, which leaves Alpha, C, B once the changes are applied.
            form.btn上.PerformClick()
            form.lvwシート一覧.Items(3).Checked = True
            Ui.Expect(DialogResult.Yes)
            form.btn反映.PerformClick()
            Assert.Equal({"反映しますか？", "Excel文書に反映しました。"}, Ui.Said)

            Dim book = CType(Books.Read(fileName), XSSFWorkbook)
            Assert.Equal({"Alpha", "C", "B"}, Enumerable.Range(0, book.NumberOfSheets).Select(Function(i) book.GetSheetName(i)))
            Assert.True(book.IsSheetHidden(0))
            ' Red is saved as the RGB bytes 255, 0, 0.
            Assert.Equal({255, 0, 0}, CType(book.GetSheetAt(0), XSSFSheet).TabColor.RGB.Select(Function(b) CInt(b)))
            ' C never had a colour, so it must have no tab colour at all.
            Assert.Null(CType(book.GetSheetAt(1), XSSFSheet).TabColor)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub SavesTheEditsIntoTheEditedBookWhenAnotherBookIsTypedOrDropped()
        Dim folder As String = Books.NewFolder()
        Dim first As String = Books.Make(Path.Combine(folder, "a.xlsx"), {"A1", "A2"})
        Dim second As String = Books.Make(Path.Combine(folder, "b.xlsx"), {"B1", "B2"})
        ' Reads the book from disk on each call, so it sees what the form last saved.
        Dim names = Function(fileName As String) Enumerable.Range(0, 2).Select(Function(i) Books.Read(fileName).GetSheetName(i))
        Dim prompt As String = "ファイル " & first & "の内容は変更されています。" & vbCrLf & "変更を保存しますか?"
        Dim form = OpenBook(first)
        Try
            SelectRow(form, "A2")
            form.btn上.PerformClick()
            form.txtファイル名.Text = second
            Ui.Expect(DialogResult.Yes, DialogResult.No)
            ' Yes to saving and then No to applying keeps the first book open, and its name goes
            ' back into the text box.
            Ui.Fire(form.txtファイル名, "Validated", EventArgs.Empty)
            Assert.Equal({prompt, "反映しますか？"}, Ui.Said)
            Assert.Equal(first, form.txtファイル名.Text)

            Ui.Expect(DialogResult.Yes, DialogResult.Yes)
            ' Yes to both questions writes A2, A1 into a.xlsx and only then loads b.xlsx, which is
            ' left untouched.
            Ui.Drop(form.txtファイル名, second)
            Assert.Equal({prompt, "反映しますか？", "Excel文書に反映しました。"}, Ui.Said)
            Assert.Equal({"A2", "A1"}, names(first))
            Assert.Equal({"B1", "B2"}, names(second))
            Assert.Equal({"B1", "B2"}, form.lvwシート一覧.Items.Cast(Of ListViewItem).Select(Function(row) row.SubItems(1).Text))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub ThePropertyDialogRefusesForbiddenAndDuplicateNames()
        Dim form = OpenBook(Books.Make(Path.Combine(Books.NewFolder(), "book.xlsx"), {"A", "B"}))
        Dim stillOpen As New List(Of Boolean)
        Try
            SelectRow(form, "A")
            Ui.Expect(New Action(Of Form)(Sub(box)
                                              Dim properties = CType(box, ExcelTools.frmシート管理_シートプロパティ)
                                              ' The names tried are an ASCII slash, a full-width
                                              ' slash and "b", which clashes with the existing
                                              ' sheet B even though the case differs.
                                              For Each name As String In {"a/b", "a／b", "b"}
                                                  properties.txtシート名.Text = name
                                                  properties.btnOK.PerformClick()
                                                  stillOpen.Add(properties.Visible)
                                              Next
                                              ' Each refusal leaves the dialog visible, so it is
                                              ' closed with Cancel, and the sheet keeps its name
                                              ' A.
                                              properties.DialogResult = DialogResult.Cancel
                                          End Sub))
            form.btnプロパティ.PerformClick()
            Assert.Equal({"シート設定", "シート名に""/""は使用できません。", "シート名に""／""は使用できません。", "シート名が重複しています。"}, Ui.Said)
            Assert.Equal({True, True, True}, stillOpen)
            Assert.Equal("A", form.lvwシート一覧.Items(0).SubItems(1).Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Sub RefusesToDeleteEverySheet()
        Dim fileName As String = Books.Make(Path.Combine(Books.NewFolder(), "book.xlsx"), {"A", "B"})
        Dim form = OpenBook(fileName)
        Try
            For Each row As ListViewItem In form.lvwシート一覧.Items
                row.Checked = True
            Next
            Ui.Expect()
            form.btn反映.PerformClick()
            Assert.Equal({"すべてのシートを削除することはできません。"}, Ui.Said)
            ' After the refusal the book on disk still has both sheets.
            Assert.Equal(2, Books.Read(fileName).NumberOfSheets)
        Finally
            Ui.Expect(DialogResult.No)
            form.Close()
        End Try
    End Sub
End Class
