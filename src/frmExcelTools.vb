''' <summary>
''' Presents a grid menu of Excel tool functions and opens the matching tool form when a row is run.
''' The Load handler fills each row with a name, a description and a 実行 button label, using E_機能
''' values as row indices, so row order and enum values must stay in step. A button click or a
''' double-click passes the row index to doAction, which creates the form for that index and shows
''' it. Row headers are custom-painted with 1-based row numbers, and the exit button and the exit
''' menu item both close the form through the same handler.
''' </summary>
Public Class frmExcelTools

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' All event wiring happens here rather than through Handles clauses, so a handler left out
        ' of this list never fires.
        AddHandler MyBase.Load, AddressOf EV_Form_Load
        AddHandler MyBase.FormClosing, AddressOf EV_Form_FormClosing
        AddHandler btn終了.Click, AddressOf EV_btn終了_Click
        AddHandler grd機能.CellContentClick, AddressOf EV_grd機能_CellContentClick
        AddHandler grd機能.CellPainting, AddressOf EV_grd機能_CellPainting
        AddHandler grd機能.DoubleClick, AddressOf EV_grd機能_DoubleClick
        AddHandler mnu終了.Click, AddressOf EV_mnu終了_Click
        AddHandler mnuﾊﾞｰｼﾞｮﾝ情報.Click, AddressOf EV_mnuﾊﾞｰｼﾞｮﾝ情報_Click
    End Sub

#Region "定数"
    '★機能定数
    Private Enum E_機能 As Integer
        シートランチャー = 0
        目次シート作成 = 1
        目次ファイル作成 = 2
        シート情報管理 = 3
        ブック内文字検索 = 4
        設定抽出 = 5
        シート内カーソル位置一括設定 = 6
        シート一括設定 = 7
    End Enum
#End Region

#Region "フォームイベント"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EV_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        With grd機能
            .Font = New Font(Me.Font, Me.Font.Style Or FontStyle.Bold)
            ' Rows are addressed by E_機能 values used as indices, so row 3 holds シート管理 and
            ' doAction(3) opens that tool; rows whose cells are never filled stay blank.
            .RowCount = 10

            .Rows(E_機能.シートランチャー).Cells(0).Value = "シートランチャー"
            .Rows(E_機能.シートランチャー).Cells(1).Value = "複数ファイルよりシート一覧を表示します。" & vbCrLf & _
                                                                  "シート一覧より対象シートを表示できます。"
            .Rows(E_機能.シートランチャー).Cells(2).Value = "実行"


            .Rows(E_機能.目次シート作成).Cells(0).Value = "目次シート作成"
            .Rows(E_機能.目次シート作成).Cells(1).Value = "対象ブックに目次シートを追加し、" & vbCrLf & _
                                                                  "ブック内にあるシートの一覧を作成します。"
            .Rows(E_機能.目次シート作成).Cells(2).Value = "実行"


            .Rows(E_機能.目次ファイル作成).Cells(0).Value = "目次ファイル作成"
            .Rows(E_機能.目次ファイル作成).Cells(1).Value = "複数ファイルよりシート一覧を取得し、" & vbCrLf & _
                                                                  "新規ファイルにシートの一覧を作成します。"
            .Rows(E_機能.目次ファイル作成).Cells(2).Value = "実行"


            .Rows(E_機能.シート情報管理).Cells(0).Value = "シート管理"
            .Rows(E_機能.シート情報管理).Cells(1).Value = "シート情報の各種設定を行います。" & vbCrLf & _
                                                                  "（名称変更、並べ替え、表示／非表示、色設定）"
            .Rows(E_機能.シート情報管理).Cells(2).Value = "実行"

            .Rows(E_機能.ブック内文字検索).Cells(0).Value = "文字検索"
            .Rows(E_機能.ブック内文字検索).Cells(1).Value = "セル内のテキストはもちろん、図形やコメントも対象にした文字検索を行います。"
            .Rows(E_機能.ブック内文字検索).Cells(2).Value = "実行"

            .Rows(E_機能.設定抽出).Cells(0).Value = "設定抽出"
            .Rows(E_機能.設定抽出).Cells(1).Value = "セルに設定された書式（式、リンク、別名、入力規則等）を抽出します。"
            .Rows(E_機能.設定抽出).Cells(2).Value = "実行"

            .Rows(E_機能.シート内カーソル位置一括設定).Cells(0).Value = "カーソル位置一括設定"
            .Rows(E_機能.シート内カーソル位置一括設定).Cells(1).Value = "複数ファイルに対して一括してアクティブなシート位置、セル位置（A1セル等）を設定します。"
            .Rows(E_機能.シート内カーソル位置一括設定).Cells(2).Value = "実行"

        End With

    End Sub

    ''' <summary>
    ''' フォームクロース
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EV_Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
    End Sub

