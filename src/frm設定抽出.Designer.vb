<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm設定抽出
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm設定抽出))
        Me.pnlメイン = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkValidation = New System.Windows.Forms.CheckBox
        Me.btn全解除 = New System.Windows.Forms.Button
        Me.btn全選択 = New System.Windows.Forms.Button
        Me.chkName = New System.Windows.Forms.CheckBox
        Me.chkLink = New System.Windows.Forms.CheckBox
        Me.chkFormulas = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstシート一覧 = New System.Windows.Forms.ListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtファイル名 = New System.Windows.Forms.TextBox
        Me.btn開く = New System.Windows.Forms.Button
        Me.btn参照 = New System.Windows.Forms.Button
        Me.pnlフッター = New System.Windows.Forms.Panel
        Me.chk非表示 = New System.Windows.Forms.CheckBox
        Me.btnシート一覧更新 = New System.Windows.Forms.Button
        Me.btn抽出 = New System.Windows.Forms.Button
        Me.btn閉じる = New System.Windows.Forms.Button
        Me.pnlメイン.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlフッター.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlメイン
        '
        Me.pnlメイン.Controls.Add(Me.GroupBox1)
        Me.pnlメイン.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlメイン.Location = New System.Drawing.Point(0, 80)
        Me.pnlメイン.Name = "pnlメイン"
        Me.pnlメイン.Size = New System.Drawing.Size(669, 330)
        Me.pnlメイン.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkValidation)
        Me.GroupBox1.Controls.Add(Me.btn全解除)
        Me.GroupBox1.Controls.Add(Me.btn全選択)
        Me.GroupBox1.Controls.Add(Me.chkName)
        Me.GroupBox1.Controls.Add(Me.chkLink)
        Me.GroupBox1.Controls.Add(Me.chkFormulas)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lstシート一覧)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(659, 314)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "抽出対象"
        '
        'chkValidation
        '
        Me.chkValidation.AutoSize = True
        Me.chkValidation.Location = New System.Drawing.Point(232, 24)
        Me.chkValidation.Name = "chkValidation"
        Me.chkValidation.Size = New System.Drawing.Size(72, 16)
        Me.chkValidation.TabIndex = 3
        Me.chkValidation.Text = "入力規則"
        Me.chkValidation.UseVisualStyleBackColor = True
        '
        'btn全解除
        '
        Me.btn全解除.Location = New System.Drawing.Point(155, 54)
        Me.btn全解除.Name = "btn全解除"
        Me.btn全解除.Size = New System.Drawing.Size(56, 22)
        Me.btn全解除.TabIndex = 6
        Me.btn全解除.Text = "全解除"
        Me.btn全解除.UseVisualStyleBackColor = True
        '
        'btn全選択
        '
        Me.btn全選択.Location = New System.Drawing.Point(97, 54)
        Me.btn全選択.Name = "btn全選択"
        Me.btn全選択.Size = New System.Drawing.Size(56, 22)
        Me.btn全選択.TabIndex = 5
        Me.btn全選択.Text = "全選択"
        Me.btn全選択.UseVisualStyleBackColor = True
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Location = New System.Drawing.Point(163, 24)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(48, 16)
        Me.chkName.TabIndex = 2
        Me.chkName.Text = "別名"
        Me.chkName.UseVisualStyleBackColor = True
        '
        'chkLink
        '
        Me.chkLink.AutoSize = True
        Me.chkLink.Location = New System.Drawing.Point(12, 24)
        Me.chkLink.Name = "chkLink"
        Me.chkLink.Size = New System.Drawing.Size(48, 16)
        Me.chkLink.TabIndex = 0
        Me.chkLink.Text = "リンク"
        Me.chkLink.UseVisualStyleBackColor = True
        '
        'chkFormulas
        '
        Me.chkFormulas.AutoSize = True
        Me.chkFormulas.Location = New System.Drawing.Point(80, 24)
        Me.chkFormulas.Name = "chkFormulas"
        Me.chkFormulas.Size = New System.Drawing.Size(60, 16)
        Me.chkFormulas.TabIndex = 1
        Me.chkFormulas.Text = "計算式"
        Me.chkFormulas.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "抽出対象シート"
        '
        'lstシート一覧
        '
        Me.lstシート一覧.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstシート一覧.FormattingEnabled = True
        Me.lstシート一覧.ItemHeight = 12
        Me.lstシート一覧.Location = New System.Drawing.Point(9, 76)
        Me.lstシート一覧.Name = "lstシート一覧"
        Me.lstシート一覧.ScrollAlwaysVisible = True
        Me.lstシート一覧.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstシート一覧.Size = New System.Drawing.Size(640, 220)
        Me.lstシート一覧.TabIndex = 7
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
        Me.Panel2.Size = New System.Drawing.Size(669, 80)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 0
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
        Me.txtファイル名.Size = New System.Drawing.Size(612, 48)
        Me.txtファイル名.TabIndex = 1
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(622, 48)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(40, 24)
        Me.btn開く.TabIndex = 3
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = True
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(622, 24)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(40, 24)
        Me.btn参照.TabIndex = 2
        Me.btn参照.Text = "参照"
        Me.btn参照.UseVisualStyleBackColor = True
        '
        'pnlフッター
        '
        Me.pnlフッター.Controls.Add(Me.chk非表示)
        Me.pnlフッター.Controls.Add(Me.btnシート一覧更新)
        Me.pnlフッター.Controls.Add(Me.btn抽出)
        Me.pnlフッター.Controls.Add(Me.btn閉じる)
        Me.pnlフッター.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlフッター.Location = New System.Drawing.Point(0, 410)
        Me.pnlフッター.Name = "pnlフッター"
        Me.pnlフッター.Size = New System.Drawing.Size(669, 39)
        Me.pnlフッター.TabIndex = 2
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
        'btnシート一覧更新
        '
        Me.btnシート一覧更新.Location = New System.Drawing.Point(4, 4)
        Me.btnシート一覧更新.Name = "btnシート一覧更新"
        Me.btnシート一覧更新.Size = New System.Drawing.Size(100, 28)
        Me.btnシート一覧更新.TabIndex = 0
        Me.btnシート一覧更新.Text = "シート一覧更新"
        Me.btnシート一覧更新.UseVisualStyleBackColor = True
        '
        'btn抽出
        '
        Me.btn抽出.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn抽出.Location = New System.Drawing.Point(530, 4)
        Me.btn抽出.Name = "btn抽出"
        Me.btn抽出.Size = New System.Drawing.Size(72, 28)
        Me.btn抽出.TabIndex = 2
        Me.btn抽出.Text = "抽出開始"
        Me.btn抽出.UseVisualStyleBackColor = True
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(605, 4)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 28)
        Me.btn閉じる.TabIndex = 3
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'frm設定抽出
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(669, 449)
        Me.Controls.Add(Me.pnlメイン)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlフッター)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm設定抽出"
        Me.Text = "【EXCEL便利ツール】設定抽出"
        Me.pnlメイン.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlフッター.ResumeLayout(False)
        Me.pnlフッター.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlメイン As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents pnlフッター As System.Windows.Forms.Panel
    Friend WithEvents btn抽出 As System.Windows.Forms.Button
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkName As System.Windows.Forms.CheckBox
    Friend WithEvents chkLink As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormulas As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstシート一覧 As System.Windows.Forms.ListBox
    Friend WithEvents btn全解除 As System.Windows.Forms.Button
    Friend WithEvents btn全選択 As System.Windows.Forms.Button
    Friend WithEvents chkValidation As System.Windows.Forms.CheckBox
    Friend WithEvents chk非表示 As System.Windows.Forms.CheckBox
    Friend WithEvents btnシート一覧更新 As System.Windows.Forms.Button
End Class
