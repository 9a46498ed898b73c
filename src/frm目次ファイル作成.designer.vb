<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm目次ファイル作成
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm目次ファイル作成))
        Me.btn目次ファイル作成 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn閉じる = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txt目次ファイル名 = New System.Windows.Forms.TextBox
        Me.btn一覧のクリア = New System.Windows.Forms.Button
        Me.lstファイル名 = New System.Windows.Forms.ListBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn一覧から削除 = New System.Windows.Forms.Button
        Me.btn目次ファイルを開く = New System.Windows.Forms.Button
        Me.btn開く = New System.Windows.Forms.Button
        Me.btn参照 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chk非表示 = New System.Windows.Forms.CheckBox()
        Me.txt備考2_列 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt備考1_列 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txt備考2_行 = New System.Windows.Forms.TextBox
        Me.txt列 = New System.Windows.Forms.TextBox
        Me.txt行 = New System.Windows.Forms.TextBox
        Me.txt備考1_行 = New System.Windows.Forms.TextBox
        Me.chkバックアップを作成する = New System.Windows.Forms.CheckBox
        Me.chkシートに連番を設定 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chk戻るリンク作成 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk付加情報 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn目次ファイル作成
        '
        Me.btn目次ファイル作成.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn目次ファイル作成.Location = New System.Drawing.Point(446, 3)
        Me.btn目次ファイル作成.Name = "btn目次ファイル作成"
        Me.btn目次ファイル作成.Size = New System.Drawing.Size(104, 29)
        Me.btn目次ファイル作成.TabIndex = 0
        Me.btn目次ファイル作成.Text = "目次ファイル作成"
        Me.btn目次ファイル作成.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn閉じる)
        Me.Panel1.Controls.Add(Me.btn目次ファイル作成)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 437)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(619, 39)
        Me.Panel1.TabIndex = 2
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(556, 3)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 29)
        Me.btn閉じる.TabIndex = 1
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txt目次ファイル名)
        Me.Panel2.Controls.Add(Me.btn一覧のクリア)
        Me.Panel2.Controls.Add(Me.lstファイル名)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btn一覧から削除)
        Me.Panel2.Controls.Add(Me.btn目次ファイルを開く)
        Me.Panel2.Controls.Add(Me.btn開く)
        Me.Panel2.Controls.Add(Me.btn参照)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(619, 437)
        Me.Panel2.TabIndex = 0
        '
        'txt目次ファイル名
        '
        Me.txt目次ファイル名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt目次ファイル名.Location = New System.Drawing.Point(8, 204)
        Me.txt目次ファイル名.Name = "txt目次ファイル名"
        Me.txt目次ファイル名.ReadOnly = True
        Me.txt目次ファイル名.Size = New System.Drawing.Size(560, 19)
        Me.txt目次ファイル名.TabIndex = 7
        '
        'btn一覧のクリア
        '
        Me.btn一覧のクリア.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn一覧のクリア.Location = New System.Drawing.Point(524, 104)
        Me.btn一覧のクリア.Name = "btn一覧のクリア"
        Me.btn一覧のクリア.Size = New System.Drawing.Size(88, 24)
        Me.btn一覧のクリア.TabIndex = 5
        Me.btn一覧のクリア.Text = "一覧のクリア"
        Me.btn一覧のクリア.UseVisualStyleBackColor = True
        '
        'lstファイル名
        '
        Me.lstファイル名.AllowDrop = True
        Me.lstファイル名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstファイル名.FormattingEnabled = True
        Me.lstファイル名.HorizontalScrollbar = True
        Me.lstファイル名.ItemHeight = 12
        Me.lstファイル名.Location = New System.Drawing.Point(8, 20)
        Me.lstファイル名.Name = "lstファイル名"
        Me.lstファイル名.ScrollAlwaysVisible = True
        Me.lstファイル名.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstファイル名.Size = New System.Drawing.Size(510, 160)
        Me.lstファイル名.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 188)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(117, 12)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "作成した目次ファイル名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "目次作成元ファイル"
        '
        'btn一覧から削除
        '
        Me.btn一覧から削除.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn一覧から削除.Location = New System.Drawing.Point(524, 80)
        Me.btn一覧から削除.Name = "btn一覧から削除"
        Me.btn一覧から削除.Size = New System.Drawing.Size(88, 24)
        Me.btn一覧から削除.TabIndex = 4
        Me.btn一覧から削除.Text = "一覧から削除"
        Me.btn一覧から削除.UseVisualStyleBackColor = True
        '
        'btn目次ファイルを開く
        '
        Me.btn目次ファイルを開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn目次ファイルを開く.Location = New System.Drawing.Point(572, 200)
        Me.btn目次ファイルを開く.Name = "btn目次ファイルを開く"
        Me.btn目次ファイルを開く.Size = New System.Drawing.Size(40, 24)
        Me.btn目次ファイルを開く.TabIndex = 8
        Me.btn目次ファイルを開く.Text = "開く"
        Me.btn目次ファイルを開く.UseVisualStyleBackColor = True
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(524, 44)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(88, 24)
        Me.btn開く.TabIndex = 3
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = True
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(524, 20)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(88, 24)
        Me.btn参照.TabIndex = 2
        Me.btn参照.Text = "ファイル追加"
        Me.btn参照.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 228)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(619, 209)
        Me.Panel3.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chk非表示)
        Me.GroupBox1.Controls.Add(Me.txt備考2_列)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txt備考1_列)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txt備考2_行)
        Me.GroupBox1.Controls.Add(Me.txt列)
        Me.GroupBox1.Controls.Add(Me.txt行)
        Me.GroupBox1.Controls.Add(Me.txt備考1_行)
        Me.GroupBox1.Controls.Add(Me.chkバックアップを作成する)
        Me.GroupBox1.Controls.Add(Me.chkシートに連番を設定)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chk戻るリンク作成)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.chk付加情報)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(604, 196)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "オプション"
        '
        'chk非表示
        '
        Me.chk非表示.AutoSize = True
        Me.chk非表示.Location = New System.Drawing.Point(16, 80)
        Me.chk非表示.Name = "chk非表示"
        Me.chk非表示.Size = New System.Drawing.Size(131, 16)
        Me.chk非表示.TabIndex = 13
        Me.chk非表示.Text = "非表示のシートも対象"
        Me.chk非表示.UseVisualStyleBackColor = True
        '
        'txt備考2_列
        '
        Me.txt備考2_列.Location = New System.Drawing.Point(444, 56)
        Me.txt備考2_列.Name = "txt備考2_列"
        Me.txt備考2_列.Size = New System.Drawing.Size(32, 19)
        Me.txt備考2_列.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(294, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 12)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "COL"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(230, 123)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 12)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "ROW"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt備考1_列
        '
        Me.txt備考1_列.Location = New System.Drawing.Point(184, 56)
        Me.txt備考1_列.Name = "txt備考1_列"
        Me.txt備考1_列.Size = New System.Drawing.Size(32, 19)
        Me.txt備考1_列.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "目次作成元ファイルの操作"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(14, 159)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(538, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "※上記オプションを選択すると元ファイルの書き換えが発生します。ファイルのバックップを取ることを強くお勧めします。"
        '
        'txt備考2_行
        '
        Me.txt備考2_行.Location = New System.Drawing.Point(516, 56)
        Me.txt備考2_行.Name = "txt備考2_行"
        Me.txt備考2_行.Size = New System.Drawing.Size(32, 19)
        Me.txt備考2_行.TabIndex = 12
        '
        'txt列
        '
        Me.txt列.Location = New System.Drawing.Point(326, 120)
        Me.txt列.Name = "txt列"
        Me.txt列.Size = New System.Drawing.Size(32, 19)
        Me.txt列.TabIndex = 19
        '
        'txt行
        '
        Me.txt行.Location = New System.Drawing.Point(258, 120)
        Me.txt行.Name = "txt行"
        Me.txt行.Size = New System.Drawing.Size(32, 19)
        Me.txt行.TabIndex = 17
        '
        'txt備考1_行
        '
        Me.txt備考1_行.Location = New System.Drawing.Point(256, 56)
        Me.txt備考1_行.Name = "txt備考1_行"
        Me.txt備考1_行.Size = New System.Drawing.Size(32, 19)
        Me.txt備考1_行.TabIndex = 7
        '
        'chkバックアップを作成する
        '
        Me.chkバックアップを作成する.AutoSize = True
        Me.chkバックアップを作成する.Location = New System.Drawing.Point(34, 175)
        Me.chkバックアップを作成する.Name = "chkバックアップを作成する"
        Me.chkバックアップを作成する.Size = New System.Drawing.Size(351, 16)
        Me.chkバックアップを作成する.TabIndex = 22
        Me.chkバックアップを作成する.Text = "バックアップを作成する。（ファイル名 + _ + yyyyMMddHHmmss + .xls）"
        Me.chkバックアップを作成する.UseVisualStyleBackColor = True
        '
        'chkシートに連番を設定
        '
        Me.chkシートに連番を設定.AutoSize = True
        Me.chkシートに連番を設定.Location = New System.Drawing.Point(16, 138)
        Me.chkシートに連番を設定.Name = "chkシートに連番を設定"
        Me.chkシートに連番を設定.Size = New System.Drawing.Size(118, 16)
        Me.chkシートに連番を設定.TabIndex = 20
        Me.chkシートに連番を設定.Text = "シートに連番を設定"
        Me.chkシートに連番を設定.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(480, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ROW"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk戻るリンク作成
        '
        Me.chk戻るリンク作成.AutoSize = True
        Me.chk戻るリンク作成.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk戻るリンク作成.Location = New System.Drawing.Point(16, 121)
        Me.chk戻るリンク作成.Name = "chk戻るリンク作成"
        Me.chk戻るリンク作成.Size = New System.Drawing.Size(142, 16)
        Me.chk戻るリンク作成.TabIndex = 14
        Me.chk戻るリンク作成.Text = "各シートに戻るリンク作成"
        Me.chk戻るリンク作成.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(166, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "セル位置"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(416, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 12)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "COL"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(152, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "目次ファイル作成時のオプション"
        '
        'chk付加情報
        '
        Me.chk付加情報.AutoSize = True
        Me.chk付加情報.Location = New System.Drawing.Point(16, 36)
        Me.chk付加情報.Name = "chk付加情報"
        Me.chk付加情報.Size = New System.Drawing.Size(176, 16)
        Me.chk付加情報.TabIndex = 2
        Me.chk付加情報.Text = "目次に該当シートの情報を付加"
        Me.chk付加情報.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(220, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "ROW"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(304, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "備考２に設定するセル"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "備考１に設定するセル"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(156, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "COL"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm目次ファイル作成
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(619, 476)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm目次ファイル作成"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "【EXCEL便利ツール】目次ファイル作成"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn目次ファイル作成 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn一覧のクリア As System.Windows.Forms.Button
    Friend WithEvents lstファイル名 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn一覧から削除 As System.Windows.Forms.Button
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt備考2_列 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考1_列 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考2_行 As System.Windows.Forms.TextBox
    Friend WithEvents txt備考1_行 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chk付加情報 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt列 As System.Windows.Forms.TextBox
    Friend WithEvents txt行 As System.Windows.Forms.TextBox
    Friend WithEvents chkバックアップを作成する As System.Windows.Forms.CheckBox
    Friend WithEvents chkシートに連番を設定 As System.Windows.Forms.CheckBox
    Friend WithEvents chk戻るリンク作成 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt目次ファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btn目次ファイルを開く As System.Windows.Forms.Button
    Friend WithEvents chk非表示 As System.Windows.Forms.CheckBox
End Class
