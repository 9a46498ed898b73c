''' <summary>
''' A modal dialog that edits one worksheet's name, tab color and visibility, and exchanges those
''' values through properties that read and write its controls directly. The caller sets ExcelVer,
''' SheetNameList and the initial values before showing it, then reads the properties back after it
''' closes. Forbidden characters are dropped as they are typed. Pressing OK runs checkError, which
''' keeps the dialog open by resetting DialogResult to None when the name is empty, too long, holds
''' a forbidden character or matches a SheetNameList entry. On load, a version below 10 disables the
''' color panel and forces the no-color choice.
''' </summary>
Public Class frmシート管理_シートプロパティ

    ''' <summary>
    ''' Existing names that the entered name is compared against, ignoring case. This must be set
    ''' before OK is pressed, because checkError reads its Length directly.
    ''' </summary>
    Private mstrNameList() As String    ' シート名一覧
    ''' <summary>
    ''' This is only read in the Load handler, so it must be set before the form is shown. The
    ''' default of 0 disables the color panel.
    ''' </summary>
    Private mintExcelVer As Integer   ' バージョン


    ''' <summary>
    ''' Excelのバージョンを設定・取得します。
    ''' </summary>
    Public Property ExcelVer() As Integer
        Get
            Return mintExcelVer
        End Get
        Set(ByVal value As Integer)
            ' １０より前のバージョンはシートの色を指定できない
            mintExcelVer = value
        End Set
    End Property

    ''' <summary>
    ''' シート名を設定・取得します。
    ''' </summary>
    Public Property SheetName() As String
        Get
            Return txtシート名.Text
        End Get
        Set(ByVal value As String)
            ' The text box is the only storage for the name, and checkError validates this same
            ' text.
            txtシート名.Text = value
        End Set
    End Property

    ''' <summary>
    ''' シートタブの色を設定・取得します。
    ''' </summary>
    Public Property SheetTabColor() As Color
        Get
            ' 他と比較するときは IsColor()を使ってください
            If rdo色指定する.Checked Then
                ' The chosen color is kept in the radio button's own BackColor, so the button
                ' serves as both the swatch and the store.
                Return rdo色指定する.BackColor
            Else
                ' Empty stands for "no color specified". The setter maps Empty back to the
                ' unchecked state, so reading a value and writing it back keeps the choice.
                Return Color.Empty
            End If
        End Get
        Set(ByVal value As Color)
            ' 他と比較するときは IsColor()を使ってください
            If value.Equals(Color.Empty) Then
                rdo色指定しない.Checked = True
                ' The swatch is cleared with Transparent. The getter never reads BackColor while
                ' this option is unchecked, so Transparent is never returned.
                rdo色指定する.BackColor = Color.Transparent
            Else
                rdo色指定する.Checked = True
                rdo色指定する.BackColor = value
            End If
            ' The color button's state is set here directly rather than left to the CheckedChanged
            ' handler.
            btnカラー.Enabled = rdo色指定する.Checked
        End Set
    End Property

    ''' <summary>
    ''' シートの表示・非表示設定を取得・設定します。
    ''' </summary>
    ''' <remarks>true:表示 false:非表示</remarks>
    Public Property SheetVisible() As Boolean
        Get
            Return chk表示する.Checked
        End Get
        Set(ByVal value As Boolean)
            chk表示する.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' シート名一覧を取得・設定します。
    ''' </summary>
    Public Property SheetNameList() As String()
        Get
            Return mstrNameList
        End Get
        Set(ByVal value As String())
            mstrNameList = value
        End Set
    End Property

    ' ############################################################
    '   ボタンのクリックイベント
    '
    '   PARAMETER:
    '       (I) sender  : イベント発生元オブジェクト
    '       (O) e       : イベント設定
    '   RETURN:
    '       なし
    '
    ' ############################################################
    Private Sub EV_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnカラー.Click, btnOK.Click
        Try
            Dim objColor As Color

            ' The handler dispatches on the control's Name, so one handler serves both buttons.
            Select Case CType(sender, Control).Name
                Case Me.btnカラー.Name
                    ' The current color is passed in. An Empty result is treated as no change, so
                    ' the existing color is kept.
                    objColor = CLib.dlgColor(SheetTabColor)
                    If Not objColor.Equals(Color.Empty) Then
                        SheetTabColor = objColor
                    End If
                Case Me.btnOK.Name
                    If Not checkError() Then
                        ' Resetting DialogResult to None keeps the dialog open after OK. By this
                        ' point checkError has already shown its message and moved focus.
                        Me.DialogResult = DialogResult.None
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show( _
                    Me, _
                    ex.ToString, _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
            )
        End Try
    End Sub

    ' ############################################################
    '   テキストボックスでのKeyPressイベント
    '
    '   PARAMETER:
    '       (I) sender  : イベント発生元オブジェクト
    '       (O) e       : イベント設定
    '   RETURN:
    '       なし
    '
    ' ############################################################
    Private Sub EV_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtシート名.KeyPress
        Dim intLoopCnt As Integer       ' ループカウンタ

        Try
            If sender Is Me.txtシート名 Then
                For intLoopCnt = 0 To CExcelConst.EXCEL_BAN_CHAR.Length - 1
                    ' StrConv with vbNarrow turns a full-width character into its half-width form,
                    ' so full-width versions of the forbidden characters are blocked too.
                    If StrConv(e.KeyChar, vbNarrow).Equals(CExcelConst.EXCEL_BAN_CHAR(intLoopCnt)) Then
                        ' 禁止文字の時は入力を無効にする
                        e.Handled = True
                        Exit For
                    End If
                Next intLoopCnt
            End If
        Catch ex As Exception
            MessageBox.Show( _
                    Me, _
                    ex.ToString, _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
            )
        End Try
    End Sub


    ' ############################################################
    '   ラジオボタンのCheckedChangedイベント
    '
    '   PARAMETER:
    '       (I) sender  : イベント発生元オブジェクト
    '       (O) e       : イベント設定
    '   RETURN:
    '       なし
    '
    ' ############################################################
    Private Sub EV_RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rdo色指定する.CheckedChanged
        Try
            Select Case CType(sender, Control).Name
                Case Me.rdo色指定する.Name
                    btnカラー.Enabled = rdo色指定する.Checked

            End Select
        Catch ex As Exception
            MessageBox.Show( _
                    Me, _
                    ex.ToString, _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
            )
        End Try
    End Sub

    ' ############################################################
    '   入力内容チェック
    '
    '   PARAMETER:
    '       なし
    '   RETURN:
    '       True:エラーなし False:エラーあり
    '
    ' ############################################################
    Private Function checkError() As Boolean
        Dim intLoopCnt_1 As Integer     ' ループカウンタ
        Dim intLoopCnt_2 As Integer     ' ループカウンタ
        Dim intLoopCnt_3 As Integer     ' ループカウンタ
        Const EXCEL_SHEETNM_SIZE As Integer = CExcelConst.SHEET_NAME_MAX_LENGTH

        ' The checks run in a fixed order: empty, length, forbidden character, then duplicate. The
        ' first failure shows a message, focuses the text box and returns False, so only one
        ' problem is reported at a time.
        If Me.txtシート名.Text.Length = 0 Then
            Call MessageBox.Show( _
                     Me, _
                     "シート名を入力してください。", _
                     "エラー", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Error _
             )
            Me.txtシート名.Focus()
            Return False
        End If

        ' Length counts UTF-16 characters, so a name exactly SHEET_NAME_MAX_LENGTH long passes and
        ' one character more fails.
        If Me.txtシート名.Text.Length > EXCEL_SHEETNM_SIZE Then
            Call MessageBox.Show( _
                     Me, _
                     "シート名は最大" & EXCEL_SHEETNM_SIZE & "文字です。", _
                     "エラー", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Error _
             )
            Me.txtシート名.Focus()
            Me.txtシート名.SelectAll()
            Return False
        End If

        ' 禁止文字が混じっていないかチェック
        For intLoopCnt_1 = 0 To Me.txtシート名.Text.Length - 1
            ' Each character is narrowed and compared against every forbidden entry. This also
            ' catches text that was pasted in, since pasting does not raise KeyPress.
            For intLoopCnt_2 = 0 To CExcelConst.EXCEL_BAN_CHAR.Length - 1
                If StrConv(Me.txtシート名.Text.Substring(intLoopCnt_1, 1), vbNarrow) _
                            .Equals(CExcelConst.EXCEL_BAN_CHAR(intLoopCnt_2)) Then
                    ' 禁止文字の時はエラー
                    Call MessageBox.Show( _
                             Me, _
                             "シート名に""" & Me.txtシート名.Text.Substring(intLoopCnt_1, 1) _
                                     & """は使用できません。", _
                             "エラー", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error _
                     )
                    Me.txtシート名.Focus()
                    ' Only the offending character is selected. For example, if the third
                    ' character is forbidden, SelectionStart becomes 2 and SelectionLength 1.
                    Me.txtシート名.SelectionStart = intLoopCnt_1
                    Me.txtシート名.SelectionLength = 1
                    Return False
                End If
            Next intLoopCnt_2
        Next intLoopCnt_1

        ' 重複チェック
        For intLoopCnt_3 = 0 To Me.mstrNameList.Length - 1
            ' The comparison ignores case, so "Sheet1" and "SHEET1" count as a duplicate.
            If Me.txtシート名.Text.Equals(Me.mstrNameList(intLoopCnt_3), StringComparison.OrdinalIgnoreCase) Then
                Call MessageBox.Show( _
                    Me, _
                    "シート名が重複しています。", _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
                )
                Me.txtシート名.Focus()
                Me.txtシート名.SelectAll()
                Return False
            End If
        Next intLoopCnt_3

        Return True
    End Function

    Private Sub frmシート管理_シートプロパティ_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        ' 10より前のバージョンはシートの色設定を無効にする
        If mintExcelVer < 10 Then
            ' Load runs when the form is first shown, so this overrides any color that was set
            ' through SheetTabColor before then.
            Me.pnlシート色.Enabled = False
            Me.rdo色指定しない.Checked = True
        End If
    End Sub

End Class
