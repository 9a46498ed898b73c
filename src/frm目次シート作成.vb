' Lets the user choose an Excel workbook by browsing, typing a path or dropping a file, and lists
' its sheet names. It can then put a contents sheet at the front of the workbook with a hyperlink
' to each listed sheet, or delete the sheets selected in the list. All six buttons go through one
' click dispatcher to the do… methods. Each workbook action checks its inputs, asks for
' confirmation, opens the book, saves, closes it without saving again and reloads the list through
' showシート一覧. m_objExcel must exist before any action runs: it is created in Load and its
' application is closed in FormClosed.
Option Explicit On 
'*********************************************************************************************************************************
'処理概要：Excel目次シートを作成する
'*********************************************************************************************************************************
''' <summary>
''' Form that lists a workbook's sheets, adds a table-of-contents sheet with links to each sheet,
''' and deletes selected sheets. All Excel access goes through m_objExcel, which is created in Load
''' and closed when the form closes.
''' </summary>
Public Class frm目次シート作成
    '================================================================================
    ' メンバー変数定義
    '================================================================================
    Private m_objExcel As clsLibExcel
    ''' <summary>
    ''' Path last given to showシート一覧. It is set in that method's Finally, so it is recorded even
    ''' when the list ends up empty. The Validated handler compares it with the text box to avoid
    ''' reopening the same workbook.
    ''' </summary>
    Private m_strFileName As String

    '================================================================================
    ' メソッド定義
    '================================================================================
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        AddHandler Me.Load, AddressOf EV_Form_Load
        AddHandler Me.FormClosed, AddressOf EV_Form_Closed
        ' Every button shares one handler, which tells them apart by the sender instance.
        AddHandler Me.btn閉じる.Click, AddressOf EV_Button_Click
        AddHandler Me.btn参照.Click, AddressOf EV_Button_Click
        AddHandler Me.btn開く.Click, AddressOf EV_Button_Click
        AddHandler Me.btnファイルに目次シート追加.Click, AddressOf EV_Button_Click
        AddHandler Me.btn選択シート削除.Click, AddressOf EV_Button_Click
        AddHandler Me.btnシート一覧更新.Click, AddressOf EV_Button_Click
        ' Validated runs once focus leaves the box and validation has passed. Editing the path and
        ' tabbing away is what reloads the sheet list.
        AddHandler Me.txtファイル名.Validated, AddressOf EV_txtファイル名_Validated
        ' DragEnter accepts any dragged data. Filtering by type and extension happens only in
        ' DragDrop.
        AddHandler Me.txtファイル名.DragEnter, AddressOf EV_ファイル名_DragEnter
        AddHandler Me.txtファイル名.DragDrop, AddressOf EV_ファイル名_DragDrop

    End Sub
    '================================================================================
    ' Event処理定義
    '================================================================================
    Private Sub EV_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        '定数設定
        Me.txtシート名.Text = "目次"
        ' The return-link cell defaults to row 1, column 1, which is A1 of each target sheet.
        Me.chk戻るリンク作成.Checked = False
        Me.chkシートに連番を設定.Checked = False
        Me.chkバックアップを作成する.Checked = True
        Me.txt行.Text = "1"
        Me.txt列.Text = "1"

        'ファイル名をクリア
        Me.m_strFileName = ""

        ' The handlers are called directly because assigning a Checked value equal to the current
        ' one raises no CheckedChanged. This makes the enabled state of the coordinate boxes match
        ' the checkboxes from the start.
        Call Me.chk付加情報_CheckedChanged(Me.chk付加情報, Nothing)
        Call Me.chk戻るリンク作成_CheckedChanged(Me.chk戻るリンク作成, Nothing)


        ' The wrapper is created after the UI defaults. Nothing above touches Excel.
        Me.m_objExcel = New clsLibExcel

    End Sub
    Private Sub EV_Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' The null check covers a close before Load has assigned the wrapper. The collection
        ' afterwards lets COM wrappers that are no longer referenced be finalized.
        If Me.m_objExcel IsNot Nothing Then Me.m_objExcel.closeApp()
        System.GC.Collect()

    End Sub
    Private Sub EV_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A sender that matches none of the buttons falls through and does nothing.
        If sender.Equals(Me.btn閉じる) Then
            Me.Close()

        ElseIf sender.Equals(Me.btn参照) Then
            Call Me.do参照()
        ElseIf sender.Equals(Me.btn開く) Then
            Call Me.do開く()
        ElseIf sender.Equals(Me.btnファイルに目次シート追加) Then
            Call Me.doファイルに目次シート追加()
        ElseIf sender.Equals(Me.btn選択シート削除) Then
            Call Me.do選択シート削除()
        ElseIf sender.Equals(Me.btnシート一覧更新) Then
            ' Refresh goes through the validating method. The Validated path calls showシート一覧
            ' directly and just leaves the list empty for a missing file.
            Call Me.doシート一覧設定()
        End If

    End Sub
    Private Sub EV_txtファイル名_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The untrimmed text is compared. After the contents sheet is added, m_strFileName holds
        ' the full path, so a relative path still in the box reloads the list on the next
        ' Validated.
        If Me.m_strFileName <> Me.txtファイル名.Text Then
            Call Me.showシート一覧(Me.txtファイル名.Text, Me.chk非表示.Checked)
        End If
    End Sub
    Private Sub EV_ファイル名_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All

    End Sub
    Private Sub EV_ファイル名_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim fileName As String
        Dim extName As String

        ' Only file drops are handled. Extensions are compared in upper case, so "Book.Xlsm" gives
        ' ".XLSM" and is accepted. The first matching file wins and the rest are ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'FileDrop形式ならば（ファイルがドロップされた場合）

            'ドロップされたすべてのファイル名を取得
            For Each fileName In CType(e.Data.GetData(DataFormats.FileDrop), String())
                '取得文字列のパスよりファイルの拡張子を取得
                extName = System.IO.Path.GetExtension(fileName).ToUpper

                '対象の拡張子の時表示する
                If extName = ".XLS" Or extName = ".XLSX" Or extName = ".XLSB" Or extName = ".XLSM" Then
                    Me.txtファイル名.Text = fileName
                    ' The box may never get the focus, so the list is loaded as leaving it would.
                    Call Me.EV_txtファイル名_Validated(sender, e)
                    Exit For
                End If
            Next
        End If

    End Sub

    '================================================================================
    ' private, protected メソッド定義
    '================================================================================
    Private Sub do参照()
        ' A Nothing result means the dialog was cancelled. Only the first returned path is used.
        Dim lst As String() = CLib.dlgOpen("ファイルを開く", "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        Dim 読み取り専用ファイル判定 As Boolean

        If lst Is Nothing Then Exit Sub

        Dim attr As System.IO.FileAttributes = System.IO.File.GetAttributes(lst(0))
        '読み取り専用ファイルかを調べる
        読み取り専用ファイル判定 = ((attr And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly)
        ' The read-only warning is informational here and the sheets are still listed. Adding a
        ' contents sheet refuses such a file later.
        If 読み取り専用ファイル判定 Then MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & lst(0) & "]")

        Me.txtファイル名.Text = lst(0)
        Call Me.showシート一覧(lst(0), Me.chk非表示.Checked)

    End Sub
    Private Sub do開く()
        Dim strFileName As String
        strFileName = Me.txtファイル名.Text.Trim

        If strFileName.Equals("") Then
            MsgBox("ファイル名を指定して下さい。")
            Me.txtファイル名.Select()
            Exit Sub
        End If

        If Not System.IO.File.Exists(strFileName) Then
            '無かったら終了
            MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
            Me.txtファイル名.Select()
            Exit Sub
        End If

        ' Opens the file in its associated application as a separate process, outside m_objExcel.
        Process.Start(strFileName)

    End Sub
    ''' <summary>
    ''' Order of work: validate the inputs, confirm, optionally back up, open the book, check that
    ''' the contents sheet name is free, then insert and rename the sheet. Next come the header row
    ''' and one row per sheet with its links and extra columns, then page setup, the title and a
    ''' single Save. Nothing reaches the file unless Save is hit, because every exit closes the book
    ''' with changes discarded.
    ''' </summary>
    Private Sub doファイルに目次シート追加()
        Dim objApp As Object = Nothing      'Excelオブジェクト
        Dim objBook As Object = Nothing     'Bookオブジェクト
        Dim objSheets As Object             'worksheetsオブジェクト
        Dim objCells As Object = Nothing    'Cellsオブジェクト
        Dim strMokuji As String             '目次シート名
        Dim ArySheetInfo As System.Collections.ArrayList    'シート一覧
        Dim objSheet As XlSheetInfo         'シート情報
        Dim strMsg As String
        Dim intI As Integer                 'カウンタ
        Dim intK As Integer                 'カウンタ
        Dim intNo As Integer                '連番
        Dim strLink As String               'リンク
        Dim strSheet As String
        Dim strFileName As String           'ファイル名
        Dim strBackupFileName As String     'バックアップファイル名
        Dim strExt As String                'ファイル拡張子
        Dim 読み取り専用ファイル判定 As Boolean

        ' The outer Try only restores the cursor. Each Exit Sub below still passes through its
        ' Finally.
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With Me

                strFileName = .txtファイル名.Text.Trim
                strMokuji = .txtシート名.Text.Trim
                ArySheetInfo = Nothing

                If strFileName.Equals("") Then
                    MsgBox("ファイル名を指定して下さい。")
                    .txtファイル名.Select()
                    Exit Sub
                End If

                If strMokuji.Equals("") Then
                    MsgBox("シート名を指定して下さい。")
                    .txtシート名.Select()
                    Exit Sub
                End If

                If Not System.IO.File.Exists(strFileName) Then
                    '無かったら終了
                    MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
                    .txtファイル名.Select()
                    Exit Sub
                End If

                Dim attr As System.IO.FileAttributes = System.IO.File.GetAttributes(strFileName)
                '読み取り専用ファイルかを調べる
                読み取り専用ファイル判定 = ((attr And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly)
                If 読み取り専用ファイル判定 Then
                    MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & strFileName & "]")
                    .txtファイル名.Select()

                    Exit Sub
                End If

                strMsg = "目次シートを作成しますか？"

                If MsgBox(strMsg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

                Try
                    ' The full path is used from here on: for the backup copy, for Workbooks.Open,
                    ' for the title cell and for relisting.
                    strFileName = System.IO.Path.GetFullPath(strFileName)

                    ' ファイルをコピーする
                    If .chkバックアップを作成する.Checked Then
                        strExt = System.IO.Path.GetExtension(strFileName)
                        ' Backup name is the full file name, then "_", then the timestamp, then
                        ' the extension again, for example "Book.xlsx_yyyyMMddHHmmss.xlsx".
                        ' File.Copy does not overwrite, so an existing name
                        ' throws before Excel is touched.
                        strBackupFileName = String.Concat(strFileName, "_", Date.Now.ToString("yyyyMMddHHmmss"), strExt)
                        System.IO.File.Copy(strFileName, strBackupFileName)
                    End If

                    ' If Excel cannot be started, the method returns quietly, even if the backup
                    ' copy has already been made.
                    If Not Me.m_objExcel.createApp() Then Exit Sub

                    objApp = Me.m_objExcel.getAppObject()

                    ' UpdateLinks:=0 opens without updating external references.
                    ' IgnoreReadOnlyRecommended suppresses the read-only-recommended prompt.
                    objBook = objApp.Workbooks.Open(FileName:=strFileName, UpdateLinks:=0, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)

                    If objBook Is Nothing Then
                        MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & strFileName & "]")
                        Exit Sub
                    End If

                    'シート情報取得
                    ArySheetInfo = Me.m_objExcel.getシート一覧(objBook, Me.chk非表示.Checked)

                    ' Only names in the fetched list are checked, and that list includes hidden
                    ' sheets only when chk非表示 is set. String.Equals compares exactly and is
                    ' case-sensitive.
                    For Each objSheet In ArySheetInfo
                        If strMokuji.Equals(objSheet.SheetName) Then
                            MsgBox("既に存在するシート名です。")
                            Me.txtシート名.Select()
                            Exit Sub
                        End If
                    Next

                    ' The new sheet is added before the first sheet, so it becomes Worksheets(1).
                    ' Only then is it renamed. Before is given rather than selecting the first
                    ' sheet, which Excel refuses when that sheet is hidden.
                    objSheets = objBook.Worksheets(1)
                    objBook.Worksheets.Add(Before:=objSheets)

                    ' The collection is indexed again after Add so that the reference points at
                    ' the inserted sheet. Selecting it makes it the active sheet for the
                    ' Cells.Select further down.
                    objSheets = objBook.Worksheets(1)
                    objSheets.Select()

                    objSheets = objBook.Worksheets(1)
                    objSheets.Name = strMokuji

                    ' intK is the row and intI the column. The header goes in B4:F4 as No, sheet
                    ' name, remark 1, remark 2 and note, and sheet rows start at row 5.
                    intK = 4
                    intI = 2
                    strLink = ""
                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells(intK, intI + 0) = "No"

                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells(intK, intI + 1) = "シート名"

                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells(intK, intI + 2) = "備考１"

                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells(intK, intI + 3) = "備考２"

                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells(intK, intI + 4) = "補足"

                    intK += 1

                    For Each objSheet In ArySheetInfo
                        ' The row number gives the sequence: row 5 is 1, row 6 is 2, and so on.
                        ' The contents sheet is not among them, because the list was fetched
                        ' before it was added.
                        intNo = intK - 4

                        strSheet = objBook.Worksheets(objSheet.SheetName).Name

                        If .chkシートに連番を設定.Checked Then
                            ' For example, "Data" becomes "1_Data". strSheet holds the new name
                            ' from here on, because the old name no longer resolves for the link
                            ' and the later lookups.
                            strSheet = intNo.ToString & "_" & objBook.Worksheets(objSheet.SheetName).Name
                            objBook.Worksheets(objSheet.SheetName).Name = strSheet
                        End If

                        objSheets = objBook.Worksheets(strMokuji)
                        objSheets.Cells(intK, intI) = intNo

                        '最初はシート名のA１を指定（リンク有効のため）
                        strLink = "'" & strSheet & "'!A1"
                        objSheets = objBook.Worksheets(strMokuji)
                        objCells = objSheets.Cells(intK, intI + 1)
                        ' SubAddress quotes the sheet name, for example "'1_Data'!A1", so names
                        ' with spaces work. The leading apostrophe in the display text makes Excel
                        ' store it as text, so a sheet named "001" is not turned into a number.
                        objSheets.Hyperlinks.Add(Anchor:=objCells, Address:="", SubAddress:=strLink, TextToDisplay:="'" & strSheet)

                        If .chk戻るリンク作成.Checked Then
                            '########################
                            '# 戻る用リンク処理
                            '########################
                            strLink = "'" & strMokuji & "'!A1"
                            objSheets = objBook.Worksheets(strSheet)
                            ' Integer.Parse is outside any inner Try here. A non-numeric row or
                            ' column goes to the outer Catch, and the book is closed unsaved. The
                            ' link replaces whatever is in that cell on every target sheet.
                            objCells = objSheets.Cells(Integer.Parse(Me.txt行.Text), Integer.Parse(Me.txt列.Text))
                            objSheets = objBook.Worksheets(strSheet)
                            objSheets.Hyperlinks.Add(Anchor:=objCells, Address:="", SubAddress:=strLink, TextToDisplay:="戻る")
                        End If

                        If .chk付加情報.Checked Then
                            '########################
                            '# 備考１付加処理
                            '########################
                            Try
                                objSheets = objBook.Worksheets(strSheet)
                                strMsg = objSheets.Cells(Integer.Parse(Me.txt備考1_行.Text), Integer.Parse(Me.txt備考1_列.Text)).Value

                                objSheets = objBook.Worksheets(strMokuji)
                                objSheets.Cells(intK, intI + 2) = strMsg

                            Catch ex As Exception
                            End Try

                            '########################
                            '# 備考２付加処理
                            '########################
                            Try
                                objSheets = objBook.Worksheets(strSheet)
                                strMsg = objSheets.Cells(Integer.Parse(Me.txt備考2_行.Text), Integer.Parse(Me.txt備考2_列.Text)).Value

                                objSheets = objBook.Worksheets(strMokuji)
                                objSheets.Cells(intK, intI + 3) = strMsg
                            Catch ex As Exception
                            End Try

                        End If
                        Try
                            '########################
                            '# 非表示シートの場合は設定する
                            '########################
                            objSheets = objBook.Worksheets(strSheet)
                            ' Visible returns Excel's XlSheetVisibility: -1 for visible, 0 for
                            ' hidden, 2 for very hidden. Only -1 equals True, so both hidden
                            ' states are labelled.
                            If objSheets.Visible <> True Then
                                objSheets = objBook.Worksheets(strMokuji)
                                objSheets.Cells(intK, intI + 4) = "非表示シート"
                            End If

                        Catch ex As Exception
                        End Try

                        intK += 1
                    Next

                    '表示位置を設定
                    objSheets = objBook.Worksheets(strMokuji)
                    ' All cells of the contents sheet are selected, and every column is then
                    ' fitted to its content.
                    objSheets.Cells.Select()
                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.Cells.EntireColumn.AutoFit()

                    objSheets = objBook.Worksheets(strMokuji)
                    With objSheets.PageSetup
                        .PrintTitleRows = ""        'タイトル行の定義をクリア
                        .PrintTitleColumns = ""     'タイトル列の定義をクリア
                    End With

                    'PrintArea をクリア
                    objSheets = objBook.Worksheets(strMokuji)
                    objSheets.PageSetup.PrintArea = ""

                    objSheets = objBook.Worksheets(strMokuji)
                    With objSheets.PageSetup
                        ' Zoom must be False for the FitToPages settings to apply. The sheet
                        ' prints one page wide and up to 10 pages tall.
                        .Zoom = False           'ズーム（ページ設定）をOFF
                        .FitToPagesWide = 1     '幅 ページに合わせる
                        .FitToPagesTall = 10    '高さ ページに合わせる
                    End With

                    objSheets = objBook.Worksheets(strMokuji)
                    ' The title in B2 shows the full path of the workbook.
                    objSheets.Cells(2, intI + 0) = "【" & strFileName & "】" & "の目次"

                    ' This is the only write to the file. Any exception before it leaves the
                    ' workbook on disk unchanged.
                    objBook.Save()

                Catch ex As Exception
                    MsgBox("エラー：" & ex.ToString)
                    Exit Sub
                Finally
                    ' Cleanup marks the book as saved and closes it without saving. The Excel
                    ' application is closed here only if closing the book throws; otherwise it
                    ' stays open in m_objExcel. The nested Finally always releases the cell and
                    ' book references.
                    Try
                        '開放
                        Call CLib.s_ReleaseComObject(objCells)

                        If Not objBook Is Nothing Then
                            objBook.Saved = True
                            objBook.Close(SaveChanges:=False)
                        End If
                    Catch ex As Exception
                        Call CLib.s_ReleaseComObject(objCells)
                        Call CLib.s_ReleaseComObject(objBook)
                        Call Me.m_objExcel.closeApp()
                    Finally
                        Call CLib.s_ReleaseComObject(objCells)
                        Call CLib.s_ReleaseComObject(objBook)
                    End Try
                End Try

                '再表示
                Call Me.showシート一覧(strFileName, Me.chk非表示.Checked)

                ' Reached only when the inner Try ran through to Save. Every earlier exit or error
                ' leaves the method before this point.
                MessageBox.Show(Me, "目次を作成しました。")

            End With
        Finally

            ' The cursor is restored on every exit path, including early validation returns.
            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Deletes the sheets selected in the list by name, saves, and always closes the Excel
    ''' application afterwards. A failure before Save, such as deleting every visible sheet, leaves
    ''' the file untouched.
    ''' </summary>
    Private Sub do選択シート削除()
        Dim objApp As Object = Nothing
        Dim objBook As Object = Nothing
        Dim objSheets As Object
        Dim strFileName As String
        Dim strMokuji As String
        Dim intI As Integer
        Dim strMsg As String

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With Me
                strFileName = .txtファイル名.Text.Trim
                strMokuji = .txtシート名.Text.Trim

                ' Nothing selected means a silent return, with no message.
                If .lstシート一覧.SelectedItems.Count = 0 Then Exit Sub

                If strFileName.Equals("") Then
                    MsgBox("ファイル名を指定して下さい。")
                    .txtファイル名.Select()
                    Exit Sub
                End If

                If strMokuji.Equals("") Then
                    MsgBox("シート名を指定して下さい。")
                    .txtシート名.Select()
                    Exit Sub
                End If

                If Not System.IO.File.Exists(strFileName) Then
                    '無かったら終了
                    MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
                    .txtファイル名.Select()
                    Exit Sub
                End If

                strMsg = "選択したシートを削除しますか？"

                If MsgBox(strMsg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                Try

                    If Not Me.m_objExcel.createApp() Then Exit Sub

                    objApp = Me.m_objExcel.getAppObject()

                    strFileName = System.IO.Path.GetFullPath(strFileName)

                    objBook = objApp.Workbooks.Open(FileName:=strFileName, UpdateLinks:=0, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)

                    If objBook Is Nothing Then
                        MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & strFileName & "]")
                        Exit Sub
                    End If

                    '選択シートを削除
                    For Each intI In lstシート一覧.SelectedIndices
                        ' Sheets are looked up by the name shown in the list, not by position.
                        ' Earlier deletions in the loop therefore do not shift later targets, and
                        ' the list itself is not changed until it is reloaded.
                        objSheets = objBook.Worksheets(lstシート一覧.Items(intI))
                        objSheets.Delete()
                    Next

                    objBook.Save()

                Catch ex As Exception
                    MsgBox("エラー：" & ex.ToString)
                    Exit Sub

                Finally
                    Try
                        If Not objBook Is Nothing Then
                            objBook.Saved = True
                            objBook.Close(SaveChanges:=False)
                        End If
                    Catch ex As Exception
                    Finally
                        Call CLib.s_ReleaseComObject(objBook)
                        ' Unlike the contents-sheet method, the application is closed after every
                        ' delete attempt.
                        Call Me.m_objExcel.closeApp()
                    End Try
                End Try

                '再表示
                Call Me.showシート一覧(strFileName, Me.chk非表示.Checked)

            End With
        Finally

            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Checks that the path is non-empty and exists, reporting either problem to the user, before
    ''' reloading the list.
    ''' </summary>
    Private Sub doシート一覧設定()
        Dim strPath As String
        strPath = Me.txtファイル名.Text.Trim

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If strPath.Equals("") Then
                MsgBox("ファイル名を指定して下さい。")
                Me.txtファイル名.Select()
                Exit Sub
            End If

            If Not System.IO.File.Exists(strPath) Then
                '無かったら終了
                MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strPath & "]")
                Me.txtファイル名.Select()
                Exit Sub
            End If

            Call Me.showシート一覧(strPath, Me.chk非表示.Checked)

        Finally

            Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub
    ''' <summary>
    ''' Clears the list first, so an empty or missing path leaves it empty with no message. The path
    ''' is recorded in Finally even on those early exits, so Validated does not retry the same text.
    ''' </summary>
    Private Sub showシート一覧(ByVal pstrFileName As String, ByVal pb隠しシート取得 As Boolean)
        Dim objSheetInfo As XlSheetInfo
        Dim ary As System.Collections.ArrayList

        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Me.lstシート一覧.Items.Clear()
            If pstrFileName.Equals("") Then Exit Sub
            If Not System.IO.File.Exists(pstrFileName) Then Exit Sub

            ' The second argument decides whether hidden sheets are included. This is the path
            ' overload of getシート一覧; the contents-sheet method passes an open book instead.
            ary = Me.m_objExcel.getシート一覧(pstrFileName, pb隠しシート取得)

            For Each objSheetInfo In ary
                With objSheetInfo
                    Me.lstシート一覧.Items.Add(.SheetName)
                End With
            Next

        Finally
            Me.m_strFileName = pstrFileName
            Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub
    'チェックによるテキスト有効 / 無効 処理
    Private Sub chk付加情報_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk付加情報.CheckedChanged
        ' The remark row and column boxes are editable only while extra information is requested.
        ' They are read only in that case.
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
    Private Sub chk戻るリンク作成_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk戻るリンク作成.CheckedChanged
        ' The return-link row and column boxes follow the back-link checkbox in the same way.
        If Me.chk戻るリンク作成.Checked Then
            Me.txt列.Enabled = True
            Me.txt行.Enabled = True
        Else
            Me.txt列.Enabled = False
            Me.txt行.Enabled = False
        End If
    End Sub

End Class
