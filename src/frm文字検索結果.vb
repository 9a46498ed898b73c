' Runs a text search over chosen sheets of one Excel workbook through late-bound COM and shows the
' hits in a list view. The caller must run Search first: it builds the window title, opens Excel
' through clsLibExcel, collects hits with Find and FindCell, then closes Excel. ShowResult then
' fills the list view from the stored hits. Double-clicking a row opens the workbook again
' read-only and jumps to the hit. Other handlers copy the rows to the clipboard or sort them by
' the clicked column.
Imports System.Text
Public Class frm文字検索結果
    ''' <summary>
    ''' Created in Search and kept after the search, so the double-click handler can start Excel
    ''' again through the same wrapper.
    ''' </summary>
    Private mExcel As clsLibExcel
    ''' <summary>
    ''' Filled by Search and read by ShowResult, so ShowResult needs Search to have run first.
    ''' </summary>
    Private mLstFindResult As List(Of FindResult)
    Private mFileName As String
    ''' <summary>
    ''' Flipped on every column click, whichever column it is. It starts False, so the first click
    ''' sorts ascending and the next one descending.
    ''' </summary>
    Private mSortFlg As Boolean = False

    ''' <summary>
    ''' Tells which kind of search produced a hit. ShowResult turns it into the type label, and the
    ''' double-click handler uses Shape to select the shape itself.
    ''' </summary>
    Public Enum TypeEnum
        Cell
        Shape
        Comment
        Formulas
        Link
        Validation
        Name
    End Enum
    ''' <summary>
    ''' One hit. Visible is False when the sheet is not fully visible. Address is Excel's absolute
    ''' address, such as "$A$1".
    ''' </summary>
    Public Class FindResult
        Public Property SheetName As String
        Public Property Visible As Boolean
        Public Property ObjectName As String
        Public Property Address As String
        Public Property Value As String
        Property Type As TypeEnum
            Get
                Return m_type
            End Get
            Set(value As TypeEnum)
                m_type = value
            End Set
        End Property

        Private m_type As TypeEnum
        ''' <summary>
        ''' FindCell is the only code that sets Formulas, and Remarks is set only for input-rule
        ''' hits. Both stay Nothing on all other hits.
        ''' </summary>
        Public Property Formulas As String
        Public Property Remarks As String
    End Class
    Private msTitle As String
    ''' <summary>
    ''' Builds the title, runs the search and closes Excel right away, so no Excel process stays
    ''' open while the results are shown.
    ''' </summary>
    Public Sub Search(ByVal pFileName As String, _
                     pLstSheet As List(Of String), _
                     pText As String, _
                     ByVal pFindCell As Boolean, _
                     ByVal pFindShape As Boolean, _
                     ByVal pFindComment As Boolean, _
                     ByVal pFindFormulas As Boolean, _
                     ByVal pFindLink As Boolean, _
                     Optional ByVal pFindValidation As Boolean = False, _
                     Optional ByVal pFindName As Boolean = False)

        mFileName = pFileName
        msTitle = IO.Path.GetFileName(mFileName)
        ' The target labels always follow a fixed order, not the order of the parameters. For
        ' example, file "a.xlsx", text "abc", with cells and comments selected, gives "a.xlsx
        ' 検索文字：abc 対象： セル コメント". An empty text leaves out the 検索文字 part.
        If pText <> "" Then
            msTitle = msTitle & " 検索文字：" & pText
        End If
        msTitle = msTitle & " 対象："

        If pFindCell Then
            msTitle = msTitle & " セル"
        End If

        If pFindComment Then
            msTitle = msTitle & " コメント"
        End If
        If pFindShape Then
            msTitle = msTitle & " 図形"
        End If
        If pFindLink Then
            msTitle = msTitle & " リンク"
        End If
        If pFindFormulas Then
            msTitle = msTitle & " 式"
        End If
        If pFindValidation Then
            msTitle = msTitle & " 入力規則"
        End If

        If pFindName Then
            msTitle = msTitle & " 別名"
        End If
        Me.Text = msTitle

        '検索する
        mExcel = New clsLibExcel
        ' Find returns whatever it has collected so far, even when the user cancels or an error
        ' occurs. The list is never Nothing here.
        mLstFindResult = Find(pFileName, _
                              pLstSheet, _
                            pText, pFindCell, pFindShape, pFindComment, pFindFormulas, pFindLink, pFindValidation, pFindName)
        ' The workbook is already closed inside Find. Closing the application here and then asking
        ' for a collection lets the COM wrappers from the search be released before the user sees
        ' the form.
        mExcel.closeApp()
        GC.Collect()

    End Sub

    ''' <summary>
    ''' If there are no hits, it shows an error box and returns without ever showing the form.
    ''' Otherwise it shows the form first and then adds one row per hit, with a wait cursor.
    ''' </summary>
    Public Sub ShowResult()
        Me.StartPosition = FormStartPosition.CenterParent
        lbl検索件数.Text = 0
        rdo区切り_タブ.Checked = True


        If mLstFindResult.Count = 0 Then
            MessageBox.Show(Me, "検索結果に一致する条件は見つかりません。", "文字検索", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If

        Try
            Me.Show()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            lvwFindResult.BeginUpdate()
            ' Column order for each row: file name, sheet, folder, hidden mark, type label, object
            ' name, address, value, formula, remarks. The copy and sort handlers work on exactly
            ' these sub-item positions.
            For Each find As FindResult In mLstFindResult
                Dim lvwItem As ListViewItem = New ListViewItem
                lvwItem.Tag = find
                lvwItem.Text = IO.Path.GetFileName(mFileName)
                lvwItem.SubItems.Add(find.SheetName)
                lvwItem.SubItems.Add(IO.Path.GetDirectoryName(mFileName))
                ' "*" marks a hit on a sheet that is not fully visible. The double-click handler
                ' asks before it shows such a sheet.
                If find.Visible Then
                    lvwItem.SubItems.Add("")
                Else
                    lvwItem.SubItems.Add("*")
                End If

                Select Case find.Type
                    Case TypeEnum.Cell
                        lvwItem.SubItems.Add("セル")
                    Case TypeEnum.Shape
                        lvwItem.SubItems.Add("図形")
                    Case TypeEnum.Comment
                        lvwItem.SubItems.Add("コメント")
                    Case TypeEnum.Formulas
                        lvwItem.SubItems.Add("数式")
                    Case TypeEnum.Link
                        lvwItem.SubItems.Add("リンク")
                    Case TypeEnum.Validation
                        lvwItem.SubItems.Add("入力規則")
                    Case TypeEnum.Name
                        lvwItem.SubItems.Add("名前定義")
                End Select
                lvwItem.SubItems.Add(find.ObjectName)
                lvwItem.SubItems.Add(find.Address)
                lvwItem.SubItems.Add(find.Value)
                lvwItem.SubItems.Add(find.Formulas)
                lvwItem.SubItems.Add(find.Remarks)
                lvwFindResult.Items.Add(lvwItem)
            Next

            lvwFindResult.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)

        Finally
            ' This runs even if filling the list fails partway, so the count label shows the rows
            ' actually added, and the pending BeginUpdate is always ended.
            lbl検索件数.Text = lvwFindResult.Items.Count
            lvwFindResult.EndUpdate()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts Excel again for each jump, because Search closed it after searching. Any error is
    ''' shown in full in a message box, and the handler returns.
    ''' </summary>
    Private Sub lvwFindResult_DoubleClick(sender As Object, e As EventArgs) Handles lvwFindResult.DoubleClick
        Dim find As FindResult = DirectCast(lvwFindResult.SelectedItems(0).Tag, FindResult)
        Dim oExcelApp As Object = Nothing
        Dim oBook As Object = Nothing
        Try
            If Not mExcel.createApp() Then
                Return
            End If
            oExcelApp = mExcel.getAppObject
            Dim filename = System.IO.Path.GetFullPath(mFileName)
            ' The book is opened read-only with link updates turned off, so jumping to a hit never
            ' changes the file and raises no link prompts.
            oBook = oExcelApp.Workbooks.Open(FileName:=filename, UpdateLinks:=0, ReadOnly:=True)

            If oBook Is Nothing Then
                MessageBox.Show(Me, "ファイルを開けませんでした。" & vbCrLf & "[" & filename & "]", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

                Return
            End If

            ' The prompt comes after the book is opened. Answering No returns before Excel is made
            ' visible, and quits an Excel that no earlier jump has shown, so the book does not stay
            ' open in it.
            If Not find.Visible AndAlso MsgBox("隠しシートですが隠しシートを表示して開きますか？", MsgBoxStyle.YesNo, Nothing) <> MsgBoxResult.Yes Then
                If Not oExcelApp.Visible Then mExcel.closeApp()
                Return
            End If
            oExcelApp.Visible = True

            Dim oSheet As Object = oBook.Worksheets.Item(find.SheetName)
            ' A hidden sheet cannot be activated, so it is shown first, as the prompt above says.
            oSheet.Visible = True
            oSheet.Activate()

            ' The "$" signs are removed before Range is used. "$B$3" becomes "B3", which selects
            ' the hit cell, or a shape's top-left cell.
            oBook.ActiveSheet.Range(find.Address.Replace("$", "")).Select()
            ' A shape hit first selects its top-left cell, then the shape whose name matches. If
            ' no shape has that name, the cell stays selected.
            If find.Type = TypeEnum.Shape Then
                For Each oShape In oBook.ActiveSheet.Shapes
                    If oShape.Name.Equals(find.ObjectName) Then
                        oShape.Select()
                        Exit For
                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Builds one text line per row and puts it on the clipboard. The separator is a tab or a
    ''' comma, as the radio buttons choose. Each field is wrapped in double quotes when the check
    ''' box is set.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        If lvwFindResult.Items.Count = 0 Then
            Return
        End If
        Dim sb As New StringBuilder
        For Each lvwItem As ListViewItem In lvwFindResult.Items
            Dim i As Integer = 0
            ' SubItems also holds the item's own text at index 0, so the file name column is the
            ' first field.
            For Each subItem As ListViewItem.ListViewSubItem In lvwItem.SubItems
                If chkダブルコーティション.Checked Then
                    sb.Append("""" & subItem.Text & """")
                Else
                    sb.Append(subItem.Text)
                End If
                ' A separator goes between fields and CRLF after the last one. For example, fields
                ' a and b in tab mode give a, tab, b, CRLF. With quoting on, they give "a", tab,
                ' "b", CRLF.
                If i < lvwItem.SubItems.Count - 1 Then
                    If rdo区切り_タブ.Checked Then
                        sb.Append(vbTab)
                    Else
                        sb.Append(",")
                    End If
                Else
                    sb.Append(vbCrLf)
                End If
                i += 1
            Next
        Next
        Clipboard.SetText(sb.ToString)
        MessageBox.Show(Me, "結果をコピーしました。")
    End Sub

    Private Sub btn閉じる_Click(sender As Object, e As EventArgs) Handles btn閉じる.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting ListViewItemSorter makes the list view sort at once, using a new comparer for the
    ''' clicked column.
    ''' </summary>
    Private Sub lvwFindResult_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwFindResult.ColumnClick
        mSortFlg = Not mSortFlg
        lvwFindResult.ListViewItemSorter = New ListViewItemComparer(e.Column, mSortFlg)
    End Sub
    ''' <summary>
    ''' Sorts list view rows by the text of one sub-item. The direction is fixed when the comparer
    ''' is created.
    ''' </summary>
    Class ListViewItemComparer
        Implements System.Collections.IComparer

        Private col As Integer = 0
        Private p_sortFlag As Boolean
        ''' <summary>
        ''' [NoArgConstructor]
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' [OverloadingConstructor]
        ''' </summary>
        ''' <param name="column">Int32</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal column As Integer, iFlag As Boolean)
            col = column
            p_sortFlag = iFlag
        End Sub
        ''' <summary>
        ''' [noApplicationDescription]
        ''' </summary>
        ''' <param name="x">Object</param>
        ''' <param name="y">Object</param>
        ''' <returns>Int32</returns>
        ''' <remarks></remarks>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                        Implements System.Collections.IComparer.Compare
            ' The comparison is a culture-aware string compare, even for numbers. So "10" sorts
            ' before "9", and the Excel addresses sort as text.
            Dim ret As Integer = String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                                CType(y, ListViewItem).SubItems(col).Text)

            ' True keeps the String.Compare result, which is ascending. False negates it, which is
            ' descending.
            If Me.p_sortFlag Then
                Return ret
            Else
                Return ret * -1
            End If
        End Function

    End Class

    ''' <summary>
    ''' Opens the workbook read-only in a hidden Excel and checks each sheet named in lstSheet,
    ''' running each enabled kind of search in a fixed order. A progress window can cancel between
    ''' steps. Whatever was collected up to a cancel or an error is returned. The book is closed in
    ''' every case.
    ''' </summary>
    Private Function Find(pstrFileName As String, ByVal lstSheet As List(Of String), ByVal value As String _
                              , ByVal findCell As Boolean _
                              , ByVal findShape As Boolean _
                              , ByVal findComment As Boolean _
                              , ByVal findFormulas As Boolean _
                              , ByVal findLink As Boolean _
                              , ByVal pFindValidation As Boolean _
                          , ByVal pFindName As Boolean _
                          ) As List(Of FindResult)
        'Find File
        Dim lstRet As New List(Of FindResult)
        ' Shared by every FindCell call, across all sheets and search kinds, so one cell gives at
        ' most one hit for each kind of look-in.
        Dim dicRet As New Dictionary(Of String, FindResult)

        Dim oExcelApp As Object = Nothing
        Dim oBook As Object = Nothing
        Dim oSheet As Object = Nothing
        Dim oTextBox As Object = Nothing
        Dim oHyperlink As Object = Nothing
        Dim oCell As Object = Nothing

        Dim dicName As New Dictionary(Of String, String)

        'frmInfo
        Dim frmInfo As frmInfo = Nothing
        Dim MSG As String = ""
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' This window is the progress display. Its cancel button sets the flag that chkCancel
            ' reads.
            frmInfo = New frmInfo
            With frmInfo
                .StartPosition = FormStartPosition.CenterScreen
                .ShowInTaskbar = True
                .Text = "検索処理中.... [" & pstrFileName & "]"
                .lbl状態.Text = ""
                .lbl件数.Text = ""
                .lbl詳細.Text = "準備中..."
                .btnキャンセル.Text = "検索中止"
                .Show()
                .Refresh()
            End With

            ' If Excel cannot be started, an empty list comes back. The Finally block below still
            ' closes the progress window.
            If Not mExcel.createApp() Then
                Return lstRet
            End If
            oExcelApp = mExcel.getAppObject
            Dim filename = System.IO.Path.GetFullPath(pstrFileName)
            ' IgnoreReadOnlyRecommended stops Excel from asking about the file's read-only
            ' recommendation, so the search can run without stopping.
            oBook = oExcelApp.Workbooks.Open(FileName:=filename, UpdateLinks:=0, ReadOnly:=True, IgnoreReadOnlyRecommended:=True)

            If oBook Is Nothing Then
                MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & filename & "]")

                Return lstRet
            End If

            '指定のシートがあるかどうか
            For Each oSheet In oBook.Worksheets
                ' List.Contains compares sheet names exactly, case included. Sheets not in
                ' lstSheet are skipped entirely.
                If lstSheet.Contains(oSheet.Name) = False Then
                Else
                    MSG = pstrFileName & vbCrLf
                    MSG = MSG & "シート名：" & oSheet.Name

                    If findCell Then
                        With frmInfo
                            .lbl詳細.Text = MSG & vbCrLf & "セル検索中..."
                            .Refresh()
                            ' Returning inside the Try still runs the Finally block, so a cancel
                            ' closes the progress window and the workbook.
                            If chkCancel(frmInfo) Then Return lstRet
                        End With
                        ' Cell values, comments and formulas all go through FindCell. Only the
                        ' look-in argument differs, and it decides the hit type and the key used
                        ' to drop duplicates.
                        Me.FindCell(oSheet, value, XlFindLookIn.xlValues, dicName, lstRet, dicRet)

                    End If
                    If findShape Then
                        With frmInfo
                            .lbl詳細.Text = MSG & vbCrLf & "図形検索中..."
                            .Refresh()
                            If chkCancel(frmInfo) Then Return lstRet
                        End With
                        ' Only the sheet's TextBoxes are searched. A text box is skipped if
                        ' reading its text throws, if the text is empty, or if the box is hidden.
                        ' Shape hits are not checked for duplicates.
                        For Each oTextBox In oSheet.TextBoxes
                            Dim strValue As String = ""
                            Try
                                strValue = oTextBox.Text
                            Catch ex As Exception
                                Continue For
                            End Try
                            If String.IsNullOrEmpty(strValue) Then
                                Continue For
                            End If
                            If Not oTextBox.Visible Then
                                Continue For
                            End If
                            If strValue.IndexOf(value) >= 0 Then
                                Dim shp As New FindResult
                                shp.SheetName = oSheet.Name
                                ' Excel's visible state equals True (-1), while the hidden and
                                ' very-hidden states do not. So both kinds of hidden sheet set
                                ' Visible to False.
                                shp.Visible = (oSheet.Visible = True)
                                shp.ObjectName = oTextBox.Name
                                shp.Address = oTextBox.TopLeftCell.Address
                                shp.Value = strValue
                                shp.Type = TypeEnum.Shape
                                lstRet.Add(shp)
                            End If
                        Next

                    End If
                    If findComment Then
                        With frmInfo
                            .lbl詳細.Text = MSG & vbCrLf & "コメント検索中..."
                            .Refresh()
                            If chkCancel(frmInfo) Then Return lstRet
                        End With
                        Me.FindCell(oSheet, value, XlFindLookIn.xlComments, dicName, lstRet, dicRet)

                    End If
                    If findFormulas Then
                        With frmInfo
                            .lbl詳細.Text = MSG & vbCrLf & "式検索中..."
                            .Refresh()
                            If chkCancel(frmInfo) Then Return lstRet
                        End With
                        Me.FindCell(oSheet, value, XlFindLookIn.xlFormulas, dicName, lstRet, dicRet)

                    End If

                    If findLink Then
                        With frmInfo
                            .lbl詳細.Text = MSG & vbCrLf & "リンク検索中..."
                            .Refresh()
                            If chkCancel(frmInfo) Then Return lstRet
                        End With
                        For Each oHyperlink In oSheet.Hyperlinks
                            ' Address and SubAddress are joined with nothing between them. For
                            ' example, "data.xlsx" and "Sheet1!A1" give "data.xlsxSheet1!A1", and
                            ' the search text is matched against that whole string.
                            Dim address As String = oHyperlink.Address
                            If String.IsNullOrEmpty(address) Then
                                address = String.Empty
                            End If
                            If Not String.IsNullOrEmpty(oHyperlink.SubAddress) Then
                                address = address & oHyperlink.SubAddress
                            End If
                            If String.IsNullOrEmpty(address) Then
                                Continue For
                            End If
                            ' The link match ignores case, but Like also treats *, ?, # and [ in
                            ' the search text as wildcards. Shape text above is matched
                            ' case-sensitively with IndexOf instead.
                            If Not address.ToLower Like "*" & value.ToLower & "*" Then
                                Continue For
                            End If
                            '見つかった場合
                            Dim cel As New FindResult
                            cel.SheetName = oSheet.Name
                            cel.Visible = (oSheet.Visible = True)
                            ' ObjectName is filled only when dicName holds this address. Otherwise
                            ' it stays Nothing.
                            If dicName.ContainsKey(oHyperlink.Range.Address) Then
                                cel.ObjectName = dicName.Item(oHyperlink.Range.Address)
                            End If

                            cel.Address = oHyperlink.Range.Address
                            cel.Value = address
                            cel.Type = TypeEnum.Link
                            lstRet.Add(cel)

                        Next
                    End If

                    If pFindValidation Then
                        ' Every cell of the used range is visited, whatever the search text is. So
                        ' this step reports every cell that has an input rule, and it checks for
                        ' cancel at each cell.
                        For Each oCell In oSheet.UsedRange.Cells
                            If oCell.Validation Is Nothing Then
                            Else
                                Dim ObjName As String = oSheet.Name & oCell.Address
                                Dim cel As New FindResult

                                Try
                                    With frmInfo
                                        .lbl詳細.Text = MSG & vbCrLf & "入力規則検索中[" & oCell.Address.ToString.Replace("$", "") & "]..."
                                        .Refresh()
                                        If chkCancel(frmInfo) Then Return lstRet
                                    End With

                                    ' Reading Validation.Type raises a COM error on a cell that
                                    ' has no rule, and such cells are skipped. Only the date,
                                    ' decimal, text-length and list rules get a label; any other
                                    ' rule gets an empty one.
                                    Select Case oCell.Validation.Type
                                        Case XlDVType.xlValidateDate
                                            cel.Remarks = "日付"
                                        Case XlDVType.xlValidateDecimal
                                            cel.Remarks = "数値"
                                        Case XlDVType.xlValidateTextLength
                                            cel.Remarks = "長さ指定"
                                        Case XlDVType.xlValidateList
                                            cel.Remarks = "リスト"
                                        Case Else
                                            cel.Remarks = ""
                                    End Select

                                Catch ex As System.Runtime.InteropServices.COMException
                                    Continue For
                                End Try

                                cel.SheetName = oSheet.Name
                                cel.Visible = (oSheet.Visible = True)
                                If dicName.ContainsKey(ObjName) Then
                                    cel.ObjectName = dicName.Item(ObjName)
                                End If

                                cel.Address = oCell.Address
                                cel.Value = ""
                                cel.Type = TypeEnum.Validation

                                lstRet.Add(cel)

                            End If

                        Next

                    End If

                End If
            Next

            ' Runs once per workbook after the sheet loop. It lists every defined name whose
            ' target is a range, whatever the search text or the sheet selection.
            If pFindName Then
                MSG = pstrFileName
                With frmInfo
                    .lbl詳細.Text = MSG & vbCrLf & "別名検索中..."
                    .Refresh()
                    If chkCancel(frmInfo) Then Return lstRet
                End With
                For Each oName In oBook.Names
                    Try
                        Dim cel As New FindResult
                        ' RefersToRange raises a COM error for names that point to something other
                        ' than a range. Such names are skipped.
                        cel.SheetName = oName.RefersToRange.Worksheet.Name
                        cel.Visible = (oBook.Worksheets.Item(cel.SheetName).Visible = True)
                        cel.ObjectName = oName.Name
                        cel.Address = oName.RefersToRange.Address
                        cel.Value = ""
                        cel.Type = TypeEnum.Name
                        lstRet.Add(cel)
                    Catch ex As System.Runtime.InteropServices.COMException
                        Continue For
                    End Try
                Next

            End If
        Catch ex As Exception
            MsgBox("エラー：" & ex.ToString)
        Finally
            ' The Saved flag and SaveChanges:=False close the read-only book without a save
            ' prompt. The COM objects are released whether or not the close succeeds.
            If Not frmInfo Is Nothing Then
                frmInfo.umEnd()
                frmInfo = Nothing
            End If
            Try
                CLib.s_ReleaseComObject(oCell)
                CLib.s_ReleaseComObject(oSheet)
                If Not oBook Is Nothing Then
                    oBook.Saved = True
                    oBook.Close(SaveChanges:=False)
                End If
            Catch ex As Exception
                CLib.s_ReleaseComObject(oCell)
                CLib.s_ReleaseComObject(oSheet)
                CLib.s_ReleaseComObject(oBook)
            Finally
                CLib.s_ReleaseComObject(oCell)
                CLib.s_ReleaseComObject(oSheet)
                CLib.s_ReleaseComObject(oBook)
            End Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

        Return lstRet
    End Function
    ''' <summary>
    ''' Walks every match in the sheet's used range for one look-in kind, turning each into a hit.
    ''' Matches already recorded in dicRet for the same kind are skipped, and so are formula matches
    ''' that have no formula.
    ''' </summary>
    Private Sub FindCell(ByVal oSheet As Object, _
                                     ByVal value As String, _
                                     ByVal lookIn As XlFindLookIn, _
                                     ByVal dicName As Dictionary(Of String, String), _
                                     ByRef lstRet As List(Of FindResult), _
                                     ByRef dicRet As Dictionary(Of String, FindResult))

        Dim oFindObj As Object = Nothing

        ' xlPart matches the text anywhere in the cell. Case sensitivity and other options are not
        ' passed, so Excel's own Find settings apply to them.
        oFindObj = oSheet.UsedRange.Find(What:=value, _
                                         lookIn:=lookIn, _
                                         LookAt:=XlLookAt.xlPart)
        If oFindObj Is Nothing Then
            Return
        End If
        ' FindNext wraps around to the first match again, so the loop stops when it gets back to
        ' this address.
        Dim firstAddress As String = oFindObj.Address
        Do
            Try
                ' The look-in value is joined as its number, then the sheet name and address. So
                ' the same cell found by value and by formula gives two separate keys and two
                ' hits.
                Dim key As String = lookIn & ":" & oSheet.Name & oFindObj.Address
                Dim cel As New FindResult
                cel.SheetName = oSheet.Name
                cel.Visible = (oSheet.Visible = True)
                If dicName.ContainsKey(key) Then
                    cel.ObjectName = dicName.Item(key)
                End If

                cel.Address = oFindObj.Address
                If lookIn = XlFindLookIn.xlComments Then
                    cel.Value = oFindObj.Comment.Text
                Else
                    ' The value is turned into text for the result. A cell whose value cannot
                    ' become a string throws, and that hit is left out.
                    cel.Value = oFindObj.Value
                End If

                Select Case lookIn
                    Case XlFindLookIn.xlValues
                        cel.Type = TypeEnum.Cell
                    Case XlFindLookIn.xlComments
                        cel.Type = TypeEnum.Comment
                    Case XlFindLookIn.xlFormulas
                        cel.Type = TypeEnum.Formulas
                End Select
                ' Every FindCell hit carries the cell's formula text when Excel returns one, not
                ' only the formula hits.
                If oFindObj.Formula IsNot Nothing Then
                    cel.Formulas = oFindObj.Formula
                End If

                ' For formula searches, a cell with an empty formula text gives no hit. Keys are
                ' added only together with their hit, so a skipped cell can still be recorded
                ' later under another look-in kind.
                If Not dicRet.ContainsKey(key) Then
                    If lookIn = XlFindLookIn.xlFormulas AndAlso String.IsNullOrEmpty(cel.Formulas) Then
                    Else
                        lstRet.Add(cel)
                        dicRet.Add(key, cel)
                    End If
                    
                End If
            Catch ex As Exception
                ' A hit that cannot be read is left out; the search still goes on past it below.
            End Try
            ' Each FindNext call continues from the last match found, even one whose hit was not
            ' read.
            oFindObj = oSheet.UsedRange.FindNext(After:=oFindObj)
            If oFindObj Is Nothing Then
                Exit Do
            End If
            If firstAddress.Equals(oFindObj.Address) Then
                Exit Do
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Returns True only if the cancel button was pressed and the user then confirmed. Answering No
    ''' clears the flag, so the search goes on.
    ''' </summary>
    Private Function chkCancel(ByVal frmInfo As frmInfo) As Boolean

        ' Lets the progress window handle clicks that are waiting, so a press of the cancel button
        ' can set gbCancelFlg before it is checked.
        System.Windows.Forms.Application.DoEvents()
        If Not frmInfo.gbCancelFlg Then
            'キャンセルされていない
            Return False
        End If

        If MsgBox("終了しますか？", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
            Return True
        End If

        ' The flag is cleared so that a later check does not ask again until the button is pressed
        ' again.
        frmInfo.gbCancelFlg = False
        frmInfo.lblComment.Text = ""
        frmInfo.Refresh()

        Return False
    End Function


End Class
