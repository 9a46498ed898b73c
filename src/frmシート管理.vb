''' <summary>
''' Lets the user open an Excel workbook, list its worksheets, and edit their names, order, tab
''' colours, visibility and deletion marks in the list alone, then write every edit back to the
''' workbook in one pass through Excel automation. getシート一覧 opens the file read-only through
''' mobjExcel and fills one row per worksheet, keeping a SheetInfo in each row's Tag. The move, sort
''' and property commands change only the rows and set mblnChanged. do反映 reopens the file for
''' writing, applies the rows, saves and reloads the list. Changing the file name, browsing and
''' closing first offer to save pending edits, and each abandons its own action when do反映 returns
''' False; ticked rows mark sheets to delete.
''' </summary>
Public Class frmシート管理

#Region "内部定数"
    ''' <summary>
    ''' Per-row state kept in a ListViewItem's Tag. OldName is the sheet's name as read from the
    ''' workbook and stays fixed while the row's displayed name is edited, so do反映 can still find
    ''' the real sheet. A Color of Color.Empty means the tab has no colour set. Being a Structure, a
    ''' copy is returned whenever it is read from Tag, so changes must be stored back into Tag.
    ''' </summary>
    Private Structure SheetInfo
        Private strOldName As String                    ' シート名
        Private clrColor As Color                       ' 見出しの色
        Private blnVisible As Boolean                   ' 表示

        Public Property OldName() As String             ' OldName
            Get
                Return strOldName
            End Get
            Set(ByVal Value As String)
                strOldName = Value
            End Set
        End Property
        Public Property Color() As Color               ' Color
            Get
                Return clrColor
            End Get
            Set(ByVal Value As Color)
                clrColor = Value
            End Set
        End Property
        Public Property Visible() As Boolean            ' Visible
            Get
                Return blnVisible
            End Get
            Set(ByVal Value As Boolean)
                blnVisible = Value
            End Set
        End Property
    End Structure
#End Region

#Region "内部変数"
    ''' <summary>
    ''' Set by every list edit (move, sort, property change) and cleared only when getシート一覧 finishes
    ''' loading a workbook; it drives the save prompts in closing, browsing and file-name
    ''' validation, and the confirmation in doキャンセル.
    ''' </summary>
    Private mblnChanged As Boolean                      ' 変更有り
    Private mobjExcel As clsLibExcel                    ' Excelへの参照
    ''' <summary>
    ''' True only between the second MouseDown of a double-click and the DoubleClick event; while
    ''' set, the ItemCheck and ItemChecked handlers undo the tick change the double-click would
    ''' cause.
    ''' </summary>
    Private mblnDoubleClick As Boolean                  ' ダブルクリックのチェック用
    ''' <summary>
    ''' Path the current list was loaded from, and the file do反映 writes to. The Validated handler
    ''' compares it with the text box to tell whether the user typed a different file.
    ''' </summary>
    Private m_strFileName As String
#End Region

#Region "コンストラクタ"
    Public Sub New()
        Me.InitializeComponent()
        AddHandler Load, AddressOf EV_Form_Load
        AddHandler FormClosed, AddressOf EV_Form_Closed
        AddHandler FormClosing, AddressOf EV_Form_Closing
        AddHandler btn参照.Click, AddressOf EV_Button_Click
        AddHandler btn開く.Click, AddressOf EV_Button_Click
        AddHandler btn上.Click, AddressOf EV_Button_Click
        AddHandler btn下.Click, AddressOf EV_Button_Click
        AddHandler btn昇順.Click, AddressOf EV_Button_Click
        AddHandler btn降順.Click, AddressOf EV_Button_Click
        AddHandler btnプロパティ.Click, AddressOf EV_Button_Click
        AddHandler btnキャンセル.Click, AddressOf EV_Button_Click
        AddHandler btn反映.Click, AddressOf EV_Button_Click
        AddHandler btn閉じる.Click, AddressOf EV_Button_Click
        AddHandler lvwシート一覧.ColumnClick, AddressOf EV_ListView_ColumnClick
        AddHandler lvwシート一覧.MouseDown, AddressOf EV_ListView_MouseDown
        AddHandler lvwシート一覧.ItemCheck, AddressOf EV_ListView_ItemCheck
        AddHandler lvwシート一覧.ItemChecked, AddressOf EV_ListView_ItemChecked
        AddHandler lvwシート一覧.DoubleClick, AddressOf EV_ListView_DoubleClick
        AddHandler txtファイル名.Validated, AddressOf EV_txtファイル名_Validated
        AddHandler txtファイル名.DragEnter, AddressOf EV_ファイル名_DragEnter
        AddHandler txtファイル名.DragDrop, AddressOf EV_ファイル名_DragDrop
    End Sub
