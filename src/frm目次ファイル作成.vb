''' <summary>
''' Lets the user collect Excel workbook paths in a list, by drag and drop, by a file dialog or by
''' whole folders searched recursively, and then builds one table-of-contents workbook from them
''' through Excel automation. Adding paths runs f_FileAddStart, then f_FileAdd and f_FileAddItem,
''' which keep only paths that are new and have an Excel extension. The build, do目次ファイル作成, opens
''' each listed book in turn and writes a block of hyperlinked sheet rows to the first sheet of a
''' new book. Along the way it can rename sheets, add back links and copy backups. Both long runs
''' disable the form, show a frmInfo progress window held in m_frmInfo, and check its gbCancelFlg
''' after Application.DoEvents; m_objExcel is created on Load, started with createApp for each build
''' and shut down with closeApp after each build and when the form closes.
''' </summary>
Public Class frm目次ファイル作成

    Private m_objExcel As clsLibExcel
    ''' <summary>
    ''' Index of the list item last pressed with the mouse, or -1 when there is none; set back to -1
    ''' whenever items are removed or the list is cleared.
    ''' </summary>
    Private m_intMouseIndex As Integer
    ''' <summary>
    ''' Progress window of the long task now running; set when an add run or a build starts and set
    ''' back to Nothing when it ends, so f_FileAdd, and f_FileAddItem through it, may only run while
    ''' it is set.
    ''' </summary>
    Private m_frmInfo As frmInfo

    Public Sub New()
        ' この呼び出しは、フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        AddHandler Me.btn閉じる.Click, AddressOf EV_Button_Click
        ' All seven buttons share EV_Button_Click, which tells them apart by sender, so a new
        ' button needs both a handler line here and a branch there.
        AddHandler Me.btn開く.Click, AddressOf EV_Button_Click
        AddHandler Me.btn参照.Click, AddressOf EV_Button_Click
        AddHandler Me.btn一覧から削除.Click, AddressOf EV_Button_Click
        AddHandler Me.btn一覧のクリア.Click, AddressOf EV_Button_Click
        AddHandler Me.btn目次ファイルを開く.Click, AddressOf EV_Button_Click
        AddHandler Me.btn目次ファイル作成.Click, AddressOf EV_Button_Click
        AddHandler Me.lstファイル名.DragEnter, AddressOf EV_lstFile_DragEnter
        AddHandler Me.lstファイル名.DragDrop, AddressOf EV_lstFile_DragDrop
        AddHandler Me.lstファイル名.MouseDown, AddressOf EV_lstFile_MouseDown
    End Sub

    Private Sub frm目次ファイル作成_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.chk戻るリンク作成.Checked = False
        Me.chkシートに連番を設定.Checked = False
        Me.chkバックアップを作成する.Checked = False
        Me.txt行.Text = "1"
        Me.txt列.Text = "1"
        ' The handlers are called directly because assigning Checked the value it already has
        ' raises no CheckedChanged event, and the enabled state of the text boxes must still match
        ' the boxes.
        Call chk付加情報_CheckedChanged(Me.chk付加情報, Nothing)
        Call chk戻るリンク作成_CheckedChanged(Me.chk戻るリンク作成, Nothing)
        ' The build later calls createApp on this same instance.
        m_objExcel = New clsLibExcel
    End Sub

    Private Sub frm目次ファイル作成_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Not (m_objExcel Is Nothing) Then
            m_objExcel.closeApp()
        End If
        ' Forces a garbage collection after Excel is closed, so unreachable wrappers of its
        ' objects are collected now rather than later.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Dispatches each button click by comparing sender with each button; the two open buttons
    ''' share do開く, one passing the selected list text and the other the table-of-contents path.
    ''' </summary>
    Private Sub EV_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If sender.Equals(Me.btn閉じる) Then
            Me.Close()
        ElseIf sender.Equals(Me.btn参照) Then
            do参照()
        ElseIf sender.Equals(Me.btn開く) Then
            do開く(Me.lstファイル名.Text.Trim)
        ElseIf sender.Equals(Me.btn目次ファイルを開く) Then
            do開く(Me.txt目次ファイル名.Text.Trim)
        ElseIf sender.Equals(Me.btn一覧から削除) Then
            Call do一覧から削除()
        ElseIf sender.Equals(Me.btn一覧のクリア) Then
            Call do一覧のクリア()
        ElseIf sender.Equals(Me.btn目次ファイル作成) Then
            Call do目次ファイル作成()
        End If

    End Sub

    ''' <summary>
    ''' Only file drops get the copy cursor; with None as the effect, other data cannot be dropped
    ''' on the list.
    ''' </summary>
    Private Sub EV_lstFile_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'ドラッグされているデータがファイルならば、
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            '(カーソルの形状を変更する)
            e.Effect = DragDropEffects.Copy
        Else
            '(何もしない)
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' GetData with autoconvert False returns the dropped paths, files and folders alike; they are
    ''' sorted by ArraySort before being added, and drawing is suspended so the list repaints once.
    ''' </summary>
    Private Sub EV_lstFile_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'ドロップされたすべてのファイル名を取得
        Dim strFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        '描画を止める
        Me.lstファイル名.BeginUpdate()   '描画を止める
        f_FileAddStart(ArraySort(strFiles))       'ファイル追加処理

        If lstファイル名.Items.Count > 0 Then
            ' Scrolls back to the top, because each added item is selected, which moves the view
            ' toward the end.
            lstファイル名.TopIndex = 0  '先頭を表示
        End If
        '描画を再開する
        Me.lstファイル名.EndUpdate() '再描画

    End Sub

    ''' <summary>
    ''' Records which item the mouse pressed: the item under the pointer, else the current
    ''' selection, else -1.
    ''' </summary>
    Private Sub EV_lstFile_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim previousIndex As Integer
        Dim currentIndex As Integer = Me.lstファイル名.IndexFromPoint(e.X, e.Y)
        If (currentIndex >= 0) Then
            previousIndex = currentIndex
            Me.m_intMouseIndex = currentIndex
            If (previousIndex <> Me.m_intMouseIndex) Then
                Me.m_intMouseIndex = previousIndex
            End If
        Else
            If (Me.lstファイル名.SelectedIndices.Count > 0) Then
                Me.m_intMouseIndex = Me.lstファイル名.SelectedIndex
            Else
                Me.m_intMouseIndex = -1
            End If
        End If
        Me.lstファイル名.Refresh()
    End Sub

    Private Sub do参照()
        Dim strRet() As String
        strRet = dlgOpen("ファイルを開く", "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        ' A Nothing result from dlgOpen means no selection, and nothing is added.
        If Not strRet Is Nothing Then
            '描画を止める
            Me.lstファイル名.BeginUpdate()
            f_FileAddStart(strRet)
            '描画を再開する
            Me.lstファイル名.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Opens the file with the program the shell associates with it. An empty path or a missing
    ''' file only shows a message and returns focus to the list; for btn開く the path is the selected
    ''' item's text, so with no selection the empty-name message appears.
    ''' </summary>
    Private Sub do開く(ByVal strFileName As String)
        If strFileName.Equals("") Then
            MsgBox("ファイル名を指定して下さい。")
            Me.lstファイル名.Select()
            Return
        End If
        If Not System.IO.File.Exists(strFileName) Then
            MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
            Me.lstファイル名.Select()
            Return
        End If
        System.Diagnostics.Process.Start(strFileName) 'ファイルを開く
    End Sub

    ''' <summary>
    ''' Each listed file gets a block starting in column B: its path, a header row, one row per
    ''' sheet, then a blank row. Example: a first file with three sheets puts its path in row 3, the
    ''' headers in row 4 and the sheets in rows 5 to 7, and the next file's path goes to row 9.
    ''' </summary>
    Private Sub do目次ファイル作成()

        Dim strTocFile As String
        Dim varWorkBook As New Object
        Dim varBlankWorkBook As Object = Nothing
        Dim varApp As Object
        Dim i As Integer
        Dim intRowPos As Integer
        Dim intColPos As Integer
        Dim varCell As Object = Nothing
        Dim arySheetList As ArrayList = Nothing

        Dim strFileName As String
        Dim strBackupFileName As String
        Dim strExtension As String
        Dim intSheetNo As Integer
        Dim bolChange As Boolean
        Dim strAddress As String

        Dim udtSheetInfo As XlSheetInfo
        Dim strSheetName As String

        Dim str備考1 As String
        Dim str備考2 As String

        Dim point As System.Drawing.Point


        '****************************
        '処理開始
        '****************************
        i = 1
        ' An empty list ends here, before the save dialog or Excel are touched.
        If lstファイル名.Items.Count = 0 Then
            MsgBox("ファイルを選択してください。")
            Me.lstファイル名.Select()
            Exit Sub
        End If

        Try
            strTocFile = txt目次ファイル名.Text
            If strTocFile = "" Then
                ' With no name given, the suggested name is 目次 followed by a yyyyMMddHHmmss stamp
                ' and .xls.
                strTocFile = "目次" & Date.Now.ToString("yyyyMMddHHmmss") & ".xls"
            End If

            '目次ファイルの保存先を指定する
            strTocFile = dlgSave("目次ファイルの保存先を指定する", "EXCELファイル (*.xls)|*.xls", strTocFile)
            ' Cancelling the save dialog ends the run; the outer Finally still runs and calls
            ' closeApp.
            If strTocFile Is Nothing Then
                Exit Sub
            End If
            ' The chosen path is stored back because the back links written below point to it and
            ' btn目次ファイルを開く opens it.
            txt目次ファイル名.Text = strTocFile
            txt目次ファイル名.Refresh()

            ' The form stays disabled while DoEvents runs below, so the list cannot change
            ' mid-run. The Finally below enables it again.
            Me.Enabled = False
            ' Places the progress window 200 pixels right of and 50 pixels below the form's
            ' top-left corner.
            point.X = Me.Location.X + 200
            point.Y = Me.Location.Y + 50
            m_frmInfo = New frmInfo()
            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "目次ファイル作成中...."
                .StartPosition = FormStartPosition.Manual
                .Location = point
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルから作成中..."
                .btnキャンセル.Text = "中止"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With

            ' If createApp fails, the run ends without a message; the Finally still closes the
            ' progress window and enables the form.
            If m_objExcel.createApp = False Then Exit Sub
            varApp = m_objExcel.getAppObject()
            ' The first sheet of this new book becomes the table of contents; it is renamed and
            ' saved only after every file has been processed.
            varBlankWorkBook = varApp.Workbooks.add()

            ' Row 2 stays empty, because each block begins one row below the current position.
            intRowPos = 2
            intColPos = 2
            strAddress = ""
            For Each strFileName In lstファイル名.Items
                ' A missing file stops the whole build, files not yet processed included, and no
                ' table of contents is saved.
                If Not System.IO.File.Exists(strFileName) Then
                    MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
                    Me.lstファイル名.Select()
                    Exit Sub
                End If

                Try
                    bolChange = False
                    ' UpdateLinks 0 opens the book without updating external links, and
                    ' IgnoreReadOnlyRecommended skips the read-only recommendation prompt.
                    varWorkBook = varApp.Workbooks.Open(FileName:=strFileName, _
                 UpdateLinks:=(0), ReadOnly:=False, IgnoreReadOnlyRecommended:=True)

                    If varWorkBook Is Nothing Then
                        MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & strFileName & "]")
                        Exit Sub
                    End If
                    ' Either option changes and saves the book, so a read-only book stops the run.
                    If varWorkBook.ReadOnly() = True And (chkシートに連番を設定.Checked = True Or chk戻るリンク作成.Checked = True) Then
                        MsgBox("このファイルは読み取り専用です。" & vbCrLf & "[" & strFileName & "]")
                        Me.lstファイル名.Select()
                        Exit Sub
                    End If

                    With m_frmInfo
                        .lbl詳細.Text = strFileName
                        .lbl件数.Text = i.ToString & "/" & lstファイル名.Items.Count.ToString
                    End With
                    ' DoEvents lets the progress window repaint and its cancel button set
                    ' gbCancelFlg; cancel is checked once per file, before any backup or change,
                    ' and ends the run without saving the table of contents.
                    Application.DoEvents()
                    If m_frmInfo.gbCancelFlg = True Then Exit Sub

                    If chkバックアップを作成する.Checked = True Then
                        strExtension = System.IO.Path.GetExtension(strFileName)
                        ' The stamp goes after the full name, so book.xlsx becomes
                        ' book.xlsx_yyyyMMddHHmmss.xlsx. The copy is taken before any change is
                        ' saved. File.Copy does not overwrite, so an existing backup with the same
                        ' name makes it throw and ends the run.
                        strBackupFileName = strFileName & "_" & Date.Now.ToString("yyyyMMddHHmmss") & strExtension
                        System.IO.File.Copy(strFileName, strBackupFileName)
                    End If


                    ' Excel refuses to select a hidden sheet, so a hidden first sheet is left as it is.
                    If varWorkBook.Worksheets(1).Visible = True Then varWorkBook.Worksheets(1).Select()

                    intRowPos += 1
                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 0) = strFileName
                    intRowPos += 1
                    ' The creation time is rewritten for every file, so it ends as the time of the
                    ' last file processed; the leading apostrophe keeps Excel from turning it into
                    ' a date value.
                    varBlankWorkBook.Worksheets(1).Cells(1, 1) = "作成日時:"
                    varBlankWorkBook.Worksheets(1).Cells(1, 2) = "'" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss")

                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 0) = "No"
                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 1) = "シート名"
                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 2) = "備考１"
                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 3) = "備考２"
                    varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 4) = "補足"
                    intRowPos += 1
                    ' Numbering restarts at 1 for each file.
                    intSheetNo = 1

                    ' The hidden-sheet checkbox is passed on to getシート一覧; each entry carries the
                    ' sheet's name.
                    arySheetList = Me.m_objExcel.getシート一覧(varWorkBook, Me.chk非表示.Checked)
                    For Each udtSheetInfo In arySheetList

                        strSheetName = udtSheetInfo.SheetName
                        varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos) = intSheetNo

                        If chkシートに連番を設定.Checked = True Then
                            ' The prefix is added to the sheet's current name, so sheet Summary as
                            ' the second entry becomes 2_Summary. strSheetName then holds the new
                            ' name, which every later lookup in this iteration must use.
                            strSheetName = intSheetNo.ToString & "_" & varWorkBook.Worksheets(udtSheetInfo.SheetName).Name
                            varWorkBook.Worksheets(udtSheetInfo.SheetName).Name = strSheetName
                            bolChange = True
                        End If
                        ' The address is the workbook path plus a quoted sheet reference, so names
                        ' with spaces work. It targets the possibly renamed sheet, while the
                        ' displayed text stays the name from getシート一覧, prefixed with an apostrophe
                        ' so Excel keeps it as text.
                        strAddress = strFileName & "#'" & strSheetName & "'!A1"
                        varCell = varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 1)
                        varBlankWorkBook.Worksheets(1).Hyperlinks.Add(Anchor:=varCell, Address:=strAddress, TextToDisplay:="'" & udtSheetInfo.SheetName)

                        'ハイパーリンク作成
                        If chk戻るリンク作成.Checked = True Then
                            ' Back links point at A1 of the sheet named 目次 in the
                            ' table-of-contents file, the name given to the new sheet just before
                            ' SaveAs. The cell comes from txt行 and txt列; non-numeric text makes
                            ' Integer.Parse throw, and the Catch below turns that into a message
                            ' and the end of the run.
                            strAddress = strTocFile & "#'目次'!A1"
                            varCell = varWorkBook.Worksheets(strSheetName).Cells(Integer.Parse(Me.txt行.Text), Integer.Parse(Me.txt列.Text))
                            varWorkBook.Worksheets(strSheetName).Hyperlinks.Add(Anchor:=varCell, Address:=strAddress, TextToDisplay:="戻る")
                            bolChange = True
                        End If

                        ' Each note is read from the cell given by its row and column boxes and
                        ' copied to column D or E; any failure, such as a non-numeric box, only
                        ' leaves that note empty.
                        If chk付加情報.Checked = True Then
                            Try
                                str備考1 = varWorkBook.Worksheets(strSheetName).Cells(Integer.Parse(Me.txt備考1_行.Text), Integer.Parse(Me.txt備考1_列.Text)).Value()
                                varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 2) = str備考1
                            Catch ex As Exception

                            End Try

                            Try
                                str備考2 = varWorkBook.Worksheets(strSheetName).Cells(Integer.Parse(Me.txt備考2_行.Text), Integer.Parse(Me.txt備考2_列.Text)).Value()
                                varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 3) = str備考2
                            Catch ex As Exception

                            End Try
                        End If

                        ' Any sheet whose Visible is not True is marked in column F; if reading it
                        ' fails, the cell stays empty.
                        Try
                            If varWorkBook.Worksheets(strSheetName).Visible <> True Then
                                varBlankWorkBook.Worksheets(1).Cells(intRowPos, intColPos + 4) = "非表示シート"
                            End If
                        Catch ex As Exception

                        End Try

                        intRowPos += 1
                        intSheetNo += 1
                    Next
                    ' The book is saved only when a sheet was renamed or a back link was added, so
                    ' books that are only listed stay unchanged on disk.
                    If bolChange = True Then
                        varWorkBook.Save()
                    End If
                    ' Counts only files that finished, for the n/total display.
                    i += 1

                Catch ex As Exception
                    ' Any error on a file shows the full exception and ends the run; the Finally
                    ' blocks still close this book, and the outer cleanup then runs.
                    MsgBox("エラー：" & ex.ToString)
                    Exit Sub
                Finally
                    s_ReleaseComObject(varCell)

                    Try
                        If Not varWorkBook Is Nothing Then
                            ' Marking the book saved and closing without saving keeps Excel from
                            ' prompting; wanted changes were already saved above.
                            varWorkBook.Saved = True
                            varWorkBook.Close(SaveChanges:=False)
                        End If
                    Catch ex As Exception
                        'ワークブックオブジェクト破棄（ループ）
                        Call s_ReleaseComObject(varWorkBook)

                        ' If closing fails, Excel is shut down as well.
                        Call m_objExcel.closeApp()
                    Finally
                        'ワークブックオブジェクト破棄（ループ）
                        Call s_ReleaseComObject(varWorkBook)
                    End Try
                End Try
            Next

            With m_frmInfo
                .Text = "目次ファイル保存中...."
                .lbl状態.Text = "しばらくおまちください..."
                .lbl詳細.Text = "保存ファイル名：" & vbCrLf & strTocFile
            End With
            ' Repaints the progress window before the save.
            Application.DoEvents()

            varBlankWorkBook.Activate()
            ' Column C holds the sheet names, so it is widened to fit them.
            varBlankWorkBook.Worksheets(1).Cells(1, 3).EntireColumn.AutoFit()

            'ページ設定へ
            With varBlankWorkBook.Worksheets(1).PageSetup
                ' Clearing print titles and the print area lets the whole used sheet print.
                .PrintTitleRows = ""
                .PrintTitleColumns = ""
            End With
            varBlankWorkBook.Worksheets(1).PageSetup.PrintArea = ""
            With varBlankWorkBook.Worksheets(1).PageSetup
                ' Zoom must be False for FitToPagesWide and FitToPagesTall to apply, which gives
                ' output one page wide and at most ten pages tall.
                .Zoom = False
                .FitToPagesWide = 1
                .FitToPagesTall = 10
            End With

            ' This name must match the 目次 target written into the back links.
            varBlankWorkBook.Worksheets(1).Name = "目次"
            varBlankWorkBook.SaveAs(strTocFile)

        Catch ex As Exception
            MsgBox("エラー：" & ex.ToString)
            Exit Sub
        Finally
            ' Runs on every exit from the Try, the early Exit Sub paths included: it releases the
            ' COM references, calls closeApp, closes the progress window and enables the form
            ' again.
            Try
                Call s_ReleaseComObject(varCell)
                If Not varWorkBook Is Nothing Then
                    varWorkBook = Nothing
                End If
                If Not varBlankWorkBook Is Nothing Then
                    varWorkBook = Nothing
                End If
            Catch ex As Exception
                '無視
            Finally
                Call s_ReleaseComObject(varCell)
                Call s_ReleaseComObject(varWorkBook)
                Call s_ReleaseComObject(varBlankWorkBook)

                m_objExcel.closeApp()
                If m_frmInfo Is Nothing = False Then
                    m_frmInfo.umEnd()
                    m_frmInfo = Nothing
                End If
                Me.Enabled = True
                Me.Focus()
            End Try
        End Try
        ' Reached only when the Try completed, since every error and early exit leaves through
        ' Exit Sub.
        MsgBox("目次ファイルを作成しました")
        Me.lstファイル名.Select()
        '******************************
        '処理終了
        '******************************
    End Sub

    ''' <summary>
    ''' s_選択項目削除 runs only when an item is selected; the scrollbar width is recalculated afterwards
    ''' because the widest entry may be gone.
    ''' </summary>
    Private Sub do一覧から削除()
        m_intMouseIndex = -1
        If lstファイル名.SelectedIndex >= 0 Then
            Call CLib.s_選択項目削除(lstファイル名)
        End If

        s_スクロールバー設定()
    End Sub

    Private Sub do一覧のクリア()
        Me.lstファイル名.Items.Clear()
        m_intMouseIndex = -1
        ' An empty list gives a horizontal extent of 0.
        s_スクロールバー設定()
    End Sub

    ''' <summary>
    ''' Adds the given files or folders while a progress window with a cancel button is shown. It
    ''' stops at the first path for which f_FileAdd returns False, or when cancel is pressed; items
    ''' already added stay in the list. Errors are ignored, and the Finally closes the progress
    ''' window and enables the form.
    ''' </summary>
    Private Sub f_FileAddStart(ByVal pstrFileName() As String)
        Dim strFileName As String

        Dim point As System.Drawing.Point

        Try     'エラートラップ in

            Me.Enabled = False

            point.X = Me.Location.X + 200
            point.Y = Me.Location.Y + 50
            '新しいフォームを作成
            m_frmInfo = New frmInfo()
            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "文書情報読み込み中...."
                .StartPosition = FormStartPosition.Manual
                .Location = point
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルを読み込み中..."
                .btnキャンセル.Text = "キャンセル"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With

            '指定されたファイル名について処理
            For Each strFileName In pstrFileName
                If f_FileAdd(strFileName) = False Then
                    Exit Sub
                End If
                Application.DoEvents()
                If m_frmInfo.gbCancelFlg = True Then
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            '無視
        Finally
            'フォームを閉じる
            m_frmInfo.umEnd()
            m_frmInfo = Nothing
            Me.Enabled = True
            Me.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only on cancel or when a nested call returned False; an exception shows a
    ''' message and still returns True, so the caller goes on with its next path. For a folder,
    ''' subfolders are walked depth first before its own files, so files in a subfolder are listed
    ''' before the folder's own files.
    ''' </summary>
    Private Function f_FileAdd(ByVal pstrFileName As String) As Boolean
        Dim attr As System.IO.FileAttributes
        Dim strChild As String

        Try

            attr = System.IO.File.GetAttributes(pstrFileName)
            If (attr And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                'pstrFileNameがフォルダを示しているとき
                '指定したフォルダ下のフォルダを取得
                For Each strChild In System.IO.Directory.GetDirectories(pstrFileName)
                    ' Shows the path being scanned in the progress window.
                    m_frmInfo.lbl詳細.Text = strChild

                    If Not f_FileAdd(strChild) Then
                        Return False
                    End If
                    Application.DoEvents()
                    If m_frmInfo.gbCancelFlg = True Then
                        Return False
                    End If
                Next
                '指定したフォルダ下のファイルを取得
                For Each strChild In System.IO.Directory.GetFiles(pstrFileName)
                    m_frmInfo.lbl詳細.Text = strChild
                    If Not f_FileAddItem(strChild) Then
                        Return False
                    End If
                    Application.DoEvents()
                    If m_frmInfo.gbCancelFlg = True Then
                        Return False
                    End If
                Next
            Else
                '通常ファイル
                m_frmInfo.lbl詳細.Text = pstrFileName
                If Not f_FileAddItem(pstrFileName) Then
                    Return False
                End If
                Application.DoEvents()
                If m_frmInfo.gbCancelFlg = True Then
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox("ファイルの追加でエラーが発生しました")
            Me.lstファイル名.Select()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds one path if it is an Excel file not yet listed; a path whose attributes equal Directory
    ''' is handed back to f_FileAdd. Duplicates and other extensions are skipped and still return
    ''' True, so False only comes through from f_FileAdd.
    ''' </summary>
    Private Function f_FileAddItem(ByVal pstrFileName As String) As Boolean
        Dim attr As System.IO.FileAttributes
        Dim i As Integer
        Dim extension As Object

        Try
            attr = System.IO.File.GetAttributes(pstrFileName)
            If attr = System.IO.FileAttributes.Directory Then
                Return f_FileAdd(pstrFileName)
            Else
                ' The duplicate check compares the full path string with each listed item.
                For i = 0 To lstファイル名.Items.Count - 1
                    If lstファイル名.Items.Item(i).ToString = pstrFileName Then
                        Return True
                    End If
                Next

                ' The extension is upper-cased, so book.Xlsx and book.xlsx are both accepted.
                extension = System.IO.Path.GetExtension(pstrFileName).ToUpper
                Select Case extension
                    Case ".XLS", ".XLSX", ".XLSM", ".XLSB"
                        'Microsoft Excel ファイルの時
                        Me.lstファイル名.Items.Add(pstrFileName)

                        '長いファイルの時表示が一部しか表示されない時がある。
                        'このとき、スクロールしても表示されないときがあるので、以下の手段をとる
                        '文字の長さ計測
                        s_スクロールバー設定()

                        '選択状態にする
                        Me.lstファイル名.SelectedIndex = lstファイル名.Items.Count - 1
                End Select

            End If

        Catch ex As Exception
            'ファイルの追加でエラーが発生しました
            MsgBox("ファイルの追加でエラーが発生しました")
            Me.lstファイル名.Select()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Measures every item with the list's font and sets HorizontalExtent to the widest width, so
    ''' long paths can be scrolled into view.
    ''' </summary>
    Private Sub s_スクロールバー設定()
        Dim intCount As Integer
        Dim maxSize As New SizeF
        Dim iconSize As SizeF

        Dim objGraphics As Graphics = CreateGraphics()
        For intCount = 0 To (lstファイル名.Items.Count - 1)
            iconSize = objGraphics.MeasureString(lstファイル名.Items.Item(intCount).ToString, lstファイル名.Font)
            If maxSize.Width < iconSize.Width Then
                maxSize.Width = iconSize.Width
            End If
        Next
        objGraphics.Dispose()
        '水平スクロールバーが出るようにする
        lstファイル名.HorizontalExtent = maxSize.Width
    End Sub

    ''' <summary>
    ''' The four note boxes are enabled only while the option is on, and those cells are read only
    ''' when it is checked.
    ''' </summary>
    Private Sub chk付加情報_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk付加情報.CheckedChanged
        If Me.chk付加情報.Checked Then
            Me.txt備考1_列.Enabled = True
            Me.txt備考1_行.Enabled = True
            Me.txt備考2_列.Enabled = True
            Me.txt備考2_行.Enabled = True
        Else
            Me.txt備考1_列.Enabled = False
            Me.txt備考1_行.Enabled = False
            Me.txt備考2_列.Enabled = False
            Me.txt備考2_行.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The back-link row and column boxes are enabled only while back links are to be created.
    ''' </summary>
    Private Sub chk戻るリンク作成_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk戻るリンク作成.CheckedChanged
        If Me.chk戻るリンク作成.Checked Then
            Me.txt列.Enabled = True
            Me.txt行.Enabled = True
        Else
            Me.txt列.Enabled = False
            Me.txt行.Enabled = False
        End If

    End Sub

End Class
