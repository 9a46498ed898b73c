<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmシート内カーソル位置一括設定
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmシート内カーソル位置一括設定))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtAct列 = New System.Windows.Forms.TextBox
        Me.txtAct行 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btn一覧のクリア = New System.Windows.Forms.Button
        Me.lstファイル名 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn一覧から削除 = New System.Windows.Forms.Button
        Me.btn開く = New System.Windows.Forms.Button
        Me.btn参照 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btn閉じる = New System.Windows.Forms.Button
        Me.btn実行 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btn一覧のクリア)
        Me.Panel1.Controls.Add(Me.lstファイル名)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btn一覧から削除)
        Me.Panel1.Controls.Add(Me.btn開く)
        Me.Panel1.Controls.Add(Me.btn参照)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(626, 456)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.txtAct列)
        Me.GroupBox1.Controls.Add(Me.txtAct行)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 345)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(604, 66)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "オプション"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(132, 40)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(43, 16)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtAct列
        '
        Me.txtAct列.Location = New System.Drawing.Point(160, 16)
        Me.txtAct列.Name = "txtAct列"
        Me.txtAct列.Size = New System.Drawing.Size(32, 19)
        Me.txtAct列.TabIndex = 3
        '
        'txtAct行
        '
        Me.txtAct行.Location = New System.Drawing.Point(232, 16)
        Me.txtAct行.Name = "txtAct行"
        Me.txtAct行.Size = New System.Drawing.Size(32, 19)
        Me.txtAct行.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(196, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ROW"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "先頭のシートを選択"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "カーソル位置"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(132, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "COL"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn一覧のクリア
        '
        Me.btn一覧のクリア.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn一覧のクリア.Location = New System.Drawing.Point(524, 108)
        Me.btn一覧のクリア.Name = "btn一覧のクリア"
        Me.btn一覧のクリア.Size = New System.Drawing.Size(91, 24)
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
        Me.lstファイル名.Location = New System.Drawing.Point(8, 24)
        Me.lstファイル名.Name = "lstファイル名"
        Me.lstファイル名.ScrollAlwaysVisible = True
        Me.lstファイル名.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstファイル名.Size = New System.Drawing.Size(510, 316)
        Me.lstファイル名.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "対象ファイル"
        '
        'btn一覧から削除
        '
        Me.btn一覧から削除.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn一覧から削除.Location = New System.Drawing.Point(524, 84)
        Me.btn一覧から削除.Name = "btn一覧から削除"
        Me.btn一覧から削除.Size = New System.Drawing.Size(91, 24)
        Me.btn一覧から削除.TabIndex = 4
        Me.btn一覧から削除.Text = "一覧から削除"
        Me.btn一覧から削除.UseVisualStyleBackColor = True
        '
        'btn開く
        '
        Me.btn開く.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn開く.Location = New System.Drawing.Point(524, 48)
        Me.btn開く.Name = "btn開く"
        Me.btn開く.Size = New System.Drawing.Size(88, 24)
        Me.btn開く.TabIndex = 3
        Me.btn開く.Text = "開く"
        Me.btn開く.UseVisualStyleBackColor = True
        '
        'btn参照
        '
        Me.btn参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn参照.Location = New System.Drawing.Point(524, 24)
        Me.btn参照.Name = "btn参照"
        Me.btn参照.Size = New System.Drawing.Size(88, 24)
        Me.btn参照.TabIndex = 2
        Me.btn参照.Text = "ファイル追加"
        Me.btn参照.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btn閉じる)
        Me.Panel2.Controls.Add(Me.btn実行)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 417)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(626, 39)
        Me.Panel2.TabIndex = 1
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Location = New System.Drawing.Point(563, 3)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(60, 29)
        Me.btn閉じる.TabIndex = 1
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'btn実行
        '
        Me.btn実行.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn実行.Location = New System.Drawing.Point(492, 3)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(65, 29)
        Me.btn実行.TabIndex = 0
        Me.btn実行.Text = "実行"
        Me.btn実行.UseVisualStyleBackColor = True
        '
        'frmシート内カーソル位置一括設定
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btn閉じる
        Me.ClientSize = New System.Drawing.Size(626, 456)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmシート内カーソル位置一括設定"
        Me.Text = "【EXCEL便利ツール】シート内カーソル位置一括設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents btn実行 As System.Windows.Forms.Button
    Friend WithEvents btn一覧のクリア As System.Windows.Forms.Button
    Friend WithEvents lstファイル名 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn一覧から削除 As System.Windows.Forms.Button
    Friend WithEvents btn開く As System.Windows.Forms.Button
    Friend WithEvents btn参照 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAct列 As System.Windows.Forms.TextBox
    Friend WithEvents txtAct行 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
