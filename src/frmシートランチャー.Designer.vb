<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmシートランチャー
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmシートランチャー))
        Me.pnlフッター = New System.Windows.Forms.Panel
        Me.btnシート一覧作成 = New System.Windows.Forms.Button
        Me.btn閉じる = New System.Windows.Forms.Button
        Me.pnlメイン = New System.Windows.Forms.Panel
        Me.splitメイン = New System.Windows.Forms.SplitContainer
        Me.pnlファイル = New System.Windows.Forms.Panel
        Me.lstファイル = New System.Windows.Forms.ListView
        Me.colファイル名 = New System.Windows.Forms.ColumnHeader
        Me.colフォルダ名 = New System.Windows.Forms.ColumnHeader
        Me.pnlファイル_ツールバー = New System.Windows.Forms.Panel
        Me.btn一覧クリア = New System.Windows.Forms.Button
        Me.btn一覧から削除 = New System.Windows.Forms.Button
        Me.btnファイルを開く = New System.Windows.Forms.Button
        Me.btn追加 = New System.Windows.Forms.Button
        Me.pnlシート = New System.Windows.Forms.Panel
        Me.lstシート = New System.Windows.Forms.ListView
        Me.colシート_シート名 = New System.Windows.Forms.ColumnHeader
        Me.colシート_ファイル名 = New System.Windows.Forms.ColumnHeader
        Me.colシート_フォルダ名 = New System.Windows.Forms.ColumnHeader
        Me.colシート_隠し = New System.Windows.Forms.ColumnHeader
        Me.pnlシート_ツールバー = New System.Windows.Forms.Panel
        Me.chk読み取り専用で開く = New System.Windows.Forms.CheckBox
        Me.btnシートを開く = New System.Windows.Forms.Button
        Me.pnlフッター.SuspendLayout()
        Me.pnlメイン.SuspendLayout()
        Me.splitメイン.Panel1.SuspendLayout()
        Me.splitメイン.Panel2.SuspendLayout()
        Me.splitメイン.SuspendLayout()
        Me.pnlファイル.SuspendLayout()
        Me.pnlファイル_ツールバー.SuspendLayout()
        Me.pnlシート.SuspendLayout()
        Me.pnlシート_ツールバー.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlフッター
        '
        Me.pnlフッター.Controls.Add(Me.btnシート一覧作成)
        Me.pnlフッター.Controls.Add(Me.btn閉じる)
        Me.pnlフッター.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlフッター.Location = New System.Drawing.Point(0, 468)
        Me.pnlフッター.Name = "pnlフッター"
        Me.pnlフッター.Size = New System.Drawing.Size(723, 39)
        Me.pnlフッター.TabIndex = 1
        '
        'btnシート一覧作成
        '
        Me.btnシート一覧作成.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnシート一覧作成.Location = New System.Drawing.Point(4, 4)
        Me.btnシート一覧作成.Name = "btnシート一覧作成"
        Me.btnシート一覧作成.Size = New System.Drawing.Size(180, 29)
        Me.btnシート一覧作成.TabIndex = 0
        Me.btnシート一覧作成.Text = "ファイル一覧からシート一覧作成"
        Me.btnシート一覧作成.UseVisualStyleBackColor = True
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(660, 3)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 29)
        Me.btn閉じる.TabIndex = 1
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'pnlメイン
        '
        Me.pnlメイン.Controls.Add(Me.splitメイン)
        Me.pnlメイン.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlメイン.Location = New System.Drawing.Point(0, 0)
        Me.pnlメイン.Name = "pnlメイン"
        Me.pnlメイン.Size = New System.Drawing.Size(723, 468)
        Me.pnlメイン.TabIndex = 0
        '
        'splitメイン
        '
        Me.splitメイン.BackColor = System.Drawing.SystemColors.Control
        Me.splitメイン.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splitメイン.Location = New System.Drawing.Point(0, 0)
        Me.splitメイン.Name = "splitメイン"
        '
        'splitメイン.Panel1
        '
        Me.splitメイン.Panel1.Controls.Add(Me.pnlファイル)
        Me.splitメイン.Panel1.Controls.Add(Me.pnlファイル_ツールバー)
        '
        'splitメイン.Panel2
        '
        Me.splitメイン.Panel2.Controls.Add(Me.pnlシート)
        Me.splitメイン.Panel2.Controls.Add(Me.pnlシート_ツールバー)
        Me.splitメイン.Size = New System.Drawing.Size(681, 424)
        Me.splitメイン.SplitterDistance = 256
        Me.splitメイン.TabIndex = 0
        '
        'pnlファイル
        '
        Me.pnlファイル.Controls.Add(Me.lstファイル)
        Me.pnlファイル.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlファイル.Location = New System.Drawing.Point(0, 32)
        Me.pnlファイル.Name = "pnlファイル"
        Me.pnlファイル.Size = New System.Drawing.Size(254, 390)
        Me.pnlファイル.TabIndex = 1
        '
        'lstファイル
        '
        Me.lstファイル.AllowDrop = True
        Me.lstファイル.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colファイル名, Me.colフォルダ名})
        Me.lstファイル.FullRowSelect = True
        Me.lstファイル.GridLines = True
        Me.lstファイル.HideSelection = False
        Me.lstファイル.Location = New System.Drawing.Point(4, 32)
        Me.lstファイル.MultiSelect = False
        Me.lstファイル.Name = "lstファイル"
        Me.lstファイル.Size = New System.Drawing.Size(236, 212)
        Me.lstファイル.TabIndex = 0
        Me.lstファイル.UseCompatibleStateImageBehavior = False
        Me.lstファイル.View = System.Windows.Forms.View.Details
        '
        'colファイル名
        '
        Me.colファイル名.Text = "ファイル名"
        Me.colファイル名.Width = 143
        '
        'colフォルダ名
        '
        Me.colフォルダ名.Text = "フォルダ名"
        Me.colフォルダ名.Width = 67
        '
        'pnlファイル_ツールバー
        '
        Me.pnlファイル_ツールバー.Controls.Add(Me.btn一覧クリア)
        Me.pnlファイル_ツールバー.Controls.Add(Me.btn一覧から削除)
        Me.pnlファイル_ツールバー.Controls.Add(Me.btnファイルを開く)
        Me.pnlファイル_ツールバー.Controls.Add(Me.btn追加)
        Me.pnlファイル_ツールバー.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlファイル_ツールバー.Location = New System.Drawing.Point(0, 0)
        Me.pnlファイル_ツールバー.Name = "pnlファイル_ツールバー"
        Me.pnlファイル_ツールバー.Size = New System.Drawing.Size(254, 32)
        Me.pnlファイル_ツールバー.TabIndex = 0
        '
        'btn一覧クリア
        '
        Me.btn一覧クリア.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn一覧クリア.Location = New System.Drawing.Point(92, 4)
        Me.btn一覧クリア.Name = "btn一覧クリア"
        Me.btn一覧クリア.Size = New System.Drawing.Size(68, 24)
        Me.btn一覧クリア.TabIndex = 2
        Me.btn一覧クリア.Text = "一覧クリア"
        Me.btn一覧クリア.UseVisualStyleBackColor = True
        '
        'btn一覧から削除
        '
        Me.btn一覧から削除.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn一覧から削除.Location = New System.Drawing.Point(160, 4)
        Me.btn一覧から削除.Name = "btn一覧から削除"
        Me.btn一覧から削除.Size = New System.Drawing.Size(91, 24)
        Me.btn一覧から削除.TabIndex = 3
        Me.btn一覧から削除.Text = "一覧から削除"
        Me.btn一覧から削除.UseVisualStyleBackColor = True
        '
        'btnファイルを開く
        '
        Me.btnファイルを開く.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnファイルを開く.Location = New System.Drawing.Point(48, 4)
        Me.btnファイルを開く.Name = "btnファイルを開く"
        Me.btnファイルを開く.Size = New System.Drawing.Size(44, 24)
        Me.btnファイルを開く.TabIndex = 1
        Me.btnファイルを開く.Text = "開く"
        Me.btnファイルを開く.UseVisualStyleBackColor = True
        '
        'btn追加
        '
        Me.btn追加.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn追加.Location = New System.Drawing.Point(4, 4)
        Me.btn追加.Name = "btn追加"
        Me.btn追加.Size = New System.Drawing.Size(44, 24)
        Me.btn追加.TabIndex = 0
        Me.btn追加.Text = "追加"
        Me.btn追加.UseVisualStyleBackColor = True
        '
        'pnlシート
        '
        Me.pnlシート.Controls.Add(Me.lstシート)
        Me.pnlシート.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlシート.Location = New System.Drawing.Point(0, 32)
        Me.pnlシート.Name = "pnlシート"
        Me.pnlシート.Size = New System.Drawing.Size(419, 390)
        Me.pnlシート.TabIndex = 1
        '
        'lstシート
        '
        Me.lstシート.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colシート_シート名, Me.colシート_ファイル名, Me.colシート_フォルダ名, Me.colシート_隠し})
        Me.lstシート.FullRowSelect = True
        Me.lstシート.GridLines = True
        Me.lstシート.HideSelection = False
        Me.lstシート.Location = New System.Drawing.Point(28, 36)
        Me.lstシート.MultiSelect = False
        Me.lstシート.Name = "lstシート"
        Me.lstシート.Size = New System.Drawing.Size(286, 212)
        Me.lstシート.TabIndex = 0
        Me.lstシート.UseCompatibleStateImageBehavior = False
        Me.lstシート.View = System.Windows.Forms.View.Details
        '
        'colシート_シート名
        '
        Me.colシート_シート名.Text = "シート名"
        Me.colシート_シート名.Width = 151
        '
        'colシート_ファイル名
        '
        Me.colシート_ファイル名.Text = "ファイル名"
        Me.colシート_ファイル名.Width = 147
        '
        'colシート_フォルダ名
        '
        Me.colシート_フォルダ名.Text = "フォルダ名"
        Me.colシート_フォルダ名.Width = 68
        '
        'colシート_隠し
        '
        Me.colシート_隠し.Text = "隠し"
        Me.colシート_隠し.Width = 41
        '
        'pnlシート_ツールバー
        '
        Me.pnlシート_ツールバー.Controls.Add(Me.chk読み取り専用で開く)
        Me.pnlシート_ツールバー.Controls.Add(Me.btnシートを開く)
        Me.pnlシート_ツールバー.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlシート_ツールバー.Location = New System.Drawing.Point(0, 0)
        Me.pnlシート_ツールバー.Name = "pnlシート_ツールバー"
        Me.pnlシート_ツールバー.Size = New System.Drawing.Size(419, 32)
        Me.pnlシート_ツールバー.TabIndex = 0
        '
        'chk読み取り専用で開く
        '
        Me.chk読み取り専用で開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk読み取り専用で開く.AutoSize = True
        Me.chk読み取り専用で開く.Location = New System.Drawing.Point(296, 8)
        Me.chk読み取り専用で開く.Name = "chk読み取り専用で開く"
        Me.chk読み取り専用で開く.Size = New System.Drawing.Size(119, 16)
        Me.chk読み取り専用で開く.TabIndex = 1
        Me.chk読み取り専用で開く.Text = "読み取り専用で開く"
        Me.chk読み取り専用で開く.UseVisualStyleBackColor = True
        '
        'btnシートを開く
        '
        Me.btnシートを開く.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnシートを開く.Location = New System.Drawing.Point(4, 4)
        Me.btnシートを開く.Name = "btnシートを開く"
        Me.btnシートを開く.Size = New System.Drawing.Size(84, 24)
        Me.btnシートを開く.TabIndex = 0
        Me.btnシートを開く.Text = "シートを開く"
        Me.btnシートを開く.UseVisualStyleBackColor = True
        '
        'frmシートランチャー
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(723, 507)
        Me.Controls.Add(Me.pnlメイン)
        Me.Controls.Add(Me.pnlフッター)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmシートランチャー"
        Me.Text = "【EXCEL便利ツール】シートランチャー"
        Me.pnlフッター.ResumeLayout(False)
        Me.pnlメイン.ResumeLayout(False)
        Me.splitメイン.Panel1.ResumeLayout(False)
        Me.splitメイン.Panel2.ResumeLayout(False)
        Me.splitメイン.ResumeLayout(False)
        Me.pnlファイル.ResumeLayout(False)
        Me.pnlファイル_ツールバー.ResumeLayout(False)
        Me.pnlシート.ResumeLayout(False)
        Me.pnlシート_ツールバー.ResumeLayout(False)
        Me.pnlシート_ツールバー.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlフッター As System.Windows.Forms.Panel
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents pnlメイン As System.Windows.Forms.Panel
    Friend WithEvents splitメイン As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlファイル_ツールバー As System.Windows.Forms.Panel
    Friend WithEvents btn追加 As System.Windows.Forms.Button
    Friend WithEvents btn一覧から削除 As System.Windows.Forms.Button
    Friend WithEvents pnlファイル As System.Windows.Forms.Panel
    Friend WithEvents lstファイル As System.Windows.Forms.ListView
    Friend WithEvents colファイル名 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colフォルダ名 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnシート一覧作成 As System.Windows.Forms.Button
    Friend WithEvents pnlシート As System.Windows.Forms.Panel
    Friend WithEvents pnlシート_ツールバー As System.Windows.Forms.Panel
    Friend WithEvents btnシートを開く As System.Windows.Forms.Button
    Friend WithEvents lstシート As System.Windows.Forms.ListView
    Friend WithEvents colシート_シート名 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colシート_ファイル名 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colシート_フォルダ名 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colシート_隠し As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn一覧クリア As System.Windows.Forms.Button
    Friend WithEvents chk読み取り専用で開く As System.Windows.Forms.CheckBox
    Friend WithEvents btnファイルを開く As System.Windows.Forms.Button
End Class
