<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmシート管理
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmシート管理))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.btn反映 = New System.Windows.Forms.Button
        Me.btn閉じる = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtファイル名 = New System.Windows.Forms.TextBox
        Me.btn開く = New System.Windows.Forms.Button
        Me.btn参照 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lvwシート一覧 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.btnプロパティ = New System.Windows.Forms.Button
        Me.btn降順 = New System.Windows.Forms.Button
        Me.btn昇順 = New System.Windows.Forms.Button
        Me.btn下 = New System.Windows.Forms.Button
        Me.btn上 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnキャンセル)
        Me.Panel1.Controls.Add(Me.btn反映)
        Me.Panel1.Controls.Add(Me.btn閉じる)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 425)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(629, 39)
        Me.Panel1.TabIndex = 2
        '
        'btnキャンセル
        '
        Me.btnキャンセル.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnキャンセル.Location = New System.Drawing.Point(293, 4)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(126, 28)
        Me.btnキャンセル.TabIndex = 0
        Me.btnキャンセル.Text = "編集をキャンセル"
        Me.btnキャンセル.UseVisualStyleBackColor = True
        '
        'btn反映
        '
        Me.btn反映.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn反映.Location = New System.Drawing.Point(425, 4)
        Me.btn反映.Name = "btn反映"
        Me.btn反映.Size = New System.Drawing.Size(126, 28)
        Me.btn反映.TabIndex = 1
        Me.btn反映.Text = "EXCEL文書に反映"
        Me.btn反映.UseVisualStyleBackColor = True
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(565, 4)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 28)
        Me.btn閉じる.TabIndex = 2
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtファイル名)
        Me.Panel2.Controls.Add(Me.btn開く)
        Me.Panel2.Controls.Add(Me.btn参照)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(629, 80)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "ファイル名"
        '
        'txtファイル名
        '
        Me.txtファイル名.AllowDrop = True
        Me.txtファイル名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtファイル名.BackColor = System.Drawing.Color.White
        Me.txtファイル名.Location = New System.Drawing.Point(5, 24)
        Me.txtファイル名.Multiline = True
        Me.txtファイル名.Name = "txtファイル名"
        Me.txtファイル名.Size = New System.Drawing.Size(572, 48)
        Me.txtファイル名.TabIndex = 0
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(582, 48)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(40, 24)
        Me.btn開く.TabIndex = 2
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = True
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(582, 24)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(40, 24)
        Me.btn参照.TabIndex = 1
        Me.btn参照.Text = "参照"
        Me.btn参照.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwシート一覧)
        Me.Panel3.Controls.Add(Me.btnプロパティ)
        Me.Panel3.Controls.Add(Me.btn降順)
        Me.Panel3.Controls.Add(Me.btn昇順)
        Me.Panel3.Controls.Add(Me.btn下)
        Me.Panel3.Controls.Add(Me.btn上)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(629, 345)
        Me.Panel3.TabIndex = 1
        '
        'lvwシート一覧
        '
        Me.lvwシート一覧.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwシート一覧.CheckBoxes = True
        Me.lvwシート一覧.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwシート一覧.FullRowSelect = True
        Me.lvwシート一覧.GridLines = True
        Me.lvwシート一覧.HideSelection = False
        Me.lvwシート一覧.Location = New System.Drawing.Point(5, 6)
        Me.lvwシート一覧.MultiSelect = False
        Me.lvwシート一覧.Name = "lvwシート一覧"
        Me.lvwシート一覧.Size = New System.Drawing.Size(618, 310)
        Me.lvwシート一覧.TabIndex = 0
        Me.lvwシート一覧.UseCompatibleStateImageBehavior = False
        Me.lvwシート一覧.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "削除"
        Me.ColumnHeader1.Width = 42
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "シート名"
        Me.ColumnHeader2.Width = 427
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "見出しの色"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "表示"
        Me.ColumnHeader4.Width = 50
        '
        'btnプロパティ
        '
        Me.btnプロパティ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnプロパティ.Location = New System.Drawing.Point(192, 317)
        Me.btnプロパティ.Name = "btnプロパティ"
        Me.btnプロパティ.Size = New System.Drawing.Size(92, 23)
        Me.btnプロパティ.TabIndex = 5
        Me.btnプロパティ.Text = "シート設定"
        Me.btnプロパティ.UseVisualStyleBackColor = True
        '
        'btn降順
        '
        Me.btn降順.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn降順.Location = New System.Drawing.Point(136, 317)
        Me.btn降順.Name = "btn降順"
        Me.btn降順.Size = New System.Drawing.Size(50, 23)
        Me.btn降順.TabIndex = 4
        Me.btn降順.Text = "降順"
        Me.btn降順.UseVisualStyleBackColor = True
        '
        'btn昇順
        '
        Me.btn昇順.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn昇順.Location = New System.Drawing.Point(84, 317)
        Me.btn昇順.Name = "btn昇順"
        Me.btn昇順.Size = New System.Drawing.Size(52, 23)
        Me.btn昇順.TabIndex = 3
        Me.btn昇順.Text = "昇順"
        Me.btn昇順.UseVisualStyleBackColor = True
        '
        'btn下
        '
        Me.btn下.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn下.Location = New System.Drawing.Point(44, 317)
        Me.btn下.Name = "btn下"
        Me.btn下.Size = New System.Drawing.Size(35, 22)
        Me.btn下.TabIndex = 2
        Me.btn下.Text = "▼"
        Me.btn下.UseVisualStyleBackColor = True
        '
        'btn上
        '
        Me.btn上.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn上.Location = New System.Drawing.Point(8, 317)
        Me.btn上.Name = "btn上"
        Me.btn上.Size = New System.Drawing.Size(36, 23)
        Me.btn上.TabIndex = 1
        Me.btn上.Text = "▲"
        Me.btn上.UseVisualStyleBackColor = True
        '
        'frmシート管理
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(629, 464)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmシート管理"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "【EXCEL便利ツール】シート管理"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents btn反映 As System.Windows.Forms.Button
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btn降順 As System.Windows.Forms.Button
    Friend WithEvents btn昇順 As System.Windows.Forms.Button
    Friend WithEvents btn下 As System.Windows.Forms.Button
    Friend WithEvents btn上 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents lvwシート一覧 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnプロパティ As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader

End Class
