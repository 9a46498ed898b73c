''' <summary>
''' Applies one active-cell position, taken from the row and column text boxes, to every worksheet
''' of each Excel workbook in the file list, and saves each workbook. Paths enter the list by
''' drag-and-drop or an open dialog. Folders are walked recursively, only .xls/.xlsx/.xlsm/.xlsb
''' files are kept, and exact duplicates are skipped. A run starts Excel through the clsLibExcel
''' object created in Load. It then opens each workbook by late-bound COM, selects the cell on each
''' sheet, selects the first sheet again, saves and closes. Both adding and running show a frmInfo
''' progress window held in m_frmInfo, and both poll its gbCancelFlg after Application.DoEvents to
''' stop early.
''' </summary>
Public Class frmシート内カーソル位置一括設定
    ''' <summary>
    ''' Created in Load and used by do実行 for createApp, getAppObject and getシート一覧; closeApp is
    ''' called at the end of every run and again when the form closes.
    ''' </summary>
    Private m_objExcel As clsLibExcel
    ''' <summary>
    ''' Set on mouse-down in the list and reset to -1 when items are removed or cleared; -1 means no
    ''' item counts as chosen.
    ''' </summary>
    Private m_intMouseIndex As Integer
    ''' <summary>
    ''' Progress window of the add or run in progress; f_FileAddStart and do実行 each create one and
    ''' set this back to Nothing in their Finally blocks.
    ''' </summary>
    Private m_frmInfo As frmInfo
    '単一選択用
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        AddHandler btn閉じる.Click, AddressOf EV_Button_Click
        ' All six buttons share EV_Button_Click, which dispatches by comparing the sender with
        ' each button.
        AddHandler btn実行.Click, AddressOf EV_Button_Click
        AddHandler btn開く.Click, AddressOf EV_Button_Click
        AddHandler btn参照.Click, AddressOf EV_Button_Click
        AddHandler btn一覧から削除.Click, AddressOf EV_Button_Click
        AddHandler btn一覧のクリア.Click, AddressOf EV_Button_Click

        ' Drag-and-drop onto the list feeds the same add path as the open dialog.
        AddHandler lstファイル名.DragEnter, AddressOf EV_lstFile_DragEnter
        AddHandler lstファイル名.DragDrop, AddressOf EV_lstFile_DragDrop
        AddHandler lstファイル名.MouseDown, AddressOf EV_lstFile_MouseDown

        ' The default target cell is A1 (column 1, row 1).
        txtAct列.Text = "1"
        txtAct行.Text = "1"
    End Sub
    Private Sub frmシート内カーソル位置一括設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'excelオブジェクトを用意する
        m_objExcel = New clsLibExcel
    End Sub
    ''' <summary>
    ''' Releases the Excel application held by m_objExcel, then forces a garbage collection.
    ''' </summary>
    Private Sub frmシート内カーソル位置一括設定_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If (Not m_objExcel Is Nothing) Then
            'excelオブジェクトがある場合、それを開放する。
            m_objExcel.closeApp()
        End If
        GC.Collect()
    End Sub
    Private Sub EV_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        If sender.Equals(btn閉じる) Then
            Me.Close()
        ElseIf sender.Equals(btn参照) Then
            do参照()
        ElseIf sender.Equals(btn開く) Then
            ' Uses the list's Text, which is the selected item's text; with no selection it is
            ' empty, and do開く shows a message instead.
            do開く(lstファイル名.Text.Trim)
        ElseIf sender.Equals(btn一覧から削除) Then
            do一覧から削除()
        ElseIf sender.Equals(btn一覧のクリア) Then
            do一覧のクリア()
        ElseIf sender.Equals(btn実行) Then
            do実行()
        End If
    End Sub
    ''' <summary>
    ''' Only chooses the cursor effect; the dropped paths are read in EV_lstFile_DragDrop.
    ''' </summary>
    Private Sub EV_lstFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' ドラッグされてきたデータがファイルならば、見栄えに気をつけておく
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ドラッグされてきたものがファイルの場合は、ドラッグアンドドロップを許可
            e.Effect = DragDropEffects.Copy
        Else
            ' 以外の場合は許可しない
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub EV_lstFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' FileDrop data is an array of full paths that can include folders; it is sorted with
        ' CLib.ArraySort before being added.
        Dim wstrFileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Redraw is suspended while possibly many items are added and selected one by one.
        Me.lstファイル名.BeginUpdate()
        f_FileAddStart(CLib.ArraySort(wstrFileName))
        If Me.lstファイル名.Items.Count > 0 Then
            ' Each added item is selected at the bottom of the list, so the view is scrolled back
            ' to the first item afterwards.
            Me.lstファイル名.TopIndex = 0
        End If
        Me.lstファイル名.EndUpdate()
    End Sub

    Private Sub EV_lstFile_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '***********************
        '  マウスが押された時の処理
        '***********************
        Dim index As Integer
        Dim wintIndex As Integer
        ' IndexFromPoint returns -1 when the click is not on an item, for example below the last
        ' one.
        index = Me.lstファイル名.IndexFromPoint(e.X, e.Y)
        If index >= 0 Then
            wintIndex = index
            m_intMouseIndex = index
            If wintIndex <> m_intMouseIndex Then
                'RangeSelectionは今回は選択したとしない
                m_intMouseIndex = wintIndex
            End If
        ElseIf (lstファイル名.SelectedIndices.Count > 0) Then
            'RangeSelection中に空白部をクリックしたとき
            m_intMouseIndex = Me.lstファイル名.SelectedIndex
        Else
            '何も選択したとしない
            m_intMouseIndex = -1
        End If
        Call Me.lstファイル名.Refresh()

    End Sub
    Private Sub do参照()
        Dim strFileName() As String
        ' A Nothing result, as checked below, leaves the list unchanged.
        strFileName = CLib.dlgOpen("ファイルを開く", "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        If (strFileName Is Nothing) Then
            Exit Sub
        End If
        lstファイル名.BeginUpdate()
        f_FileAddStart(strFileName)
        lstファイル名.EndUpdate()
    End Sub
    Private Sub do開く(ByVal strFileName As String)
        '開く
        If (strFileName.Equals("")) Then
            MsgBox("ファイル名を指定して下さい。")
            lstファイル名.Select()
            Exit Sub
        End If
        If IO.File.Exists(strFileName) = False Then
            MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
            lstファイル名.Select()
            Exit Sub
        End If
        ' Process.Start on a document path launches the program associated with its extension.
        System.Diagnostics.Process.Start(strFileName)
    End Sub
    ''' <summary>
    ''' First checks that row and column are integers, that the list is not empty and that the user
    ''' confirms. It then handles the files in list order. A missing file, a workbook that cannot be
    ''' opened, a confirmed cancel or any exception ends the whole run. Read-only files are skipped
    ''' with a message, whether flagged by their attribute or reported by Excel. The "終了しました"
    ''' message appears only when the loop finishes.
    ''' </summary>
    Private Sub do実行()
        Dim wintCnt As Integer
        'excelオブジェクトが格納されている
        Dim wobjExcelBook As Object
        ' Placeholder only; each opened workbook replaces it.
        wobjExcelBook = New Object
        Dim wstrFileName As String
        Dim wintCol As Integer
        Dim wintRow As Integer
        Dim wobjExcelApp As Object

        Dim wblnReadOnly As Boolean

        Dim wFileAttribute As IO.FileAttributes
        Dim wblnSaved As Boolean
        Dim wstrMsg As String
        Dim wSheetList As ArrayList = Nothing

        wintCnt = 0
        ' TryParse rejects non-numeric text only; zero or negative numbers pass, and Excel's Cells
        ' call then raises an error that the per-file Catch reports.
        If Not Integer.TryParse(txtAct列.Text, wintCol) Then
            MsgBox("COLが誤っています。")
            txtAct列.Select()
            Exit Sub
        End If
        If Not Integer.TryParse(txtAct行.Text, wintRow) Then
            MsgBox("ROWが誤っています。")
            txtAct行.Select()
            Exit Sub
        End If
        If lstファイル名.Items.Count = 0 Then
            MsgBox("ファイルを選択してください。")
            lstファイル名.Select()
            Exit Sub
        End If

        wstrMsg = "カーソル位置の設定を行いますか？" & vbCrLf & _
        "ファイルを書き換えますので不安な場合はバックアップをとって下さい。"
        If (MsgBox(wstrMsg, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok) Then
            Exit Sub
        End If

        Try
            ' The form stays disabled while DoEvents runs below, so the list cannot change
            ' mid-run; Finally enables it again.
            Me.Enabled = False
            '処理中フォームの表示
            Dim wLoc As Point
            ' The progress window is placed 200 pixels right of and 50 pixels below the form's
            ' top-left corner.
            wLoc.X = Me.Location.X + 200
            wLoc.Y = Me.Location.Y + 50
            m_frmInfo = New frmInfo
            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "カーソル位置設定中...."
                .StartPosition = FormStartPosition.Manual
                .Location = wLoc
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルを処理中..."
                .btnキャンセル.Text = "中止"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With
            'Excelを開く
            If (Not m_objExcel.createApp) Then
                Exit Sub
            End If
            wobjExcelApp = m_objExcel.getAppObject()

            For Each wstrFileName In lstファイル名.Items
                wintCnt = wintCnt + 1
                'ファイル存在チェック
                If IO.File.Exists(wstrFileName) = False Then
                    MsgBox("ファイルが存在しません。" & vbCrLf & "[" & wstrFileName & "]")
                    lstファイル名.Select()
                    Exit Sub
                End If
                wFileAttribute = IO.File.GetAttributes(wstrFileName)
                '読み取り専用属性チェック
                wblnReadOnly = ((wFileAttribute And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly)
                If wblnReadOnly Then
                    MsgBox("読み取り専用ファイルです。Skipします。" & vbCrLf & "[" & wstrFileName & "]")
                    'ファイル置換えが行えない場合は次の処理へ
                    Continue For
                End If

                Try
                    wblnSaved = False
                    'ファイルのオープン
                    With m_frmInfo
                        .lbl詳細.Text = wstrFileName
                        .Refresh()
                        ' chkCancel pumps messages first; if cancel was pressed and stopping is
                        ' confirmed, the run ends before this file is opened.
                        If chkCancel(m_frmInfo) Then Exit Sub
                    End With

                    ' UpdateLinks 0 opens the book without updating external links, and
                    ' IgnoreReadOnlyRecommended suppresses that prompt so the book opens for
                    ' writing.
                    wobjExcelBook = wobjExcelApp.Workbooks.Open(FileName:=wstrFileName, UpdateLinks:=0, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)
                    If wobjExcelBook Is Nothing Then
                        MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & wstrFileName & "]")
                        Exit Sub
                    End If
                    '読み取り専用属性チェック
                    If wobjExcelBook.ReadOnly = True Then
                        MsgBox("読み取り専用ファイルです。Skipします。" & vbCrLf & "[" & wstrFileName & "]")
                        'ファイル置換えが行えない場合は次の処理へ
                        Continue For
                    End If

                    '処理中ファイル名と件数をフォームに表示
                    With m_frmInfo
                        .lbl詳細.Text = wstrFileName
                        .lbl件数.Text = wintCnt.ToString & "/" & lstファイル名.Items.Count.ToString
                    End With

                    Application.DoEvents()

                    ' Each entry's SheetName is used below as the key into Worksheets.
                    wSheetList = m_objExcel.getシート一覧(wobjExcelBook, False)
                    'Selectしておかないとコマンドボタンクリックのイベントが発生しないため

                    'LOOPをまわしてカーソル位置を設定する
                    For Each wSheetInfo As XlSheetInfo In wSheetList
                        ' Parsed again for every sheet; the values were already checked above, and
                        ' the text boxes cannot change while the form is disabled.
                        wintRow = Integer.Parse(txtAct行.Text)
                        wintCol = Integer.Parse(txtAct列.Text)
                        ' A sheet must be the active one before a cell on it can be selected, so
                        ' the sheet is selected first.
                        wobjExcelBook.Worksheets(wSheetInfo.SheetName).Select()
                        wobjExcelBook.Worksheets(wSheetInfo.SheetName).Cells(wintRow, wintCol).Select()
                    Next

                    'まずは先頭のシートをアクティブにする
                    For Each wSheetInfo As XlSheetInfo In wSheetList
                        wobjExcelBook.Worksheets(wSheetInfo.SheetName).Select()
                        Exit For
                    Next

                    ' Saving stores the selections, so each sheet reopens with this active cell.
                    wobjExcelBook.Save()
                    Application.DoEvents()
                    ' Cancel is checked only after the save, so the current file keeps its changes
                    ' even if the user stops here.
                    If (m_frmInfo.gbCancelFlg) Then
                        If (MsgBox("終了しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                            Exit Sub
                        Else
                            m_frmInfo.gbCancelFlg = False
                            m_frmInfo.lblComment.Text = ""
                        End If
                    End If
                Catch ex As Exception
                    ' Any error shows its full text, including the stack trace, and ends the whole
                    ' run; the Finally blocks still close the book and Excel.
                    MsgBox("エラー：" & ex.ToString)
                    Exit Sub
                Finally
                    '文書のクローズ処理
                    Try
                        If Not (wobjExcelBook Is Nothing) Then
                            ' Setting Saved to True and closing with SaveChanges False closes the
                            ' book without a save prompt; any save already happened in the Try
                            ' block.
                            wobjExcelBook.Saved = True
                            wobjExcelBook.Close(SaveChanges:=False)
                        End If
                    Catch ex As Exception
                        ' If closing the book fails, the reference is released and the whole Excel
                        ' application is closed.
                        CLib.s_ReleaseComObject(wobjExcelBook)
                        ''excelオブジェクトを閉じる
                        m_objExcel.closeApp()
                    Finally
                        'saveしていない場合でも開放する
                        CLib.s_ReleaseComObject(wobjExcelBook)
                    End Try
                End Try

            Next

            With m_frmInfo
                .lbl状態.Text = "終了中です。しばらくおまちください..."
                .lbl件数.Text = "処理ファイル数：" & wintCnt.ToString
                .lbl詳細.Text = ""
            End With
            Application.DoEvents()
        Catch ex As Exception
            MsgBox("エラー：" & ex.ToString)
            Exit Sub
        Finally
            '開放処理
            Try
                If Not (wobjExcelBook Is Nothing) Then
                    wobjExcelBook = Nothing
                End If
            Catch ex As Exception
            Finally
                '一応解放
                CLib.s_ReleaseComObject(wobjExcelBook)
                ''excelオブジェクトを閉じる
                m_objExcel.closeApp()
                If m_frmInfo IsNot Nothing Then
                    ' The progress window is ended and dropped, so a later add or run creates a
                    ' new one.
                    Call m_frmInfo.umEnd()
                    m_frmInfo = Nothing
                End If
                Me.Enabled = True
                Me.Focus()
            End Try
        End Try
        MsgBox("終了しました")
        Me.lstファイル名.Select()

    End Sub
    Private Sub do一覧から削除()
        m_intMouseIndex = -1
        If lstファイル名.SelectedIndex >= 0 Then
            'しているとき削除
            'removeatの後にselectindexがかわる
            'RemoveAtに順次にするとselectedindex個めからすべて削除

            Call CLib.s_選択項目削除(lstファイル名)
        End If
        ' The horizontal extent is recomputed so the scrollbar matches the longest remaining path.
        s_スクロールバー設定()
    End Sub
    Private Sub do一覧のクリア()
        lstファイル名.Items.Clear()
        m_intMouseIndex = -1
        s_スクロールバー設定()
    End Sub
    '*****************************************
    'ファイル追加処理関連
    '*****************************************
    Private Sub f_FileAddStart(ByVal pstrFileName() As String)
        Dim wFileName As String
        Dim wLoc As Point
        Try
            Me.Enabled = False
            ''''''''''''''''''''
            ''処理中フォームの表示
            m_frmInfo = New frmInfo
            wLoc.X = Me.Location.X + 200
            wLoc.Y = Me.Location.Y + 50
            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "文書情報読み込み中...."
                .StartPosition = FormStartPosition.Manual
                .Location = wLoc
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルを読み込み中..."
                .btnキャンセル.Text = "キャンセル"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With

            For Each wFileName In pstrFileName
                If f_FileAdd(wFileName) <> True Then
                    Exit Sub
                End If
                Application.DoEvents()
                If m_frmInfo.gbCancelFlg = True Then
                    Exit Sub
                End If
            Next


        Catch ex As Exception
            Exit Sub
        Finally
            Call m_frmInfo.umEnd()
            m_frmInfo = Nothing
            Me.Enabled = True
            Me.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' For a folder, adds its subfolders recursively first and then its own files. For example,
    ''' dropping folder A, which holds subfolder B and file a.xls, adds B's workbooks before a.xls.
    ''' False comes back only after a cancel. An exception shows a message and still returns True,
    ''' so adding goes on with the next path.
    ''' </summary>
    Private Function f_FileAdd(ByVal pstrFileName As String) As Boolean
        Dim wFileAttribute As IO.FileAttributes
        Dim wstrFile As String

        Try

            wFileAttribute = IO.File.GetAttributes(pstrFileName)
            If ((wFileAttribute And IO.FileAttributes.Directory) = IO.FileAttributes.Directory) Then
                For Each wstrFile In System.IO.Directory.GetDirectories(pstrFileName)
                    m_frmInfo.lbl詳細.Text = wstrFile
                    If Not f_FileAdd(wstrFile) Then
                        Return False
                    End If
                    Application.DoEvents()
                    If m_frmInfo.gbCancelFlg = True Then
                        Return False
                    End If
                Next
                For Each wstrFile In System.IO.Directory.GetFiles(pstrFileName)
                    m_frmInfo.lbl詳細.Text = wstrFile
                    If Not f_FileAddItem(wstrFile) Then
                        Return False
                    End If
                    Application.DoEvents()
                    If m_frmInfo.gbCancelFlg = True Then
                        Return False
                    End If
                Next

                ' Exit Try skips the single-file handling below and goes straight to Return True.
                Exit Try
            End If
            m_frmInfo.lbl詳細.Text = pstrFileName
            If Not f_FileAddItem(pstrFileName) Then
                Return False
            End If
            Application.DoEvents()
            If m_frmInfo.gbCancelFlg = True Then
                Return False
            End If

        Catch ex As Exception
            MsgBox("ファイルの追加でエラーが発生しました")
            Me.lstファイル名.Select()
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Adds one workbook path, or passes a folder back to f_FileAdd. A path equal as a string to an
    ''' item already in the list is skipped but still returns True. Non-Excel extensions are ignored
    ''' without a message.
    ''' </summary>
    Private Function f_FileAddItem(ByVal pstrFileName As String) As Boolean
        Dim wFileAttribute As IO.FileAttributes
        Dim wintCnt As Integer
        Dim wobjExt As Object
        Dim wflgReadOnly As Boolean

        Try

            wFileAttribute = IO.File.GetAttributes(pstrFileName)
            If ((wFileAttribute And IO.FileAttributes.Directory) = IO.FileAttributes.Directory) Then
                Return (f_FileAdd(pstrFileName))
            End If
            'リストにすでに登録されているか調べる
            For wintCnt = 0 To Me.lstファイル名.Items.Count - 1
                If Me.lstファイル名.Items(wintCnt).ToString = pstrFileName Then
                    Return True
                End If
            Next
            ' The extension is upper-cased so that ".Xlsx" and ".XLSX" both match.
            wobjExt = IO.Path.GetExtension(pstrFileName).ToUpper
            Select Case wobjExt
                Case ".XLS", ".XLSX", ".XLSM", ".XLSB"
                    wflgReadOnly = (wFileAttribute And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly
                    If wflgReadOnly Then
                        ' Read-only files are only warned about here and are still added; do実行
                        ' skips them later.
                        MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & pstrFileName & "]")
                    End If
                    Me.lstファイル名.Items.Add(pstrFileName)
                    s_スクロールバー設定()
                    ' Selecting the new last item keeps it in view during a long add.
                    Me.lstファイル名.SelectedIndex = Me.lstファイル名.Items.Count - 1
                Case Else
            End Select

        Catch ex As Exception
            MsgBox("ファイルの追加でエラーが発生しました")
            Me.lstファイル名.Select()
        End Try
        Return True

    End Function
    'リストボックスのスクロールバー設定
    Private Sub s_スクロールバー設定()
        ' Measures every item in the list font and sets HorizontalExtent to the widest width,
        ' truncated to an integer; an empty list gives 0.
        Dim i As Integer
        Dim wsizef, wsizeMax As SizeF
        wsizeMax = New SizeF
        Dim wGraphics As Graphics = Me.CreateGraphics
        For i = 0 To (lstファイル名.Items.Count - 1)
            wsizef = wGraphics.MeasureString(lstファイル名.Items(i).ToString, lstファイル名.Font)
            If wsizeMax.Width < wsizef.Width Then
                wsizeMax.Width = wsizef.Width
            End If
        Next
        wGraphics.Dispose()
        lstファイル名.HorizontalExtent = CInt(wsizeMax.Width)

    End Sub
    ''' <summary>
    ''' Pumps messages so that a click on the progress window's cancel button can set gbCancelFlg.
    ''' Returns True only if the user confirms stopping. Otherwise it clears the flag and comment,
    ''' so later checks do not ask again for the same click.
    ''' </summary>
    Private Function chkCancel(ByVal frmInfo As frmInfo) As Boolean
        Application.DoEvents()
        If (frmInfo.gbCancelFlg) Then
            If (MsgBox("終了しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                Return True
            Else
                frmInfo.gbCancelFlg = False
                frmInfo.lblComment.Text = ""
                frmInfo.Refresh()
                Return False
            End If
        End If
        Return False
    End Function


End Class
