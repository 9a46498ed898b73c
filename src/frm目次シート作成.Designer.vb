<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm目次シート作成
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm目次シート作成))
        Me.btnファイルに目次シート追加 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnシート一覧更新 = New System.Windows.Forms.Button()
        Me.chk非表示 = New System.Windows.Forms.CheckBox()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtシート名 = New System.Windows.Forms.TextBox()
        Me.txt備考2_列 = New System.Windows.Forms.TextBox()
        Me.txt備考1_列 = New System.Windows.Forms.TextBox()
        Me.txt列 = New System.Windows.Forms.TextBox()
        Me.txt備考2_行 = New System.Windows.Forms.TextBox()
        Me.txt備考1_行 = New System.Windows.Forms.TextBox()
        Me.txt行 = New System.Windows.Forms.TextBox()
        Me.chkバックアップを作成する = New System.Windows.Forms.CheckBox()
        Me.chk付加情報 = New System.Windows.Forms.CheckBox()
        Me.chkシートに連番を設定 = New System.Windows.Forms.CheckBox()
        Me.chk戻るリンク作成 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblシート名 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lstシート一覧 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtファイル名 = New System.Windows.Forms.TextBox()
        Me.btn選択シート削除 = New System.Windows.Forms.Button()
        Me.btn開く = New System.Windows.Forms.Button()
        Me.btn参照 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.SuspendLayout
        '
        'btnファイルに目次シート追加
        '
        Me.btnファイルに目次シート追加.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnファイルに目次シート追加.Location = New System.Drawing.Point(449, 3)
        Me.btnファイルに目次シート追加.Name = "btnファイルに目次シート追加"
        Me.btnファイルに目次シート追加.Size = New System.Drawing.Size(104, 29)
        Me.btnファイルに目次シート追加.TabIndex = 2
        Me.btnファイルに目次シート追加.Text = "目次シート作成"
        Me.btnファイルに目次シート追加.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnシート一覧更新)
        Me.Panel1.Controls.Add(Me.chk非表示)
        Me.Panel1.Controls.Add(Me.btn閉じる)
        Me.Panel1.Controls.Add(Me.btnファイルに目次シート追加)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 433)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(619, 39)
        Me.Panel1.TabIndex = 2
        '
        'btnシート一覧更新
        '
        Me.btnシート一覧更新.Location = New System.Drawing.Point(4, 4)
        Me.btnシート一覧更新.Name = "btnシート一覧更新"
        Me.btnシート一覧更新.Size = New System.Drawing.Size(100, 28)
        Me.btnシート一覧更新.TabIndex = 0
        Me.btnシート一覧更新.Text = "シート一覧更新"
        Me.btnシート一覧更新.UseVisualStyleBackColor = true
        '
        'chk非表示
        '
        Me.chk非表示.AutoSize = true
        Me.chk非表示.Location = New System.Drawing.Point(108, 12)
        Me.chk非表示.Name = "chk非表示"
        Me.chk非表示.Size = New System.Drawing.Size(131, 16)
        Me.chk非表示.TabIndex = 1
        Me.chk非表示.Text = "非表示のシートも対象"
        Me.chk非表示.UseVisualStyleBackColor = true
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(556, 3)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 29)
        Me.btn閉じる.TabIndex = 3
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = true
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 248)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(619, 185)
        Me.Panel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtシート名)
        Me.GroupBox1.Controls.Add(Me.txt備考2_列)
        Me.GroupBox1.Controls.Add(Me.txt備考1_列)
        Me.GroupBox1.Controls.Add(Me.txt列)
        Me.GroupBox1.Controls.Add(Me.txt備考2_行)
        Me.GroupBox1.Controls.Add(Me.txt備考1_行)
        Me.GroupBox1.Controls.Add(Me.txt行)
        Me.GroupBox1.Controls.Add(Me.chkバックアップを作成する)
        Me.GroupBox1.Controls.Add(Me.chk付加情報)
        Me.GroupBox1.Controls.Add(Me.chkシートに連番を設定)
        Me.GroupBox1.Controls.Add(Me.chk戻るリンク作成)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblシート名)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 177)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "目次作成オプション"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(284, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 12)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "COL"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(218, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "ROW"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtシート名
        '
        Me.txtシート名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtシート名.Location = New System.Drawing.Point(108, 20)
        Me.txtシート名.Name = "txtシート名"
        Me.txtシート名.Size = New System.Drawing.Size(495, 19)
        Me.txtシート名.TabIndex = 1
        '
        'txt備考2_列
        '
        Me.txt備考2_列.Location = New System.Drawing.Point(484, 108)
        Me.txt備考2_列.Name = "txt備考2_列"
        Me.txt備考2_列.Size = New System.Drawing.Size(32, 19)
        Me.txt備考2_列.TabIndex = 17
        '
        'txt備考1_列
        '
        Me.txt備考1_列.Location = New System.Drawing.Point(188, 108)
        Me.txt備考1_列.Name = "txt備考1_列"
        Me.txt備考1_列.Size = New System.Drawing.Size(32, 19)
        Me.txt備考1_列.TabIndex = 12
        '
        'txt列
        '
        Me.txt列.Location = New System.Drawing.Point(322, 46)
        Me.txt列.Name = "txt列"
        Me.txt列.Size = New System.Drawing.Size(32, 19)
        Me.txt列.TabIndex = 7
        '
        'txt備考2_行
        '
        Me.txt備考2_行.Location = New System.Drawing.Point(572, 108)
        Me.txt備考2_行.Name = "txt備考2_行"
        Me.txt備考2_行.Size = New System.Drawing.Size(32, 19)
        Me.txt備考2_行.TabIndex = 19
        '
        'txt備考1_行
        '
        Me.txt備考1_行.Location = New System.Drawing.Point(280, 108)
        Me.txt備考1_行.Name = "txt備考1_行"
        Me.txt備考1_行.Size = New System.Drawing.Size(32, 19)
        Me.txt備考1_行.TabIndex = 14
        '
        'txt行
        '
        Me.txt行.Location = New System.Drawing.Point(248, 45)
        Me.txt行.Name = "txt行"
        Me.txt行.Size = New System.Drawing.Size(32, 19)
        Me.txt行.TabIndex = 5
        '
        'chkバックアップを作成する
        '
        Me.chkバックアップを作成する.AutoSize = true
        Me.chkバックアップを作成する.Location = New System.Drawing.Point(8, 132)
        Me.chkバックアップを作成する.Name = "chkバックアップを作成する"
        Me.chkバックアップを作成する.Size = New System.Drawing.Size(351, 16)
        Me.chkバックアップを作成する.TabIndex = 20
        Me.chkバックアップを作成する.Text = "バックアップを作成する。（ファイル名 + _ + yyyyMMddHHmmss + .xls）"
        Me.chkバックアップを作成する.UseVisualStyleBackColor = true
        '
        'chk付加情報
        '
        Me.chk付加情報.AutoSize = true
        Me.chk付加情報.Location = New System.Drawing.Point(8, 88)
        Me.chk付加情報.Name = "chk付加情報"
        Me.chk付加情報.Size = New System.Drawing.Size(176, 16)
        Me.chk付加情報.TabIndex = 9
        Me.chk付加情報.Text = "目次に該当シートの情報を付加"
        Me.chk付加情報.UseVisualStyleBackColor = true
        '
        'chkシートに連番を設定
        '
        Me.chkシートに連番を設定.AutoSize = true
        Me.chkシートに連番を設定.Location = New System.Drawing.Point(8, 68)
        Me.chkシートに連番を設定.Name = "chkシートに連番を設定"
        Me.chkシートに連番を設定.Size = New System.Drawing.Size(118, 16)
        Me.chkシートに連番を設定.TabIndex = 8
        Me.chkシートに連番を設定.Text = "シートに連番を設定"
        Me.chkシートに連番を設定.UseVisualStyleBackColor = true
        '
        'chk戻るリンク作成
        '
        Me.chk戻るリンク作成.AutoSize = true
        Me.chk戻るリンク作成.Location = New System.Drawing.Point(8, 44)
        Me.chk戻るリンク作成.Name = "chk戻るリンク作成"
        Me.chk戻るリンク作成.Size = New System.Drawing.Size(142, 16)
        Me.chk戻るリンク作成.TabIndex = 2
        Me.chk戻るリンク作成.Text = "各シートに戻るリンク作成"
        Me.chk戻るリンク作成.UseVisualStyleBackColor = true
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(520, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "行（ROW）"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(438, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "列(COL)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(227, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "行（ROW）"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(141, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "列(COL)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(160, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "セル位置"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(324, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "備考２に設定するセル"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(24, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "備考１に設定するセル"
        '
        'lblシート名
        '
        Me.lblシート名.AutoSize = true
        Me.lblシート名.Location = New System.Drawing.Point(12, 24)
        Me.lblシート名.Name = "lblシート名"
        Me.lblシート名.Size = New System.Drawing.Size(69, 12)
        Me.lblシート名.TabIndex = 0
        Me.lblシート名.Text = "目次シート名"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lstシート一覧)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtファイル名)
        Me.Panel3.Controls.Add(Me.btn選択シート削除)
        Me.Panel3.Controls.Add(Me.btn開く)
        Me.Panel3.Controls.Add(Me.btn参照)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(619, 248)
        Me.Panel3.TabIndex = 0
        '
        'lstシート一覧
        '
        Me.lstシート一覧.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lstシート一覧.FormattingEnabled = true
        Me.lstシート一覧.ItemHeight = 12
        Me.lstシート一覧.Location = New System.Drawing.Point(7, 93)
        Me.lstシート一覧.Name = "lstシート一覧"
        Me.lstシート一覧.ScrollAlwaysVisible = true
        Me.lstシート一覧.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstシート一覧.Size = New System.Drawing.Size(510, 148)
        Me.lstシート一覧.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ファイル名"
        '
        'txtファイル名
        '
        Me.txtファイル名.AllowDrop = true
        Me.txtファイル名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtファイル名.BackColor = System.Drawing.Color.White
        Me.txtファイル名.Location = New System.Drawing.Point(7, 24)
        Me.txtファイル名.Multiline = true
        Me.txtファイル名.Name = "txtファイル名"
        Me.txtファイル名.Size = New System.Drawing.Size(510, 57)
        Me.txtファイル名.TabIndex = 1
        '
        'btn選択シート削除
        '
        Me.btn選択シート削除.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn選択シート削除.Location = New System.Drawing.Point(520, 92)
        Me.btn選択シート削除.Name = "btn選択シート削除"
        Me.btn選択シート削除.Size = New System.Drawing.Size(93, 28)
        Me.btn選択シート削除.TabIndex = 5
        Me.btn選択シート削除.Text = "選択シート削除"
        Me.btn選択シート削除.UseVisualStyleBackColor = true
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(520, 52)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(92, 27)
        Me.btn開く.TabIndex = 3
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = true
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(520, 24)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(92, 27)
        Me.btn参照.TabIndex = 2
        Me.btn参照.Text = "参照"
        Me.btn参照.UseVisualStyleBackColor = true
        '
        'frm目次シート作成
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(619, 472)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "frm目次シート作成"
        Me.Text = "【EXCEL便利ツール】目次シート作成"
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btnファイルに目次シート追加 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtシート名 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考2_列 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考1_列 As System.Windows.Forms.TextBox
    Friend WithEvents txt列 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考2_行 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考1_行 As System.Windows.Forms.TextBox
    Friend WithEvents txt行 As System.Windows.Forms.TextBox
    Friend WithEvents chkバックアップを作成する As System.Windows.Forms.CheckBox
    Friend WithEvents chk付加情報 As System.Windows.Forms.CheckBox
    Friend WithEvents chkシートに連番を設定 As System.Windows.Forms.CheckBox
    Friend WithEvents chk戻るリンク作成 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblシート名 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lstシート一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents btn選択シート削除 As System.Windows.Forms.Button
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnシート一覧更新 As System.Windows.Forms.Button
    Friend WithEvents chk非表示 As System.Windows.Forms.CheckBox
End Class
