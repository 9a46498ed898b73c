' Collects Excel workbook paths into a file list, from an open dialog or by drag-and-drop, and
' recurses into folders to do so. It builds a sheet list by asking m_objExcel for each listed
' workbook's sheets, then opens a chosen sheet in Excel. Every button click runs through one
' handler that branches on the sender, and double-clicks reuse those same paths. The two long
' runs, adding files and building the sheet list, share a pattern: they disable the form, show a
' frmInfo progress window held in m_frmInfo, and check its gbCancelFlg after each
' Application.DoEvents. m_objExcel is created at Load and closed at FormClosed.
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.IO

Public Class frmシートランチャー
    ''' <summary>
    ''' Created in Load. It reads sheet lists and supplies the Excel application for opening sheets,
    ''' and it is closed when the form closes.
    ''' </summary>
    Dim m_objExcel As clsLibExcel
    ''' <summary>
    ''' Exists only while doシート一覧作成 or f_FileAddStart runs. f_FileAdd and f_FileAddItem write its
    ''' labels and read its cancel flag, so they need it set first.
    ''' </summary>
    Dim m_frmInfo As frmInfo

    ''' <summary>
    ''' Orders rows by the text of one column using String.Compare, and reverses the sign for
    ''' descending order.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Index into SubItems, where 0 is the item's own text.
        ''' </summary>
        Private col As Integer
        Private p_sortFlag As Boolean
        ''' <summary>
        ''' Leaves p_sortFlag False, so this comparer sorts descending.
        ''' </summary>
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer, ByVal iFlag As Boolean)
            col = column
            p_sortFlag = iFlag
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare
            'ここで、sortFlagを判定基準に加えることで昇順・降順を取捨選択
            Dim returnValue As Integer = String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
                CType(y, ListViewItem).SubItems(col).Text)
            If p_sortFlag = True Then
                Return returnValue
            End If
            ' Example: "a" against "b" gives a negative result, so "a" comes first when ascending;
            ' with the flag False the result is positive and "b" comes first.
            Return returnValue * -1
        End Function
    End Class


    ''' <summary>
    ''' The buttons share EV_Button_Click, and the list double-clicks are routed back into the same
    ''' button logic.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナに必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        AddHandler btn閉じる.Click, AddressOf EV_Button_Click
        AddHandler btn追加.Click, AddressOf EV_Button_Click
        AddHandler btnファイルを開く.Click, AddressOf EV_Button_Click
        AddHandler btn一覧から削除.Click, AddressOf EV_Button_Click
        AddHandler btn一覧クリア.Click, AddressOf EV_Button_Click
        AddHandler btnシート一覧作成.Click, AddressOf EV_Button_Click
        AddHandler btnシートを開く.Click, AddressOf EV_Button_Click

        AddHandler lstファイル.DragEnter, AddressOf EV_lstFile_DragEnter
        AddHandler lstファイル.DragDrop, AddressOf EV_lstFile_DragDrop
        AddHandler lstファイル.DoubleClick, AddressOf EV_lstFile_DoubleClick

        AddHandler lstシート.DoubleClick, AddressOf EV_lstSheet_DoubleClick

        AddHandler lstファイル.ColumnClick, AddressOf _
            Me.EV_lstファイル_ColumnClick
        AddHandler lstシート.ColumnClick, AddressOf EV_lstシート_ColumnClick

    End Sub
    Private Sub frmシートランチャー_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_objExcel = New clsLibExcel
        ' Workbooks opened from the sheet list default to read-only until the box is unchecked.
        chk読み取り専用で開く.Checked = True

        splitメイン.Dock = DockStyle.Fill
        lstファイル.Dock = DockStyle.Fill
        lstシート.Dock = DockStyle.Fill
    End Sub

    Private Sub frmシートランチャー_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the Excel instance that createApp may have started for opening sheets.
        If m_objExcel IsNot Nothing Then m_objExcel.closeApp()
        GC.Collect()
    End Sub

    Private Sub EV_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Comparing the sender against each button picks the action, so any new button needs its
        ' own branch here.
        If sender.Equals(btn閉じる) Then
            Me.Close()
        ElseIf sender.Equals(btn追加) Then
            do追加()
        ElseIf sender.Equals(btnファイルを開く) Then
            If 0 < lstファイル.SelectedItems.Count Then
                With lstファイル.SelectedItems(0)
                    ' Joins the directory in SubItems(1) with the file name in Text, the row
                    ' layout f_FileAddItem writes; "C:\d" and "a.xls" give "C:\d\a.xls".
                    Dim strFileName As String = .SubItems(1).Text & "\" & .Text
                    doファイルを開く(strFileName)
                End With
            End If
        ElseIf sender.Equals(btnシートを開く) Then
            doシートを開く()
        ElseIf sender.Equals(btn一覧から削除) Then
            do一覧から削除()
        ElseIf sender.Equals(btn一覧クリア) Then
            do一覧クリア()
        ElseIf sender.Equals(btnシート一覧作成) Then
            doシート一覧作成()
        End If
    End Sub

    Private Sub do追加()
        ' A Nothing result adds nothing; otherwise the returned paths go through the same add
        ' routine as dropped files.
        Dim strFileNames() As String = CLib.dlgOpen("ファイルを開く", "EXCELファイル(*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb")
        If strFileNames IsNot Nothing Then
            f_FileAddStart(strFileNames)
            If lstファイル.Items.Count > 0 Then
                lstファイル.Items(0).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the path to the shell, so the workbook opens in its associated application and not
    ''' through m_objExcel.
    ''' </summary>
    Private Sub doファイルを開く(ByVal strFileName As String)
        If strFileName.Equals("") Then
            MsgBox("ファイル名を指定して下さい。")
            lstファイル.Select()
            Exit Sub
        End If

        If File.Exists(strFileName) = False Then
            MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
            lstファイル.Select()
            Exit Sub
        End If
        System.Diagnostics.Process.Start(strFileName)
    End Sub

    Private Sub do一覧から削除()
        If lstファイル.SelectedItems.Count <= 0 Then Exit Sub
        If MsgBox("選択ファイルを一覧から削除しますか？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        ' Removes every selected row, not just the first, after a single confirmation.
        For Each item As ListViewItem In lstファイル.SelectedItems
            item.Remove()
        Next
    End Sub
    Private Sub do一覧クリア()
        If lstファイル.Items.Count <= 0 Then Exit Sub
        If MsgBox("一覧をクリアしますか？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        lstファイル.Items.Clear()
        ' The sheet list is cleared too, since its rows came from the files being removed.
        lstシート.Items.Clear()
    End Sub

    Private Sub doシートを開く()
        ' Shares the double-click handler, which opens the first selected sheet.
        EV_lstSheet_DoubleClick(lstシート, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds the sheet list from every listed file in list order. A missing file or an error
    ''' stops the whole run and keeps rows already added, and Stop does the same. Exit Sub and
    ''' Return inside the Try still run Finally, which closes the dialog and re-enables the form.
    ''' </summary>
    Private Sub doシート一覧作成()
        If lstファイル.Items.Count = 0 Then
            MsgBox("ファイルを追加して下さい。")
            lstファイル.Select()
            Exit Sub
        End If
        Try
            ' The form stays disabled while DoEvents pumps messages, so the list cannot change
            ' mid-run. Finally enables it again.
            Me.Enabled = False
            Dim pt As New Point
            ' Places the progress window 200 pixels right of and 50 pixels below the form's
            ' top-left corner.
            pt.X = Me.Location.X + 200
            pt.Y = Me.Location.Y + 50
            m_frmInfo = New frmInfo
            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "シート一覧抽出中...."
                .StartPosition = FormStartPosition.Manual
                .Location = pt
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルから作成中..."
                .btnキャンセル.Text = "中止"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With

            lstシート.Items.Clear()

            Dim objSheetInfoList As ArrayList
            Dim strFileName As String
            Dim item As System.Windows.Forms.ListViewItem
            Dim sheetItem As System.Windows.Forms.ListViewItem

            Dim sheetInfo As XlSheetInfo

            Dim idx As Integer = 1
            For Each item In lstファイル.Items()
                strFileName = item.SubItems(1).Text & "\" & item.Text
                ' Normalises the joined path before the existence check and the Excel call.
                strFileName = Path.GetFullPath(strFileName)
                If File.Exists(strFileName) = False Then
                    MsgBox("ファイルが存在しません。" & vbCrLf & "[" & strFileName & "]")
                    lstファイル.Select()
                    Exit Sub
                End If

                With m_frmInfo
                    .lbl詳細.Text = strFileName
                    ' Shows progress as position over total, for example "3/10" on the third of
                    ' ten files.
                    .lbl件数.Text = idx.ToString & "/" & lstファイル.Items.Count.ToString
                End With
                idx += 1
                ' Lets the progress labels repaint, and the stop button set gbCancelFlg, between
                ' workbooks.
                Application.DoEvents()
                If m_frmInfo.gbCancelFlg Then Exit For

                Try

                    objSheetInfoList = m_objExcel.getシート一覧(strFileName, True)

                    For Each sheetInfo In objSheetInfoList
                        sheetItem = New System.Windows.Forms.ListViewItem
                        ' The XlSheetInfo kept in Tag is what the double-click handler reads to
                        ' open the sheet.
                        sheetItem.Tag = sheetInfo
                        sheetItem.Text = sheetInfo.SheetName
                        sheetItem.SubItems.Add(sheetInfo.FileName)
                        sheetItem.SubItems.Add(sheetInfo.DirName)
                        ' Hidden sheets get "*" in the fourth column, so sorting on that column
                        ' groups them.
                        If sheetInfo.Visible = True Then
                            sheetItem.SubItems.Add("")
                        Else
                            sheetItem.SubItems.Add("*")
                        End If
                        lstシート.Items.Add(sheetItem)
                    Next
                Catch ex As Exception
                    MsgBox("エラー：" & ex.ToString)
                    Return
                End Try
            Next

            If 0 < lstシート.Items.Count Then
                lstシート.Items(0).Selected = True
            End If
        Catch ex As Exception
            MsgBox("エラー：" & ex.ToString)
        Finally
            If m_frmInfo IsNot Nothing Then
                m_frmInfo.umEnd()
                m_frmInfo = Nothing
            End If
            Me.Enabled = True
        End Try
    End Sub

    Private Sub EV_lstFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only file drops are accepted; anything else shows the no-drop cursor.
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub EV_lstFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' FileDrop yields full paths of the dropped files and folders; they are sorted before
        ' adding, which sets the order of new rows.
        Dim strFileNames() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        f_FileAddStart(CLib.ArraySort(strFileNames))
        If lstファイル.Items.Count > 0 Then
            lstファイル.Items(0).Selected = True
        End If
    End Sub

    Private Sub EV_lstFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Goes through the button handler, so the empty-selection check applies here too.
        EV_Button_Click(btnファイルを開く, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Uses late-bound Object calls on the Excel application from m_objExcel. It checks the
    ''' selection, the file's existence and createApp, asks before opening a hidden sheet, then
    ''' opens the workbook and shows that sheet with A1 selected.
    ''' </summary>
    Private Sub EV_lstSheet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objExcelApp As Object = Nothing
        Dim objWorkbook As Object = Nothing
        Try
            If lstシート.SelectedItems.Count <= 0 Then Exit Sub
            Dim item As ListViewItem = lstシート.SelectedItems(0)
            Dim sheetInfo As XlSheetInfo = CType(item.Tag, XlSheetInfo)

            If File.Exists(sheetInfo.FullPath) = False Then
                MsgBox("ファイルが存在しません。" & vbCrLf & "[" & sheetInfo.FullPath & "]")
                lstファイル.Select()
                Exit Sub
            End If

            If m_objExcel.createApp = False Then Exit Sub

            If sheetInfo.Visible = False Then
                '隠しシート
                If MsgBox("隠しシートですが隠しシートを表示して開きますか？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            objExcelApp = m_objExcel.getAppObject()
            ' UpdateLinks 0 opens without updating external links, and ReadOnly follows the
            ' checkbox.
            objWorkbook = objExcelApp.Workbooks.Open(FileName:=sheetInfo.FullPath, UpdateLinks:=0, ReadOnly:=chk読み取り専用で開く.Checked)
            If objWorkbook Is Nothing Then
                MessageBox.Show(Me, _
                    "ファイルを開けませんでした。" & vbCrLf & "[" & sheetInfo.FullPath & "]", _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Excel is made visible only after the workbook opened, so a failed open leaves it
            ' hidden.
            objExcelApp.Visible = True

            ' Un-hides the sheet before Activate, which is what the hidden-sheet prompt agreed to.
            objWorkbook.Worksheets.Item(sheetInfo.SheetName).Visible = True
            objWorkbook.Worksheets.Item(sheetInfo.SheetName).Activate()
            objWorkbook.ActiveSheet.Range("A1").Select()
        Catch ex As COMException
            ' One specific COM error code is reported as a same-named workbook already being open;
            ' all other COM errors show the full exception.
            If ex.ErrorCode = -2146827284 Then
                MsgBox("同じ名前のファイルが開かれています。")
            Else
                MessageBox.Show(Me, ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Shared by both lists, so a click on either list flips the direction for the next click on
    ''' the other; clicking the file list sets True (ascending), then a click on the sheet list sets
    ''' False (descending).
    ''' </summary>
    Private mSortFlg As Boolean = False

    Private Sub EV_lstファイル_ColumnClick( _
        ByVal sender As Object, _
        ByVal e As ColumnClickEventArgs)

        mSortFlg = Not (mSortFlg)
        ' Assigning a new sorter sorts the list at once.
        lstファイル.ListViewItemSorter = _
            New ListViewItemComparer(e.Column, mSortFlg)

    End Sub

    Private Sub EV_lstシート_ColumnClick( _
        ByVal sender As Object, _
        ByVal e As ColumnClickEventArgs)

        mSortFlg = Not (mSortFlg)
        lstシート.ListViewItemSorter = _
            New ListViewItemComparer(e.Column, mSortFlg)

    End Sub

    ''' <summary>
    ''' Feeds each given path to f_FileAdd and stops when it returns False or the dialog's cancel
    ''' flag is set. Exceptions here are ignored. Finally closes the dialog, re-enables the form and
    ''' returns focus.
    ''' </summary>
    Private Sub f_FileAddStart(ByVal pstrFileName() As String)
        'ファイルの追加開始
        Try
            Me.Enabled = False

            Dim pt As New Point
            '情報表示ダイアログ
            m_frmInfo = New frmInfo
            pt.X = Me.Location.X + 200
            pt.Y = Me.Location.Y + 50

            m_frmInfo.gbCancelFlg = False
            With m_frmInfo
                .Text = "文書情報読み込み中...."
                .StartPosition = FormStartPosition.Manual
                .Location = pt
                .lbl件数.Text = ""
                .lbl状態.Text = "下記のファイルを読み込み中..."
                .btnキャンセル.Text = "キャンセル"
                .lbl詳細.Text = "準備中..."
                .Owner = Me
                .Show()
                .Refresh()
            End With
            Dim strFileName As String
            For Each strFileName In pstrFileName
                ' A False result means a nested cancel, so the outer loop stops as well.
                If f_FileAdd(strFileName) = False Then
                    Exit For
                End If
                Application.DoEvents()
                If m_frmInfo.gbCancelFlg Then Exit For
            Next
        Catch ex As Exception
        Finally
            With m_frmInfo
                .umEnd()
            End With
            m_frmInfo = Nothing
            Me.Enabled = True
            Me.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' A folder is walked depth-first, subfolders before its own files, and a file goes to
    ''' f_FileAddItem. False arises only from gbCancelFlg and is passed up through every level.
    ''' After an error message it returns True, so the caller carries on with the next path.
    ''' </summary>
    Private Function f_FileAdd(ByVal pstrFileName As String) As Boolean
        'ファイル追加
        '·ファイル名指定時：指定ファイルのみ追加
        '·フォルダ指定時：フォルダ内の全てのファイルを追加
        Try
            Dim fileattr_info As FileAttributes = File.GetAttributes(pstrFileName)
            If (fileattr_info And FileAttributes.Directory) = FileAttributes.Directory Then
                For Each ChildDirName As String In System.IO.Directory.GetDirectories(pstrFileName)
                    m_frmInfo.lbl詳細.Text = ChildDirName
                    If f_FileAdd(ChildDirName) = False Then
                        Return False
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    If m_frmInfo.gbCancelFlg Then
                        Return False
                    End If
                Next
                ' Files come after the subfolders, so rows from deeper folders are added before
                ' the folder's own files.
                For Each ChildfileName As String In Directory.GetFiles(pstrFileName)
                    m_frmInfo.lbl詳細.Text = ChildfileName
                    ' f_FileAddItem hands directories back to f_FileAdd, so recursion goes through
                    ' both functions.
                    If f_FileAddItem(ChildfileName) = False Then
                        Return False
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    If m_frmInfo.gbCancelFlg Then
                        Return False
                    End If
                Next
            Else
                'ファイルの場合
                m_frmInfo.lbl詳細.Text = pstrFileName
                If f_FileAddItem(pstrFileName) = False Then
                    Return False
                End If
                System.Windows.Forms.Application.DoEvents()
                If m_frmInfo.gbCancelFlg Then
                    Return False
                End If

            End If
        Catch ex As Exception
            MsgBox("ファイルの追加でエラーが発生しました")
            lstファイル.Select()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Adds one Excel file as a row of file name plus directory, and sends folders back to
    ''' f_FileAdd. A path already in the list is skipped, and other extensions are ignored. For
    ''' files it always returns True.
    ''' </summary>
    Private Function f_FileAddItem(ByVal pstrFileName As String) As Boolean
        'ファイル追加
        '·ファイル名指定時：指定ファイルのみ追加
        '·フォルダ指定時：フォルダ内の全てのファイルを追加
        Try
            Dim fileattr_info As FileAttributes = File.GetAttributes(pstrFileName)
            If (fileattr_info And FileAttributes.Directory) = FileAttributes.Directory Then
                Return f_FileAdd(pstrFileName)
            Else
                Dim intCnt As Integer
                For intCnt = 0 To lstファイル.Items.Count - 1
                    ' Matches by exact string equality of the combined row path; a row "a.xls"
                    ' under "C:\d" matches only "C:\d\a.xls" written the same way.
                    If Path.Combine(lstファイル.Items(intCnt).SubItems(1).Text, lstファイル.Items(intCnt).Text) = pstrFileName Then Return True
                Next
                '登録されていない？
                Select Case Path.GetExtension(pstrFileName).ToUpper
                    ' The extension is upper-cased first, so ".Xlsx" matches ".XLSX".
                    Case ".XLS", ".XLSX", ".XLSM", ".XLSB"
                        Dim item As ListViewItem = New ListViewItem
                        item.Text = Path.GetFileName(pstrFileName)
                        item.SubItems.Add(Path.GetDirectoryName(pstrFileName))
                        lstファイル.Items.Add(item)
                    Case Else
                        '対象外は何もしない
                End Select
            End If
        Catch ex As Exception
            MsgBox("ファイルの追加でエラーが発生しました")
            lstファイル.Select()
        End Try
        Return True
    End Function

End Class
