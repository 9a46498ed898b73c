<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm文字検索結果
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm文字検索結果))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkダブルコーティション = New System.Windows.Forms.CheckBox()
        Me.rdo区切り_カンマ = New System.Windows.Forms.RadioButton()
        Me.rdo区切り_タブ = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl検索件数 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwFindResult = New System.Windows.Forms.ListView()
        Me.colブック = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colシート = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colフォルダ = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col隠し = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col種類 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col名前 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colセル = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col値 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col数式 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col備考 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.lbl検索件数)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btn閉じる)
        Me.Panel1.Controls.Add(Me.btnCopy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 470)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(880, 31)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkダブルコーティション)
        Me.Panel3.Controls.Add(Me.rdo区切り_カンマ)
        Me.Panel3.Controls.Add(Me.rdo区切り_タブ)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(296, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(292, 24)
        Me.Panel3.TabIndex = 4
        '
        'chkダブルコーティション
        '
        Me.chkダブルコーティション.Location = New System.Drawing.Point(184, 4)
        Me.chkダブルコーティション.Name = "chkダブルコーティション"
        Me.chkダブルコーティション.Size = New System.Drawing.Size(104, 17)
        Me.chkダブルコーティション.TabIndex = 3
        Me.chkダブルコーティション.Text = "文字を""で囲む"
        Me.chkダブルコーティション.UseVisualStyleBackColor = True
        '
        'rdo区切り_カンマ
        '
        Me.rdo区切り_カンマ.Location = New System.Drawing.Point(116, 4)
        Me.rdo区切り_カンマ.Name = "rdo区切り_カンマ"
        Me.rdo区切り_カンマ.Size = New System.Drawing.Size(56, 17)
        Me.rdo区切り_カンマ.TabIndex = 2
        Me.rdo区切り_カンマ.TabStop = True
        Me.rdo区切り_カンマ.Text = "カンマ"
        Me.rdo区切り_カンマ.UseVisualStyleBackColor = True
        '
        'rdo区切り_タブ
        '
        Me.rdo区切り_タブ.Location = New System.Drawing.Point(76, 4)
        Me.rdo区切り_タブ.Name = "rdo区切り_タブ"
        Me.rdo区切り_タブ.Size = New System.Drawing.Size(44, 17)
        Me.rdo区切り_タブ.TabIndex = 1
        Me.rdo区切り_タブ.TabStop = True
        Me.rdo区切り_タブ.Text = "タブ"
        Me.rdo区切り_タブ.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "区切り文字："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl検索件数
        '
        Me.lbl検索件数.Location = New System.Drawing.Point(65, 9)
        Me.lbl検索件数.Name = "lbl検索件数"
        Me.lbl検索件数.Size = New System.Drawing.Size(50, 15)
        Me.lbl検索件数.TabIndex = 1
        Me.lbl検索件数.Text = "999"
        Me.lbl検索件数.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(118, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "件"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索件数："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(812, 4)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(63, 23)
        Me.btn閉じる.TabIndex = 5
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(144, 4)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(148, 23)
        Me.btnCopy.TabIndex = 3
        Me.btnCopy.Text = "結果をクリップボードにコピー"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwFindResult)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(880, 470)
        Me.Panel2.TabIndex = 2
        '
        'lvwFindResult
        '
        Me.lvwFindResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colブック, Me.colシート, Me.colフォルダ, Me.col隠し, Me.col種類, Me.col名前, Me.colセル, Me.col値, Me.col数式, Me.col備考})
        Me.lvwFindResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFindResult.FullRowSelect = True
        Me.lvwFindResult.GridLines = True
        Me.lvwFindResult.Location = New System.Drawing.Point(0, 0)
        Me.lvwFindResult.MultiSelect = False
        Me.lvwFindResult.Name = "lvwFindResult"
        Me.lvwFindResult.Size = New System.Drawing.Size(880, 470)
        Me.lvwFindResult.TabIndex = 0
        Me.lvwFindResult.UseCompatibleStateImageBehavior = False
        Me.lvwFindResult.View = System.Windows.Forms.View.Details
        '
        'colブック
        '
        Me.colブック.Text = "ブック"
        Me.colブック.Width = 100
        '
        'colシート
        '
        Me.colシート.Text = "シート"
        '
        'colフォルダ
        '
        Me.colフォルダ.Text = "フォルダ"
        Me.colフォルダ.Width = 100
        '
        'col隠し
        '
        Me.col隠し.Text = "隠し"
        '
        'col種類
        '
        Me.col種類.Text = "種類"
        Me.col種類.Width = 100
        '
        'col名前
        '
        Me.col名前.Text = "名前"
        '
        'colセル
        '
        Me.colセル.Text = "セル"
        '
        'col値
        '
        Me.col値.Text = "値"
        '
        'col数式
        '
        Me.col数式.Text = "数式"
        '
        'col備考
        '
        Me.col備考.Text = "備考"
        '
        'frm文字検索結果
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(880, 501)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm文字検索結果"
        Me.Text = "【EXCEL便利ツール】文字検索結果"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lvwFindResult As System.Windows.Forms.ListView
    Friend WithEvents colブック As System.Windows.Forms.ColumnHeader
    Friend WithEvents colフォルダ As System.Windows.Forms.ColumnHeader
    Friend WithEvents col種類 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col名前 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colセル As System.Windows.Forms.ColumnHeader
    Friend WithEvents col値 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col数式 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col備考 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents col隠し As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbl検索件数 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents colシート As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdo区切り_カンマ As System.Windows.Forms.RadioButton
    Friend WithEvents rdo区切り_タブ As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkダブルコーティション As System.Windows.Forms.CheckBox
End Class