#End Region

#Region "閉じるボタン"
    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EV_btn終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#End Region

#Region "機能グリッド"
    ''' <summary>
    ''' 機能グリッドの実行ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EV_grd機能_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' Matched by column Name, so renaming the Button column stops every run button. A click on
        ' the column header comes with row -1 and runs nothing.
        If dgv.Columns(e.ColumnIndex).Name = "Button" And e.RowIndex >= 0 Then
            '機能がある場合
            If dgv.Rows(e.RowIndex).Cells(1).Value <> "" Then
                doAction(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 機能を実行
    ''' </summary>
    ''' <param name="actNo"></param>
    ''' <remarks></remarks>
    Private Sub doAction(ByVal actNo As Integer)
        Dim Frm As System.Windows.Forms.Form = Nothing

        ' actNo is a grid row index compared against E_機能 values; any index that assigns no form
        ' leaves Frm as Nothing, and nothing is opened.
        Select Case actNo
            Case E_機能.シートランチャー
                Frm = New frmシートランチャー()
            Case E_機能.目次シート作成
                Frm = New frm目次シート作成()
            Case E_機能.目次ファイル作成
                Frm = New frm目次ファイル作成()
            Case E_機能.シート情報管理
                Frm = New frmシート管理()
            Case E_機能.ブック内文字検索
                Frm = New frm文字検索()
            Case E_機能.設定抽出
                Frm = New frm設定抽出()
            Case E_機能.シート内カーソル位置一括設定
                Frm = New frmシート内カーソル位置一括設定()
            Case E_機能.シート一括設定
            Case Else
                Frm = Nothing
        End Select

        If Not Frm Is Nothing Then
            ' Show is modeless and each run creates a new instance, so several tool windows can
            ' stay open beside this menu at once.
            Frm.Show()
        End If
    End Sub

    Private Sub EV_grd機能_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' A negative column index means the row header cell; column header cells come with row -1
        ' and keep the grid's default painting.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            '背景描画矩形
            Dim rect As Rectangle = e.CellBounds
            ' Shrinking the rectangle by 2 pixels on every side keeps the number off the header
            ' border.
            rect.Inflate(-2, -2)

            '行番号描画
            TextRenderer.DrawText(e.Graphics,
                    (e.RowIndex + 1).ToString(), e.CellStyle.Font,
                    rect, e.CellStyle.ForeColor,
                    TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            ' Setting Handled stops the grid from painting the header again over the drawn number;
            ' row index 0 thus shows "1".
            e.Handled = True

        End If
    End Sub

    Private Sub EV_mnu終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passing Nothing works because the button handler only calls Me.Close and never reads its
        ' arguments.
        EV_btn終了_Click(Nothing, Nothing)
    End Sub

    Private Sub EV_mnuﾊﾞｰｼﾞｮﾝ情報_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Frm As New frmVersionInfo
        ' ShowDialog blocks this form until the version window closes, unlike the modeless tool
        ' forms.
        Frm.ShowDialog()
    End Sub

    Private Sub EV_grd機能_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unlike the button click, this path skips the blank-description check, so it relies on
        ' doAction opening nothing for indices without a form.
        doAction(grd機能.CurrentRow.Index)
    End Sub

#End Region

End Class
