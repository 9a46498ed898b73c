' Lets the user pick an Excel workbook by typing its path, browsing or dropping a file, lists the
' workbook's sheets, and runs a search over the chosen sheets whose results appear in a separate
' results form. m_objExcel is created on load, supplies the sheet names and is closed when the
' form closes. m_strFileName records the last path for which a sheet list was built, so leaving
' the text box reloads the list only when the path has changed. Browsing, dropping and refreshing
' all rebuild the list and then select every sheet.
Option Explicit On

Imports pCommonLibrary.Excel
Imports pCommonLibrary.Base
Imports System.IO

Public Class frm設定抽出

    '**************************************************
    ' クラス内変数
    '**************************************************
    Private m_objExcel As clsLibExcel             'Excel操作用
    ''' <summary>
    ''' Replaced by a new results form on each extraction; only the latest one is kept here.
    ''' </summary>
    Private m_frm結果 As frm文字検索結果          '結果表示用画面
    ''' <summary>
    ''' Set in showシート一覧's Finally block even when the path was empty or the file was missing, so
    ''' validating the same text again does not retry; the refresh button does.
    ''' </summary>
    Private m_strFileName As String  '直前選択Excelファイル名
    '**************************************************
    ' 画面初期表示
    '**************************************************
    Public Sub New()
        Me.InitializeComponent()

        ' m_objExcel is created in the Load handler, so FormClosed checks it for Nothing before
        ' closing it.
        AddHandler Me.Load, AddressOf EV_Form_Load
        AddHandler btn閉じる.Click, AddressOf EV_Button_Click
        AddHandler btn参照.Click, AddressOf EV_Button_Click
        AddHandler btn開く.Click, AddressOf EV_Button_Click
        AddHandler btn全選択.Click, AddressOf EV_Button_Click
        AddHandler btn全解除.Click, AddressOf EV_Button_Click
        AddHandler btn抽出.Click, AddressOf EV_Button_Click
        AddHandler btnシート一覧更新.Click, AddressOf EV_Button_Click
        AddHandler txtファイル名.Validated, AddressOf EV_txtファイル名_Validated
        AddHandler txtファイル名.DragEnter, AddressOf EV_ファイル名_DragEnter
        AddHandler txtファイル名.DragDrop, AddressOf EV_ファイル名_DragDrop
    End Sub
    '**************************************************
    ' 画面終了
    '**************************************************
    Private Sub frm設定抽出_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_objExcel IsNot Nothing Then
            m_objExcel.closeApp()
        End If

        System.GC.Collect()
    End Sub

    '**************************************************
    ' 初期表示
    '**************************************************
    Private Sub EV_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        m_objExcel = New clsLibExcel

        ' These defaults are passed straight to Search as the formulas, link, validation and name
        ' flags.
        Me.chkLink.Checked = True
        Me.chkFormulas.Checked = False
        Me.chkName.Checked = True
        Me.chkValidation.Checked = False

        ' Starting empty means an empty text box never triggers a load, while any typed path does.
        m_strFileName = ""
    End Sub

    '**************************************************
    ' イベント：ファイル名入力後
    '**************************************************
    Private Sub EV_txtファイル名_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Compares the untrimmed text, so " a.xls" and "a.xls" count as different files; this path
        ' always lists without hidden sheets, whatever chk非表示 says.
        If m_strFileName <> txtファイル名.Text Then
            'ファイルが変わった場合のみリスト一覧取得処理を行う
            showシート一覧(Me.txtファイル名.Text, False)
            'リストを全選択状態にする
            doシート一覧全選択()
        End If
    End Sub

    '**************************************************
    ' イベント：ボタンクリック
    '**************************************************
    Private Sub EV_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' One handler serves all seven buttons and picks the action by comparing the sender with
        ' each button.
        If sender.Equals(btn閉じる) Then
            '閉じる
            Me.Close()

        ElseIf sender.Equals(btn参照) Then
            '参照
            do参照()

        ElseIf sender.Equals(btn開く) Then
            '開く
            do開く()

        ElseIf sender.Equals(btn全選択) Then
            '全選択
            doシート一覧全選択()

        ElseIf sender.Equals(btn全解除) Then
            '全解除
            doシート一覧全選択解除()

        ElseIf sender.Equals(btn抽出) Then
            '抽出開始
            do抽出()

        ElseIf sender.Equals(btnシート一覧更新) Then
            '一覧更新
            doシート一覧更新()

        End If
    End Sub

    '*************************************************
    ' イベント：ファイルドラッグイベント
    '*************************************************
    Private Sub EV_ファイル名_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' Accepts any drag, including non-file data; filtering by type and extension happens on
        ' drop.
        e.Effect = DragDropEffects.All

    End Sub

    '*************************************************
    ' イベント：ファイルドロップイベント
    '*************************************************
    Private Sub EV_ファイル名_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim strfname As String
        Dim strEx As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' GetData returns an Object that is enumerated as file paths; if "a.txt" and "b.XLSX"
            ' are dropped, a.txt is skipped and b.XLSX is used.
            For Each strfname In e.Data.GetData(DataFormats.FileDrop)
                strEx = IO.Path.GetExtension(strfname)
                ' Upper-casing makes the extension check case-insensitive, so ".xlsx" and ".XLSX"
                ' both match.
                strEx = strEx.ToUpper

                If strEx = ".XLS" Or strEx = ".XLSX" Or strEx = ".XLSB" Or strEx = ".XLSM" Then
                    ' The box may never get the focus, so the sheet list is loaded as leaving it
                    ' would.
                    txtファイル名.Text = strfname
                    Call EV_txtファイル名_Validated(sender, e)
                    ' Only the first Excel file found is taken; any later dropped files are
                    ' ignored.
                    Exit For
                End If
            Next
        End If
    End Sub

    '*************************************************
    ' ボタンクリック：参照
    '*************************************************
    Private Sub do参照()
        Dim wstrFName() As String

        wstrFName = CLib.dlgOpen("ファイルを開く", "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")

        ' A Nothing result means no file was chosen; otherwise only the first returned path is
        ' used.
        If wstrFName IsNot Nothing Then
            Me.txtファイル名.Text = wstrFName(0)

            'シート一覧表示
            Call showシート一覧(Me.txtファイル名.Text, chk非表示.Checked)

            'リストを全選択状態にする
            Call doシート一覧全選択()

        End If
    End Sub

    '*************************************************
    ' ボタンクリック：開く
    '*************************************************
    Private Sub do開く()
        Dim wstrFileName As String

        ' The name is trimmed before checking, whereas do抽出 uses the text as typed.
        wstrFileName = txtファイル名.Text.Trim

        If wstrFileName.Equals("") = True Then
            'ファイル名未入力
            MsgBox("ファイル名を指定して下さい。")
            txtファイル名.Select()
            Exit Sub
        End If

        'ファイルの存在チェック
        If File.Exists(wstrFileName) = False Then
            'ファイルが存在しない
            MsgBox("ファイルが存在しません。" + vbNewLine + "[" + wstrFileName + "]")
            txtファイル名.Select()
            Exit Sub
        End If

        'Excelを立ち上げる
        Process.Start(wstrFileName)
    End Sub

    '*************************************************
    ' ボタンクリック：抽出
    '*************************************************
    Private Sub do抽出()
        Dim list検索シート As List(Of String)

        Dim wstrFileName As String = txtファイル名.Text

        If wstrFileName.Equals("") = True Then
            'ファイル名未入力
            MsgBox("ファイル名を指定して下さい。")

            txtファイル名.Select()

            Exit Sub
        End If

        'ファイルの存在チェック
        If File.Exists(wstrFileName) = False Then
            'ファイルが存在しない
            MsgBox("ファイルが存在しません。" + vbNewLine + "[" + wstrFileName + "]")

            txtファイル名.Select()

            Exit Sub
        End If

        'シートが選択されているか
        If lstシート一覧.SelectedIndices.Count = 0 Then
            MsgBox("シートを選択して下さい。")

            Exit Sub
        End If

        '検索対象シート一覧
        list検索シート = New List(Of String)

        '検索シート一覧生成
        For wintIdx As Integer = 0 To (lstシート一覧.SelectedItems.Count - 1)
            ' The items are the sheet-name strings added by showシート一覧, kept in the order of
            ' SelectedItems.
            list検索シート.Add(CType(lstシート一覧.SelectedItems(wintIdx), String))
        Next wintIdx

        m_frm結果 = New frm文字検索結果

        ' The text "*" and the three False flags are fixed; only the last four arguments follow
        ' the check boxes.
        Call m_frm結果.Search(wstrFileName, list検索シート, "*", False, False, False, chkFormulas.Checked, chkLink.Checked, chkValidation.Checked, chkName.Checked)

        Call m_frm結果.ShowResult()

    End Sub

    '*************************************************
    ' ボタンクリック：一覧更新
    '*************************************************
    Private Sub doシート一覧更新()
        Dim wstrFileName As String = ""

        wstrFileName = txtファイル名.Text.Trim

        If wstrFileName <> "" Then
            'ファイル名の入力があった
            txtファイル名.Text = wstrFileName

            'シート一覧の表示処理
            Call showシート一覧(Me.txtファイル名.Text, chk非表示.Checked)

            'リストを全選択状態にする
            Call doシート一覧全選択()

        End If

    End Sub

    '*************************************************
    ' サブルーチン：シート一覧表示
    '*************************************************
    Private Sub showシート一覧(ByVal pstrFileName As String, ByVal pb隠しシート取得 As Boolean)
        Dim wobjSheets As ArrayList
        Dim wobjSheetInfo As XlSheetInfo

        ' There is no Catch, so an error from getシート一覧 propagates to the caller, but the Finally
        ' block still restores the cursor and records the path.
        Try
            '砂時計に切り替え
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'リストクリア
            Me.lstシート一覧.Items.Clear()

            ' An empty path exits without a message; the Finally block still records it as the
            ' current name.
            If pstrFileName.Equals("") = True Then
                Exit Sub
            End If

            'ファイルの存在チェック
            If File.Exists(pstrFileName) = False Then
                'ファイルが存在しない
                MsgBox("ファイルが存在しません。" + vbNewLine + "[" + pstrFileName + "]")
                Exit Sub
            End If

            wobjSheets = m_objExcel.getシート一覧(pstrFileName, pb隠しシート取得)

            '一覧を表示する
            For Each wobjSheetInfo In wobjSheets
                Me.lstシート一覧.Items.Add(wobjSheetInfo.SheetName)

            Next wobjSheetInfo

        Finally
            'シート一覧表示したExcelファイル名
            m_strFileName = pstrFileName

            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    '*************************************************
    ' サブルーチン：リスト内全選択
    '*************************************************
    Private Sub doシート一覧全選択()

        Try
            Me.lstシート一覧.BeginUpdate()

            ' Each assignment selects one more index; BeginUpdate and EndUpdate stop the list from
            ' repainting on every step.
            For wintindex As Integer = 0 To (lstシート一覧.Items.Count - 1)
                Me.lstシート一覧.SelectedIndex = wintindex
            Next wintindex

            ' Scrolls back to the first sheet, because selecting the last index leaves the list
            ' scrolled to the end.
            Me.lstシート一覧.TopIndex = 0

        Finally
            Me.lstシート一覧.EndUpdate()

        End Try
    End Sub

    '*************************************************
    ' サブルーチン：リスト内選択状態を解除
    '*************************************************
    Private Sub doシート一覧全選択解除()
        Me.lstシート一覧.ClearSelected()
        ' Also returns the view to the first sheet, matching the state left by selecting all.
        Me.lstシート一覧.TopIndex = 0
    End Sub
End Class