#End Region

#Region "フォームイベント"
    Private Sub EV_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mblnChanged = False
        ' The Excel wrapper is created once per form and reused by every load and apply; each of
        ' those calls closeApp before or after its own work.
        mobjExcel = New clsLibExcel
        mblnDoubleClick = False

        ' Until a file is loaded only browsing is possible; do参照 and setファイル名 enable the rest.
        btn参照.Enabled = True
        btn開く.Enabled = False
        btn上.Enabled = False
        btn下.Enabled = False
        btn昇順.Enabled = False
        btn降順.Enabled = False
        btnプロパティ.Enabled = False
        btnキャンセル.Enabled = False
        btn反映.Enabled = False

        m_strFileName = ""

        ' Both columns compared as strings; do並び替え later fixes the compared column at 1, the sheet
        ' name.
        Dim lv As New CListViewItemComparer
        lv.ColumnModes = New CListViewItemComparer.ComparerMode() {CListViewItemComparer.ComparerMode.String, CListViewItemComparer.ComparerMode.String}
        Me.lvwシート一覧.ListViewItemSorter = lv
    End Sub

    Private Sub EV_Form_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If Not mobjExcel Is Nothing Then
            mobjExcel.closeApp()
        End If

        ' Forces a collection after Excel is closed, so released COM wrappers are finalised before
        ' the form goes away.
        System.GC.Collect()
    End Sub

    Private Sub EV_Form_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Dim ret As DialogResult
        ' Answering No lets the form close and discards the edits; Cancel, or a failed or declined
        ' apply, keeps the form open.
        If mblnChanged Then
            ret = MessageBox.Show("ファイル " & m_strFileName & "の内容は変更されています。" & vbCrLf & "変更を保存しますか?", _
                            "ExcelTools", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case ret
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Return
                Case Windows.Forms.DialogResult.Yes
                    If Not do反映() Then
                        e.Cancel = True
                        Return
                    End If
            End Select
        End If
    End Sub
#End Region

#Region "テキストボックスイベント"
    Private Sub EV_txtファイル名_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ret As DialogResult
        ' Runs only when the text names a different file from the one loaded. On Cancel or a
        ' failed apply the old path is put back in the box, so the list and m_strFileName stay
        ' consistent.
        If m_strFileName <> txtファイル名.Text Then
            If mblnChanged Then
                ret = MessageBox.Show("ファイル " & m_strFileName & "の内容は変更されています。" & vbCrLf & "変更を保存しますか?", _
                                "ExcelTools", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Select Case ret
                    Case Windows.Forms.DialogResult.Cancel
                        Me.txtファイル名.Text = m_strFileName
                        Return
                    Case Windows.Forms.DialogResult.Yes
                        If Not do反映() Then
                            Me.txtファイル名.Text = m_strFileName
                            Return
                        End If
                End Select
            End If

            ' Reached on Yes with a successful apply, on No, or when there are no pending edits;
            ' the new file is then loaded and the old edits are dropped.
            setファイル名()
        End If

    End Sub
#End Region

#Region "ボタンイベント"
    Private Sub EV_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim ctl As System.Windows.Forms.Control = CType(sender, System.Windows.Forms.Control)
            ' One handler serves every button and dispatches on the sender's Name; any exception
            ' from the chosen command is shown as a message rather than escaping the event. do反映's
            ' Boolean result is not used here.
            Select Case ctl.Name
                Case btn参照.Name : do参照()
                Case btn開く.Name : do開く()
                Case btn上.Name : do上()
                Case btn下.Name : do下()
                Case btn昇順.Name : Call do並び替え(SortOrder.Ascending)
                Case btn降順.Name : Call do並び替え(SortOrder.Descending)
                Case btnプロパティ.Name : doシートプロパティ表示()
                Case btnキャンセル.Name : doキャンセル()
                Case btn反映.Name : do反映()
                Case btn閉じる.Name : Me.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "リストビューイベント"

    Private Sub EV_ListView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Try
            Dim ctl As System.Windows.Forms.Control = CType(sender, System.Windows.Forms.Control)
            ' Always sorts by the sheet-name column, whichever header was clicked. The first click
            ' sorts ascending. Later clicks pass None, which leaves the comparer's Order and the
            ' list's Sorting as they are and simply re-sorts.
            Select Case ctl.Name
                Case Me.lvwシート一覧.Name
                    If Me.lvwシート一覧.Sorting = SortOrder.None Then
                        do並び替え(SortOrder.Ascending)
                    Else
                        do並び替え(SortOrder.None)
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ダブルクリック時の2回目のクリックチェック用
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub EV_ListView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' ダブルクリック時の２回目のクリックチェック用
        If e.Clicks = 2 Then
            ' Clicks is 2 only for the second press of a double-click, which is the press that
            ' would toggle the tick a second time.
            mblnDoubleClick = True
        Else
            mblnDoubleClick = False
        End If
    End Sub

    ''' <summary>
    ''' ダブルクリック時のチェックマーク操作のキャンセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub EV_ListView_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ダブルクリック時のチェックマーク操作のキャンセル
        If mblnDoubleClick Then
            ' Forcing NewValue back to CurrentValue keeps the item's tick as it was, so a
            ' double-click that opens the property dialog leaves the deletion mark unchanged.
            If e.NewValue <> e.CurrentValue Then
                e.NewValue = e.CurrentValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mono ignores the NewValue set in ItemCheck, so a double-click still toggles the tick; it is
    ''' put back here. .NET raises no ItemChecked for the change that ItemCheck cancelled.
    ''' </summary>
    Private Sub EV_ListView_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        If mblnDoubleClick Then
            ' The flag is cleared around the toggle because setting Checked raises ItemChecked
            ' again; without this the handler would re-enter and undo its own correction.
            mblnDoubleClick = False
            e.Item.Checked = Not e.Item.Checked
            mblnDoubleClick = True
        End If
    End Sub

    Private Sub EV_ListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cleared first so that clicks after the dialog closes are treated as single clicks again.
        mblnDoubleClick = False

        Try
            Dim ctl As System.Windows.Forms.Control = CType(sender, System.Windows.Forms.Control)
            Select Case ctl.Name
                Case lvwシート一覧.Name : doシートプロパティ表示()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "ドロップイベント"
    Private Sub EV_ファイル名_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted here whatever it carries; DragDrop does the filtering and ignores
        ' anything that is not a file with an Excel extension.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub EV_ファイル名_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim sFileName As String
        Dim sExt As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first dropped file with an Excel extension is taken, and the extension
            ' check ignores case. The box may never get the focus, so the Validated handler is
            ' called to save the edits and load the sheets, as leaving the box would.
            For Each sFileName In CType(e.Data.GetData(DataFormats.FileDrop), System.Collections.IEnumerable)
                ' A path with no extension gives an empty string and falls to Case Else, so that
                ' file is skipped and the loop tries the next one.
                sExt = System.IO.Path.GetExtension(sFileName).ToUpper
                Select Case sExt
                    Case ".XLS", ".XLSX", ".XLSB", ".XLSM"
                        txtファイル名.Text = sFileName
                        EV_txtファイル名_Validated(sender, e)
                        Return
                    Case Else
                End Select
            Next
        End If

    End Sub
#End Region

#Region "メソッド"
    Private Sub do参照()
        If mblnChanged Then
            Dim ret As DialogResult

            ' Same three-way save prompt as on closing: Cancel or a failed apply abandons
            ' browsing, No discards the edits and goes on to the dialog.
            ret = MessageBox.Show("ファイル " & Me.txtファイル名.Text & "の内容は変更されています。" & vbCrLf & "変更を保存しますか?", _
                                "ExcelTools", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case ret
                Case Windows.Forms.DialogResult.Cancel
                    Return
                Case Windows.Forms.DialogResult.Yes
                    If Not do反映() Then
                        Return
                    End If
            End Select
        End If

        Dim ret1 As String()
        ret1 = CLib.dlgOpen("ファイルを開く", _
                "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        ' dlgOpen gives Nothing when the dialog is cancelled, leaving the current file and list
        ' untouched; otherwise only the first returned path is used.
        If Not ret1 Is Nothing Then
            Dim attr As IO.FileAttributes
            attr = IO.File.GetAttributes(ret1(0))
            '　読み取り専用属性かを調べる
            Dim isReadOnly As Boolean
            isReadOnly = ((attr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly)
            ' A read-only file is only warned about and still loaded, since loading opens it
            ' read-only; do反映 later refuses to write to it.
            If isReadOnly = True Then
                MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & ret1(0) & "]")
            End If

            txtファイル名.Text = ret1(0)
            ' Both the box and m_strFileName are set before loading, so the following Validated
            ' event sees no change and does not load the file a second time.
            m_strFileName = ret1(0)
            getシート一覧()

            btn参照.Enabled = True
            btn開く.Enabled = True
            btn上.Enabled = True
            btn下.Enabled = True
            btn昇順.Enabled = True
            btn降順.Enabled = True
            btnプロパティ.Enabled = True
            btnキャンセル.Enabled = True
            btn反映.Enabled = True

        End If


    End Sub

    Private Sub do開く()
        ' Opens the workbook in whatever program the shell associates with it, independently of
        ' this form's Excel instance; the list and pending edits are not affected.
        If Me.txtファイル名.Text.Equals("") Then
            Return
        End If

        If IO.File.Exists(Me.txtファイル名.Text) = False Then
            MsgBox("ファイルが存在しません。" & vbCrLf & "[" & Me.txtファイル名.Text & "]")
            Me.txtファイル名.Select()
            Return
        End If

        System.Diagnostics.Process.Start(Me.txtファイル名.Text)

    End Sub

    ''' <summary>
    ''' Writes the list back to the workbook at m_strFileName and returns True only when the
    ''' workbook was saved. Returns False without any closing message when the file is read-only,
    ''' every row is ticked, the user declines the confirmation, Excel cannot start or the file
    ''' cannot be opened; only an exception leads to the failure message.
    ''' </summary>
    Private Function do反映() As Boolean


        Dim objSheet As Object
        Dim dicSheets As Hashtable
        Dim objLvItem As ListViewItem
        Dim objSheetinfo As SheetInfo
        Dim objXlSheet As Object
        Dim fileattr As IO.FileAttributes
        Dim blnReadOnly As Boolean              ' 読み取り専用フラグ
        Dim blnSaved As Boolean = False

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The path loaded into the list is used, not the current text box, so edits always go
            ' to the file they were read from.
            Dim strFileName As String = IO.Path.GetFullPath(m_strFileName)

            ' 読み取り専用属性を調べる
            fileattr = IO.File.GetAttributes(strFileName)
            blnReadOnly = ((fileattr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly)
            If blnReadOnly = True Then
                MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & strFileName & "]")
                Me.txtファイル名.Select()
                Return False
            End If

            ' With an empty list the loop never runs and blnAll stays True, so applying an empty
            ' list is refused with the same error as deleting every sheet. Example: three rows
            ' with only one ticked sets blnAll to False at the first unticked row.
            Dim blnAll As Boolean = True
            For Each objLvItem In Me.lvwシート一覧.Items
                If Not objLvItem.Checked Then
                    blnAll = False
                    Exit For
                End If
            Next
            If blnAll Then
                MessageBox.Show("すべてのシートを削除することはできません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' 処理実行確認
            If MsgBox("反映しますか？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Return False
            End If

            Dim objApp As Object = Nothing
            Dim objWorkBook As Object = Nothing
            dicSheets = New Hashtable

            Try
                Cursor.Current = Cursors.WaitCursor

                ' Excel起動
                If Not mobjExcel.createApp Then
                    Return False
                End If
                objApp = mobjExcel.getAppObject
                ' UpdateLinks 0 opens without refreshing external links, and
                ' IgnoreReadOnlyRecommended stops Excel from asking about read-only mode, so the
                ' open needs no user input.
                objWorkBook = objApp.Workbooks.Open(FileName:=strFileName, UpdateLinks:=0, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)
                If objWorkBook Is Nothing Then
                    MessageBox.Show("ファイルを開けませんでした。" & vbCrLf & "[" & strFileName & "]", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                ' シートの実際の位置を画面の表示位置にあわせる準備をする
                For Each objSheet In objWorkBook.Worksheets
                    dicSheets.Add(objSheet.Name, objSheet)
                Next

                ' リストビューの内容でシートを再配置や色やプロパティを変更する
                ' シートの位置を合わせる
                For Each objLvItem In Me.lvwシート一覧.Items
                    objSheetinfo = CType(objLvItem.Tag, SheetInfo)

                    ' Ticked rows are skipped here and handled in the deletion pass: they are not
                    ' renamed, recoloured or moved.
                    objXlSheet = dicSheets.Item(objSheetinfo.OldName)
                    If objLvItem.Checked Then
                        Continue For
                    End If

                    ' シートを並び替え
                    objXlSheet.Name = objLvItem.SubItems(1).Text
                    ' Renaming uses the name shown in the list; the SheetInfo still holds the old
                    ' name, so a later lookup in this call still works.
                    objXlSheet.Visible = objSheetinfo.Visible

                    ' 見出しの色
                    If mobjExcel.getVersion >= 10 Then
                        If objSheetinfo.Color = Color.Empty Then
                            objXlSheet.Tab.ColorIndex = CExcelConst.xlNone
                        Else
                            ' RGB packs the colour as R + G*256 + B*65536; for example pure red
                            ' (255,0,0) becomes 255, the same packed form getシート一覧 decodes.
                            objXlSheet.Tab.Color = RGB(objSheetinfo.Color.R, objSheetinfo.Color.G, objSheetinfo.Color.B)
                        End If
                    End If

                    ' List positions are zero-based and Excel sheet indexes start at 1. Example:
                    ' the third row (Index 2) must be sheet 3; if it is sheet 5 it is moved before
                    ' the sheet now at position 3. Going top to bottom leaves each earlier
                    ' position settled before the next row moves.
                    If objLvItem.Index + 1 <> objXlSheet.Index Then
                        objXlSheet.Move(Before:=objWorkBook.Worksheets(objLvItem.Index + 1))
                    End If

                Next

                ' シートを削除
                For Each objLvItem In Me.lvwシート一覧.Items
                    objSheetinfo = CType(objLvItem.Tag, SheetInfo)
                    objXlSheet = dicSheets.Item(objSheetinfo.OldName)
                    If objLvItem.Checked Then
                        objXlSheet.Delete()
                    End If
                Next

                ' 保存
                objWorkBook.Save()
                ' Set only after Save succeeds; any exception before this leaves it False, and the
                ' workbook is then closed without saving, so a failed apply writes nothing.
                blnSaved = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Try
                    If Not objWorkBook Is Nothing Then
                        ' Marking the workbook as saved before closing prevents Excel from
                        ' prompting, whether or not Save ran.
                        objWorkBook.Saved = True
                        objWorkBook.Close(SaveChanges:=False)
                    End If
                Catch ex As Exception

                Finally
                    If Not objWorkBook Is Nothing Then
                        Call CLib.s_ReleaseComObject(objWorkBook)
                    End If
                End Try
                ' Excel終了
                Call mobjExcel.closeApp()

                If blnSaved Then
                    ' After a save the list is rebuilt from the file, which resets each OldName to
                    ' the new names and clears mblnChanged.
                    getシート一覧()
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        ' Reached only when no early Return was taken, that is after a save or after an exception.
        If blnSaved Then
            MessageBox.Show("Excel文書に反映しました。", "ExcelTools", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Excel文書への反映に失敗しました。", "ExcelTools", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return blnSaved

    End Function

    ''' <summary>
    ''' Moves the first selected row up by one. Does nothing with no selection or when the row is
    ''' already at the top.
    ''' </summary>
    Private Sub do上()
        If Me.lvwシート一覧.SelectedItems.Count = 0 Then
            Return
        End If

        Dim lvwi As ListViewItem
        Dim idx As Integer
        ' The item itself is moved, so its Tag (OldName) and sub-items move with the row.
        lvwi = Me.lvwシート一覧.SelectedItems(0)
        idx = Me.lvwシート一覧.SelectedItems(0).Index
        If idx = 0 Then
            Return
        End If

        ' 現在の設定結果に再ソート
        Me.lvwシート一覧.Sorting = Windows.Forms.SortOrder.None

        ' 上に移動
        Me.lvwシート一覧.SelectedItems(0).Remove()
        ' Example: a row at Index 3 is removed and inserted at Index 2, swapping places with the
        ' row that was above it.
        Me.lvwシート一覧.Items.Insert(idx - 1, lvwi)
        lvwi.Selected = True

        mblnChanged = True

    End Sub

    ''' <summary>
    ''' Mirror of do上: moves the selected row down one place, and does nothing when it is already
    ''' last.
    ''' </summary>
    Private Sub do下()
        If Me.lvwシート一覧.SelectedItems.Count = 0 Then
            Return
        End If

        Dim lvwi As ListViewItem
        Dim idx As Integer
        lvwi = Me.lvwシート一覧.SelectedItems(0)
        idx = Me.lvwシート一覧.SelectedItems(0).Index
        If idx = Me.lvwシート一覧.Items.Count - 1 Then
            Return
        End If

        ' 現在の設定結果に再ソート
        Me.lvwシート一覧.Sorting = Windows.Forms.SortOrder.None

        ' 下に移動
        Me.lvwシート一覧.SelectedItems(0).Remove()
        Me.lvwシート一覧.Items.Insert(idx + 1, lvwi)
        lvwi.Selected = True

        mblnChanged = True

    End Sub

    Private Sub do並び替え(ByVal order As SortOrder)
        If Me.lvwシート一覧.Items.Count = 0 Then
            Return
        End If

        ' Create a comparer.
        Dim lvwic As CListViewItemComparer = CType(Me.lvwシート一覧.ListViewItemSorter, CListViewItemComparer)
        ' The comparer is normally installed in EV_Form_Load; this only rebuilds it if the list's
        ' sorter is no longer one.
        If lvwic Is Nothing Then
            lvwic = New CListViewItemComparer
            lvwic.ColumnModes = New CListViewItemComparer.ComparerMode() {CListViewItemComparer.ComparerMode.String, CListViewItemComparer.ComparerMode.String}
            Me.lvwシート一覧.ListViewItemSorter = lvwic
        End If

        ' Give the comparer the information it needs to sort.
        lvwic.Column = 1

        If order <> SortOrder.None Then
            ' Only Ascending and Descending update the comparer's Order and the list's Sorting;
            ' with None both stay as they are and Sort() repeats the last order.
            lvwic.Order = order
            Me.lvwシート一覧.Sorting = order
        End If

        ' Sort.
        Me.lvwシート一覧.Sort()
        ' A sort counts as an edit because the row order becomes the sheet order when applied.
        mblnChanged = True

    End Sub

    ''' <summary>
    ''' Discards pending edits by reloading the list from the file; with no edits it does nothing
    ''' and asks nothing.
    ''' </summary>
    Private Sub doキャンセル()
        If mblnChanged Then

            Dim ret As DialogResult
            ret = MessageBox.Show("編集をキャンセルしてよろしいですか?", _
                            "ExcelTools", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case ret
                Case Windows.Forms.DialogResult.Cancel
                    Return
            End Select

            getシート一覧()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the file named in the text box, opened read-only, so reading never
    ''' changes the workbook. mblnChanged is cleared only when every sheet was read; on an early
    ''' exit the list is left empty.
    ''' </summary>
    Private Sub getシート一覧()
        Dim objWorkBook As Object = Nothing
        Dim objApp As Object = Nothing
        Dim objSheet As Object = Nothing
        Dim objColor As Color
        Dim objLvItem As ListViewItem
        Dim objSheetinfo As SheetInfo
        Dim intColor As Integer
        Dim strColor As String
        Dim strFileName As String = IO.Path.GetFullPath(Me.txtファイル名.Text)

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Sorting is turned off before clearing and refilling, so rows appear in workbook
            ' order, which do反映 later takes as the intended sheet order.
            Me.lvwシート一覧.Sorting = Windows.Forms.SortOrder.None

            ' Any Excel instance from a previous load is closed before a new one is started for
            ' this read.
            mobjExcel.closeApp()
            Me.lvwシート一覧.Items.Clear()

            Dim blnReadOnly As Boolean = True

            If Me.txtファイル名.Text.Equals("") Then
                MsgBox("ファイル名を指定して下さい。")
                Exit Sub
            End If

            If IO.File.Exists(Me.txtファイル名.Text) = False Then
                MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
                Exit Sub
            End If

            Try
                ' Excel起動
                If Not mobjExcel.createApp Then
                    Exit Sub
                End If
                objApp = mobjExcel.getAppObject
                objWorkBook = objApp.Workbooks.Open(FileName:=strFileName, UpdateLinks:=0, ReadOnly:=blnReadOnly, IgnoreReadOnlyRecommended:=True)
                If objWorkBook Is Nothing Then
                    MessageBox.Show(Me, "ファイルを開けませんでした。" & vbCrLf & "[" & strFileName & "]", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Try
                    Me.lvwシート一覧.BeginUpdate()

                    ' リストビューに読み込み
                    For Each objSheet In objWorkBook.Worksheets

                        objSheetinfo = New SheetInfo
                        objLvItem = New ListViewItem
                        objColor = Color.Empty

                        ' Column layout: the item text stays empty and only carries the tick;
                        ' sub-item 1 is the sheet name, 2 the tab colour (text 指定なし when none), 3
                        ' the visibility (text しない when hidden, shown in grey).
                        objLvItem.Text = ""
                        objLvItem.SubItems.Add(objSheet.Name)
                        objLvItem.SubItems.Add("指定なし")

                        If objSheet.Visible = True Then
                            objLvItem.SubItems.Add("")
                            objLvItem.SubItems(1).ForeColor = Color.Black
                            objLvItem.SubItems(2).ForeColor = Color.Black
                            objLvItem.SubItems(3).ForeColor = Color.Black
                        Else
                            objLvItem.SubItems.Add("しない")
                            objLvItem.SubItems(1).ForeColor = Color.Gray
                            objLvItem.SubItems(2).ForeColor = Color.Gray
                            objLvItem.SubItems(3).ForeColor = Color.Gray
                        End If

                        objSheetinfo.OldName = objSheet.Name
                        objSheetinfo.Color = Color.Empty
                        ' Visible is stored as True only when the sheet's Visible compares equal
                        ' to True; any other value is kept as hidden.
                        objSheetinfo.Visible = (objSheet.Visible = True)

                        If mobjExcel.getVersion >= 10 Then
                            intColor = objSheet.Tab.Color
                            ' A colour value of zero is treated as no colour and leaves
                            ' Color.Empty. Otherwise the integer is written as six hex digits,
                            ' whose last pair is red and first pair blue. Example: 255 gives
                            ' "0000ff", read as R=255, G=0, B=0.
                            If intColor <> 0 Then
                                strColor = Convert.ToString(intColor, 16).PadLeft(6, "0"c)
                                objColor = Color.FromArgb(Convert.ToInt32(strColor.Substring(4, 2), 16), Convert.ToInt32(strColor.Substring(2, 2), 16), Convert.ToInt32(strColor.Substring(0, 2), 16))

                                ' Needed so the sub-item's own BackColor is shown instead of the
                                ' item's style; the text is cleared so the cell shows only the
                                ' colour.
                                objLvItem.UseItemStyleForSubItems = False
                                objLvItem.SubItems(2).Text = ""
                                objLvItem.SubItems(2).BackColor = objColor

                                objSheetinfo.Color = objColor
                            End If
                        End If

                        objLvItem.Tag = objSheetinfo
                        Me.lvwシート一覧.Items.Add(objLvItem)


                    Next
                Finally
                    Me.lvwシート一覧.EndUpdate()
                End Try
                ' Reached only after the loop finishes, so an exception while reading sheets
                ' leaves mblnChanged as it was.
                mblnChanged = False

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Try
                    ' Sheet and workbook references are released in every path; the workbook is
                    ' first marked saved and closed without saving, so Excel does not prompt.
                    Call CLib.s_ReleaseComObject(objSheet)

                    If Not objWorkBook Is Nothing Then
                        objWorkBook.Saved = True
                        objWorkBook.Close(SaveChanges:=False)
                    End If

                Catch e As Exception
                    Call CLib.s_ReleaseComObject(objSheet)
                    Call CLib.s_ReleaseComObject(objWorkBook)
                Finally
                    Call CLib.s_ReleaseComObject(objSheet)
                    Call CLib.s_ReleaseComObject(objWorkBook)
                End Try
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the text box path as the current file. A path whose attributes cannot be read
    ''' (missing file or bad name) shows an error and stops before loading, leaving the old list and
    ''' buttons as they are.
    ''' </summary>
    Private Sub setファイル名()
        m_strFileName = Me.txtファイル名.Text

        Try
            Dim blnReadOnly As Boolean
            Dim attr As IO.FileAttributes = IO.File.GetAttributes(m_strFileName)
            blnReadOnly = ((attr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly)

            If blnReadOnly = True Then
                MsgBox("読み取り専用ファイルです。" & vbCrLf & "[" & m_strFileName & "]")
            End If

        Catch ex As Exception
            MsgBox("ファイル名が誤っています。" & vbCrLf & "[" & m_strFileName & "]")
            Return
        End Try

        getシート一覧()

        btn参照.Enabled = True
        btn開く.Enabled = True
        btn上.Enabled = True
        btn下.Enabled = True
        btn昇順.Enabled = True
        btn降順.Enabled = True
        btnプロパティ.Enabled = True
        btnキャンセル.Enabled = True
        btn反映.Enabled = True

    End Sub

    ''' <summary>
    ''' Edits the first selected row through the property dialog. Only the row and its SheetInfo
    ''' change; nothing reaches the workbook until do反映.
    ''' </summary>
    Private Sub doシートプロパティ表示()
        If Me.lvwシート一覧.SelectedItems.Count = 0 Then
            Return
        End If

        Dim lstOld As List(Of String) = New List(Of String)
        Dim Ret As DialogResult
        Dim objLvItem As ListViewItem
        Dim objSheetinfo As SheetInfo
        Dim objItem As ListViewItem

        objLvItem = Me.lvwシート一覧.SelectedItems(0)
        Try
            ' objSheetinfo is a copy of the structure boxed in Tag; it is written back to Tag
            ' after the dialog, otherwise the edits would be lost.
            objSheetinfo = CType(objLvItem.Tag, SheetInfo)

            frmシート管理_シートプロパティ.SheetName = objLvItem.SubItems(1).Text
            frmシート管理_シートプロパティ.SheetTabColor = objSheetinfo.Color
            frmシート管理_シートプロパティ.SheetVisible = objSheetinfo.Visible
            frmシート管理_シートプロパティ.ExcelVer = mobjExcel.getVersion

            ' The dialog receives the current names of all other rows, not the selected one, so
            ' the row may keep its own name.
            For Each objItem In Me.lvwシート一覧.Items
                If Not objItem.Equals(objLvItem) Then
                    lstOld.Add(objItem.SubItems(1).Text)
                End If
            Next
            frmシート管理_シートプロパティ.SheetNameList = lstOld.ToArray

            Ret = frmシート管理_シートプロパティ.ShowDialog(Me)
            ' Only Cancel discards the dialog's values; any other result is applied to the row.
            If Ret = Windows.Forms.DialogResult.Cancel Then
                Return
            End If

            ' 変更を反映する
            objSheetinfo.Color = frmシート管理_シートプロパティ.SheetTabColor
            objSheetinfo.Visible = frmシート管理_シートプロパティ.SheetVisible
            objLvItem.SubItems(1).Text = frmシート管理_シートプロパティ.SheetName

            ' Turned off so the colour cell's BackColor shows; with Color.Empty the cell gets back
            ' its 指定なし text.
            objLvItem.UseItemStyleForSubItems = False
            objLvItem.SubItems(2).BackColor = objSheetinfo.Color
            If objSheetinfo.Color = Color.Empty Then
                objLvItem.SubItems(2).Text = "指定なし"
            Else
                objLvItem.SubItems(2).Text = ""
            End If

            If objSheetinfo.Visible Then
                objLvItem.SubItems(3).Text = ""
                objLvItem.SubItems(1).ForeColor = Color.Black
                objLvItem.SubItems(2).ForeColor = Color.Black
                objLvItem.SubItems(3).ForeColor = Color.Black
            Else
                objLvItem.SubItems(3).Text = "しない"
                objLvItem.SubItems(1).ForeColor = Color.Gray
                objLvItem.SubItems(2).ForeColor = Color.Gray
                objLvItem.SubItems(3).ForeColor = Color.Gray
            End If

            objLvItem.Tag = objSheetinfo
            mblnChanged = True

        Finally
            ' The dialog is disposed on every path, including Cancel and exceptions, so no state
            ' from this edit carries over to the next.
            frmシート管理_シートプロパティ.Dispose()
        End Try

    End Sub
#End Region

End Class
