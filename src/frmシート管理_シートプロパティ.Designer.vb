<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmシート管理_シートプロパティ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmシート管理_シートプロパティ))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtシート名 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnカラー = New System.Windows.Forms.Button
        Me.chk表示する = New System.Windows.Forms.CheckBox
        Me.pnlシート色 = New System.Windows.Forms.Panel
        Me.rdo色指定しない = New System.Windows.Forms.RadioButton
        Me.rdo色指定する = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.pnlシート色.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnキャンセル)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 122)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(358, 37)
        Me.Panel1.TabIndex = 5
        '
        'btnキャンセル
        '
        Me.btnキャンセル.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnキャンセル.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnキャンセル.Location = New System.Drawing.Point(288, 5)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(65, 27)
        Me.btnキャンセル.TabIndex = 1
        Me.btnキャンセル.Text = "キャンセル"
        Me.btnキャンセル.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(223, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "シート名"
        '
        'txtシート名
        '
        Me.txtシート名.Location = New System.Drawing.Point(106, 6)
        Me.txtシート名.MaxLength = 31
        Me.txtシート名.Name = "txtシート名"
        Me.txtシート名.Size = New System.Drawing.Size(238, 19)
        Me.txtシート名.TabIndex = 1
        Me.txtシート名.Text = "1234567890123456789012345678901"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "シート見出しの色"
        '
        'btnカラー
        '
        Me.btnカラー.Location = New System.Drawing.Point(110, 5)
        Me.btnカラー.Name = "btnカラー"
        Me.btnカラー.Size = New System.Drawing.Size(23, 23)
        Me.btnカラー.TabIndex = 1
        Me.btnカラー.Text = "..."
        Me.btnカラー.UseVisualStyleBackColor = True
        '
        'chk表示する
        '
        Me.chk表示する.AutoSize = True
        Me.chk表示する.Location = New System.Drawing.Point(9, 97)
        Me.chk表示する.Name = "chk表示する"
        Me.chk表示する.Size = New System.Drawing.Size(104, 16)
        Me.chk表示する.TabIndex = 4
        Me.chk表示する.Text = "シートを表示する"
        Me.chk表示する.UseVisualStyleBackColor = True
        '
        'pnlシート色
        '
        Me.pnlシート色.Controls.Add(Me.rdo色指定しない)
        Me.pnlシート色.Controls.Add(Me.rdo色指定する)
        Me.pnlシート色.Controls.Add(Me.btnカラー)
        Me.pnlシート色.Location = New System.Drawing.Point(106, 31)
        Me.pnlシート色.Name = "pnlシート色"
        Me.pnlシート色.Size = New System.Drawing.Size(241, 58)
        Me.pnlシート色.TabIndex = 3
        '
        'rdo色指定しない
        '
        Me.rdo色指定しない.AutoSize = True
        Me.rdo色指定しない.Location = New System.Drawing.Point(8, 34)
        Me.rdo色指定しない.Name = "rdo色指定しない"
        Me.rdo色指定しない.Size = New System.Drawing.Size(97, 16)
        Me.rdo色指定しない.TabIndex = 2
        Me.rdo色指定しない.TabStop = True
        Me.rdo色指定しない.Text = "色を指定しない"
        Me.rdo色指定しない.UseVisualStyleBackColor = True
        '
        'rdo色指定する
        '
        Me.rdo色指定する.AutoSize = True
        Me.rdo色指定する.Location = New System.Drawing.Point(8, 8)
        Me.rdo色指定する.Name = "rdo色指定する"
        Me.rdo色指定する.Size = New System.Drawing.Size(87, 16)
        Me.rdo色指定する.TabIndex = 0
        Me.rdo色指定する.TabStop = True
        Me.rdo色指定する.Text = "色を指定する"
        Me.rdo色指定する.UseVisualStyleBackColor = True
        '
        'frmシート管理_シートプロパティ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnキャンセル
        Me.ClientSize = New System.Drawing.Size(358, 159)
        Me.Controls.Add(Me.pnlシート色)
        Me.Controls.Add(Me.chk表示する)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtシート名)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmシート管理_シートプロパティ"
        Me.ShowInTaskbar = False
        Me.Text = "シート設定"
        Me.Panel1.ResumeLayout(False)
        Me.pnlシート色.ResumeLayout(False)
        Me.pnlシート色.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtシート名 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnカラー As System.Windows.Forms.Button
    Friend WithEvents chk表示する As System.Windows.Forms.CheckBox
    Friend WithEvents pnlシート色 As System.Windows.Forms.Panel
    Friend WithEvents rdo色指定しない As System.Windows.Forms.RadioButton
    Friend WithEvents rdo色指定する As System.Windows.Forms.RadioButton
End Class
