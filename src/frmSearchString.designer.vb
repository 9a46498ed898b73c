<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm文字検索
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm文字検索))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn全解除 = New System.Windows.Forms.Button()
        Me.btn全選択 = New System.Windows.Forms.Button()
        Me.cmbSearchString = New System.Windows.Forms.ComboBox()
        Me.chkCell = New System.Windows.Forms.CheckBox()
        Me.chkLink = New System.Windows.Forms.CheckBox()
        Me.chkFormulas = New System.Windows.Forms.CheckBox()
        Me.chkComment = New System.Windows.Forms.CheckBox()
        Me.chkShape = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstシート一覧 = New System.Windows.Forms.ListBox()
        Me.btn検索 = New System.Windows.Forms.Button()
        Me.txtファイル名 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnシート一覧更新 = New System.Windows.Forms.Button()
        Me.chk非表示 = New System.Windows.Forms.CheckBox()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btn開く = New System.Windows.Forms.Button()
        Me.btn参照 = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ファイル名"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(665, 324)
        Me.Panel3.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btn全解除)
        Me.GroupBox1.Controls.Add(Me.btn全選択)
        Me.GroupBox1.Controls.Add(Me.cmbSearchString)
        Me.GroupBox1.Controls.Add(Me.chkCell)
        Me.GroupBox1.Controls.Add(Me.chkLink)
        Me.GroupBox1.Controls.Add(Me.chkFormulas)
        Me.GroupBox1.Controls.Add(Me.chkComment)
        Me.GroupBox1.Controls.Add(Me.chkShape)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lstシート一覧)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(659, 308)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'btn全解除
        '
        Me.btn全解除.Location = New System.Drawing.Point(165, 64)
        Me.btn全解除.Name = "btn全解除"
        Me.btn全解除.Size = New System.Drawing.Size(56, 24)
        Me.btn全解除.TabIndex = 10
        Me.btn全解除.Text = "全解除"
        Me.btn全解除.UseVisualStyleBackColor = True
        '
        'btn全選択
        '
        Me.btn全選択.Location = New System.Drawing.Point(107, 64)
        Me.btn全選択.Name = "btn全選択"
        Me.btn全選択.Size = New System.Drawing.Size(56, 24)
        Me.btn全選択.TabIndex = 9
        Me.btn全選択.Text = "全選択"
        Me.btn全選択.UseVisualStyleBackColor = True
        '
        'cmbSearchString
        '
        Me.cmbSearchString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSearchString.FormattingEnabled = True
        Me.cmbSearchString.Location = New System.Drawing.Point(73, 22)
        Me.cmbSearchString.Name = "cmbSearchString"
        Me.cmbSearchString.Size = New System.Drawing.Size(575, 20)
        Me.cmbSearchString.TabIndex = 1
        '
        'chkCell
        '
        Me.chkCell.AutoSize = True
        Me.chkCell.Location = New System.Drawing.Point(72, 44)
        Me.chkCell.Name = "chkCell"
        Me.chkCell.Size = New System.Drawing.Size(44, 16)
        Me.chkCell.TabIndex = 3
        Me.chkCell.Text = "セル"
        Me.chkCell.UseVisualStyleBackColor = True
        '
        'chkLink
        '
        Me.chkLink.AutoSize = True
        Me.chkLink.Location = New System.Drawing.Point(325, 44)
        Me.chkLink.Name = "chkLink"
        Me.chkLink.Size = New System.Drawing.Size(48, 16)
        Me.chkLink.TabIndex = 7
        Me.chkLink.Text = "リンク"
        Me.chkLink.UseVisualStyleBackColor = True
        '
        'chkFormulas
        '
        Me.chkFormulas.AutoSize = True
        Me.chkFormulas.Location = New System.Drawing.Point(272, 44)
        Me.chkFormulas.Name = "chkFormulas"
        Me.chkFormulas.Size = New System.Drawing.Size(36, 16)
        Me.chkFormulas.TabIndex = 6
        Me.chkFormulas.Text = "式"
        Me.chkFormulas.UseVisualStyleBackColor = True
        '
        'chkComment
        '
        Me.chkComment.AutoSize = True
        Me.chkComment.Location = New System.Drawing.Point(198, 44)
        Me.chkComment.Name = "chkComment"
        Me.chkComment.Size = New System.Drawing.Size(57, 16)
        Me.chkComment.TabIndex = 5
        Me.chkComment.Text = "コメント"
        Me.chkComment.UseVisualStyleBackColor = True
        '
        'chkShape
        '
        Me.chkShape.AutoSize = True
        Me.chkShape.Location = New System.Drawing.Point(133, 44)
        Me.chkShape.Name = "chkShape"
        Me.chkShape.Size = New System.Drawing.Size(48, 16)
        Me.chkShape.TabIndex = 4
        Me.chkShape.Text = "図形"
        Me.chkShape.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "検索対象"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "検索文字"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "抽出対象シート"
        '
        'lstシート一覧
        '
        Me.lstシート一覧.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstシート一覧.FormattingEnabled = True
        Me.lstシート一覧.ItemHeight = 12
        Me.lstシート一覧.Location = New System.Drawing.Point(6, 90)
        Me.lstシート一覧.Name = "lstシート一覧"
        Me.lstシート一覧.ScrollAlwaysVisible = True
        Me.lstシート一覧.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstシート一覧.Size = New System.Drawing.Size(640, 220)
        Me.lstシート一覧.TabIndex = 11
        '
        'btn検索
        '
        Me.btn検索.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn検索.Location = New System.Drawing.Point(538, 4)
        Me.btn検索.Name = "btn検索"
        Me.btn検索.Size = New System.Drawing.Size(60, 28)
        Me.btn検索.TabIndex = 2
        Me.btn検索.Text = "検索"
        Me.btn検索.UseVisualStyleBackColor = True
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
        Me.txtファイル名.Size = New System.Drawing.Size(608, 48)
        Me.txtファイル名.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnシート一覧更新)
        Me.Panel1.Controls.Add(Me.chk非表示)
        Me.Panel1.Controls.Add(Me.btn検索)
        Me.Panel1.Controls.Add(Me.btn閉じる)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 404)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(665, 39)
        Me.Panel1.TabIndex = 2
        '
        'btnシート一覧更新
        '
        Me.btnシート一覧更新.Location = New System.Drawing.Point(4, 4)
        Me.btnシート一覧更新.Name = "btnシート一覧更新"
        Me.btnシート一覧更新.Size = New System.Drawing.Size(100, 28)
        Me.btnシート一覧更新.TabIndex = 0
        Me.btnシート一覧更新.Text = "シート一覧更新"
        Me.btnシート一覧更新.UseVisualStyleBackColor = True
        '
        'chk非表示
        '
        Me.chk非表示.AutoSize = True
        Me.chk非表示.Location = New System.Drawing.Point(108, 12)
        Me.chk非表示.Name = "chk非表示"
        Me.chk非表示.Size = New System.Drawing.Size(131, 16)
        Me.chk非表示.TabIndex = 1
        Me.chk非表示.Text = "非表示のシートも対象"
        Me.chk非表示.UseVisualStyleBackColor = True
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(601, 4)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 28)
        Me.btn閉じる.TabIndex = 3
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
        Me.Panel2.Size = New System.Drawing.Size(665, 80)
        Me.Panel2.TabIndex = 0
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(618, 48)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(40, 24)
        Me.btn開く.TabIndex = 3
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = True
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(618, 24)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(40, 24)
        Me.btn参照.TabIndex = 2
        Me.btn参照.Text = "参照"
        Me.btn参照.UseVisualStyleBackColor = True
        '
        'frm文字検索
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(665, 443)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm文字検索"
        Me.Text = "【EXCEL便利ツール】文字検索"
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btn検索 As System.Windows.Forms.Button
    Friend WithEvents txtファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShape As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstシート一覧 As System.Windows.Forms.ListBox
    Friend WithEvents btn全解除 As System.Windows.Forms.Button
    Friend WithEvents btn全選択 As System.Windows.Forms.Button
    Friend WithEvents cmbSearchString As System.Windows.Forms.ComboBox
    Friend WithEvents chkCell As System.Windows.Forms.CheckBox
    Friend WithEvents chkLink As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormulas As System.Windows.Forms.CheckBox
    Friend WithEvents chkComment As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk非表示 As System.Windows.Forms.CheckBox
    Friend WithEvents btnシート一覧更新 As System.Windows.Forms.Button
End Class
