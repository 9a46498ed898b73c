' Lets the user choose an Excel workbook by typing, browsing or dropping it, lists its sheets, and
' passes the selected sheets, the search text and the five target checkboxes to a result form that
' runs the search and shows it. The Excel helper is created on Load, reads sheet names in
' showシート一覧 and is closed on FormClosed. m_strFileName records the path the list was last loaded
' for, so leaving the text box reloads only when the text changed. Each path that loads the list
' then selects every sheet.
Option Explicit On

Public Class frm文字検索
    ''' <summary>
    ''' Created in Load and used only by showシート一覧, so a sheet list can't be loaded before the form
    ''' has loaded.
    ''' </summary>
    Private m_objExcel As clsLibExcel
    ''' <summary>
    ''' Each search replaces this with a new result form.
    ''' </summary>
    Private m_frm結果 As frm文字検索結果
    ''' <summary>
    ''' Set in the Finally of showシート一覧, so it is updated even when the path was empty or missing
    ''' and the list stayed empty.
    ''' </summary>
    Private m_strFileName As String

    Public Sub New()
        ' Controls must exist before the AddHandler calls below can attach to them.
        Call Me.InitializeComponent()

        '### オブジェクトのイベントの設定 ###
        AddHandler MyBase.Load, AddressOf EV_Form_Load
        '### ボタンイベント ###
        AddHandler Me.btn閉じる.Click, AddressOf EV_Button_Click
        ' All seven buttons share one handler that dispatches on the sender.
        AddHandler Me.btn参照.Click, AddressOf EV_Button_Click
        AddHandler Me.btn開く.Click, AddressOf EV_Button_Click
        AddHandler Me.btn全選択.Click, AddressOf EV_Button_Click
        AddHandler Me.btn全解除.Click, AddressOf EV_Button_Click
        AddHandler Me.btn検索.Click, AddressOf EV_Button_Click
        AddHandler Me.btnシート一覧更新.Click, AddressOf EV_Button_Click

        AddHandler Me.txtファイル名.Validated, AddressOf EV_txtファイル名_Validated

        AddHandler Me.txtファイル名.DragEnter, AddressOf EV_ファイル名_DragEnter
        AddHandler Me.txtファイル名.DragDrop, AddressOf EV_ファイル名_DragDrop
    End Sub

    Private Sub EV_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.chkCell.Checked = True
        Me.chkShape.Checked = True
        Me.chkComment.Checked = True
        Me.chkFormulas.Checked = True
        Me.chkLink.Checked = True
        ' Starting empty means any non-empty text in the box triggers a load on its first
        ' Validated.
        Me.m_strFileName = ""
        '### エクセルアプリケーション生成 ###
        Me.m_objExcel = New clsLibExcel
    End Sub

    Private Sub frm文字検索_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '### EXCELアプリケーション解放 ###
        If Not (Me.m_objExcel Is Nothing) Then Call Me.m_objExcel.closeApp()
        ' Runs straight after closeApp so objects no longer referenced are reclaimed now rather
        ' than at some later collection.
        System.GC.Collect()
    End Sub
    '----------------------------------------------
    'txtファイル名
    '----------------------------------------------
    Private Sub EV_txtファイル名_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With "a.xlsx" already loaded and unchanged, focus moves skip the reload and keep the
        ' user's selection; this path always passes False, so hidden sheets are left out whatever
        ' chk非表示 says.
        If Me.m_strFileName <> Me.txtファイル名.Text Then
            Call Me.showシート一覧(Me.txtファイル名.Text, False)

            '### 初期表示は全選択 ###
            Call Me.doシート一覧全選択()
        End If
    End Sub
    '----------------------------------------------
    'ボタン押下
    '----------------------------------------------
    Private Sub EV_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.Equals(Me.btn閉じる) Then
            Call Me.Close()
        ElseIf sender.Equals(Me.btn参照) Then
            Call Me.do参照()
        ElseIf sender.Equals(Me.btn開く) Then
            Call Me.do開く()
        ElseIf sender.Equals(Me.btn全選択) Then
            Call Me.doシート一覧全選択()
        ElseIf sender.Equals(Me.btn全解除) Then
            Call Me.doシート一覧全選択解除()
        ElseIf sender.Equals(Me.btn検索) Then
            Call Me.do検索()
        ElseIf sender.Equals(Me.btnシート一覧更新) Then
            Call Me.doシート一覧更新()
        End If
    End Sub
    '----------------------------------------------
    'ファイルをドラッグアンドドロップ(ドロップ値をエクセルファイルに限定)
    '----------------------------------------------
    Private Sub EV_ファイル名_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted here; the drop handler filters by extension.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub EV_ファイル名_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim strFilePath As String
        Dim strFileExt As String

        ' Only file drops are handled; dropped text is ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            For Each strFilePath In CType(e.Data.GetData(DataFormats.FileDrop), IEnumerable)
                ' Upper-casing lets "Book.Xlsx" match as ".XLSX"; a name without an extension
                ' gives "" and is skipped.
                strFileExt = System.IO.Path.GetExtension(strFilePath).ToUpper
                If strFileExt = ".XLS" Or _
                   strFileExt = ".XLSX" Or _
                   strFileExt = ".XLSB" Or _
                   strFileExt = ".XLSM" Then
                    Me.txtファイル名.Text = strFilePath
                    ' The box may never get the focus, so the list is loaded as leaving it would.
                    Call Me.EV_txtファイル名_Validated(sender, e)
                    ' The first matching file wins, so dropping a .txt and a .xls together picks
                    ' the .xls.
                    Exit For
                End If
            Next
        End If
    End Sub
    '----------------------------------------------
    'ファイル選択画面を開く
    '----------------------------------------------
    Private Sub do参照()
        Dim strPath() As String

        strPath = CLib.dlgOpen("ファイルを開く", _
                               "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        ' A Nothing result leaves the box and the list untouched; otherwise only the first
        ' returned path is used.
        If Not (strPath Is Nothing) Then
            Me.txtファイル名.Text = strPath(0)

            '### シート一覧表示 ###
            Call Me.showシート一覧(Me.txtファイル名.Text, Me.chk非表示.Checked)

            '### 初期表示は全選択 ###
            Call Me.doシート一覧全選択()
        End If
    End Sub
    '----------------------------------------------
    '★ ファイルを開く
    '----------------------------------------------
    Private Sub do開く()
        Dim strPath As String

        strPath = Me.txtファイル名.Text.Trim
        If strPath.Equals("") Then
            MsgBox("ファイル名を指定して下さい。")
            Call Me.txtファイル名.Select()
            Exit Sub
        End If

        If Not System.IO.File.Exists(strPath) Then
            MsgBox("ファイルが存在しません。" & vbNewLine & _
                   "[" & strPath & "]")
            Call Me.txtファイル名.Select()
            Exit Sub
        End If
        ' Opens the workbook through the shell's file association, separate from the form's Excel
        ' helper.
        Call System.Diagnostics.Process.Start(strPath)
    End Sub
    '----------------------------------------------
    '★ 検索開始
    '----------------------------------------------
    Private Sub do検索()
        Dim strPath As String
        Dim objList As List(Of String)

        strPath = Me.txtファイル名.Text
        If strPath.Equals("") Then
            MsgBox("ファイル名を指定して下さい。")
            Call Me.txtファイル名.Select()
            Exit Sub
        End If

        If Not System.IO.File.Exists(strPath) Then
            MsgBox("ファイルが存在しません。" & vbNewLine & _
                   "[" & strPath & "]")
            Call Me.txtファイル名.Select()
            Exit Sub
        End If

        ' Only an empty box is refused; text of spaces alone goes through as the search string.
        If String.IsNullOrEmpty(Me.cmbSearchString.Text) Then
            MsgBox("検索文字を指定して下さい。")
            Call Me.cmbSearchString.Select()
            Exit Sub
        End If

        If Me.lstシート一覧.SelectedIndices.Count = 0 Then
            MsgBox("シートを選択して下さい。")
            Exit Sub
        End If

        objList = New List(Of String)
        ' Names are collected in list order, not in the order the user clicked them.
        For i As Integer = 0 To Me.lstシート一覧.SelectedItems.Count - 1
            Call objList.Add(CType(Me.lstシート一覧.SelectedItems(i), String))
        Next

        m_frm結果 = New frm文字検索結果
        Call m_frm結果.Search(strPath, _
                              objList, _
                              Me.cmbSearchString.Text, _
                              Me.chkCell.Checked, _
                              Me.chkShape.Checked, _
                              Me.chkComment.Checked, _
                              Me.chkFormulas.Checked, _
                              Me.chkLink.Checked, _
                              False, _
                              False)
        ' ShowResult is called after Search has been given the path, sheets and options.
        Call m_frm結果.ShowResult()

        ' Items.Contains compares strings exactly, so "abc" and "ABC" each get their own history
        ' entry.
        If Me.cmbSearchString.Items.Contains(Me.cmbSearchString.Text) Then
        Else
            Call Me.cmbSearchString.Items.Add(Me.cmbSearchString.Text)
        End If
    End Sub
    '----------------------------------------------
    '★ シート一覧更新
    '----------------------------------------------
    Private Sub doシート一覧更新()
        Dim strPath As String = ""

        strPath = Me.txtファイル名.Text.Trim
        If (strPath <> "") Then
            ' The trimmed text is written back so the box matches the path stored in
            ' m_strFileName.
            Me.txtファイル名.Text = strPath

            Call Me.showシート一覧(Me.txtファイル名.Text, Me.chk非表示.Checked)

            '### 初期表示は全選択 ###
            Call Me.doシート一覧全選択()
        End If
    End Sub
    '----------------------------------------------
    'シート一覧の表示
    '----------------------------------------------
    Private Sub showシート一覧(ByVal pstrFileName As String, _
                               ByVal pb隠しシート取得 As Boolean)
        Dim objList As System.Collections.ArrayList
        Dim objInfo As XlSheetInfo

        Try
            ' The Finally restores the cursor on the early Exit Sub branches and on exceptions
            ' too.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Cleared before the checks, so an empty or missing path leaves an empty list.
            Call Me.lstシート一覧.Items.Clear()

            If pstrFileName.Equals("") Then Exit Sub

            If Not System.IO.File.Exists(pstrFileName) Then
                MsgBox("ファイルが存在しません。" & vbNewLine & _
                       "[" & pstrFileName & "]")
                Exit Sub
            End If

            ' Only SheetName is taken from each XlSheetInfo; the flag decides whether hidden
            ' sheets are returned.
            objList = Me.m_objExcel.getシート一覧(pstrFileName, pb隠しシート取得)

            For Each objInfo In objList
                Call Me.lstシート一覧.Items.Add(objInfo.SheetName)
            Next
        Finally
            m_strFileName = pstrFileName
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    '----------------------------------------------
    'シート一覧 全選択
    '----------------------------------------------
    Private Sub doシート一覧全選択()
        Try
            ' Suspends repainting so the selection loop doesn't redraw once per sheet.
            Me.lstシート一覧.BeginUpdate()

            For i As Integer = 0 To Me.lstシート一覧.Items.Count - 1
                ' In a multi-select list, setting SelectedIndex adds to the selection instead of
                ' replacing it, so after the loop every item is selected.
                Me.lstシート一覧.SelectedIndex = i
            Next

            ' The last assignment scrolls to the final sheet, so the view is put back at the top.
            Me.lstシート一覧.TopIndex = 0
        Finally
            Me.lstシート一覧.EndUpdate()
        End Try

    End Sub
    '----------------------------------------------
    'シート一覧 全選択解除
    '----------------------------------------------
    Private Sub doシート一覧全選択解除()
        Call Me.lstシート一覧.ClearSelected()
        ' Scrolls back to the top to match the view after select-all.
        Me.lstシート一覧.TopIndex = 0
    End Sub
End Class
