<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.lbl詳細 = New System.Windows.Forms.Label
        Me.lblComment = New System.Windows.Forms.Label
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.lbl状態 = New System.Windows.Forms.Label
        Me.lbl件数 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbl詳細
        '
        Me.lbl詳細.BackColor = System.Drawing.SystemColors.Window
        Me.lbl詳細.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl詳細.Location = New System.Drawing.Point(4, 20)
        Me.lbl詳細.Name = "lbl詳細"
        Me.lbl詳細.Size = New System.Drawing.Size(458, 62)
        Me.lbl詳細.TabIndex = 2
        Me.lbl詳細.Text = "ファイル名"
        '
        'lblComment
        '
        Me.lblComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComment.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblComment.Location = New System.Drawing.Point(4, 93)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(364, 34)
        Me.lblComment.TabIndex = 3
        '
        'btnキャンセル
        '
        Me.btnキャンセル.Location = New System.Drawing.Point(374, 93)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(88, 24)
        Me.btnキャンセル.TabIndex = 4
        Me.btnキャンセル.Text = "キャンセル"
        Me.btnキャンセル.UseVisualStyleBackColor = True
        '
        'lbl状態
        '
        Me.lbl状態.AutoSize = True
        Me.lbl状態.Location = New System.Drawing.Point(4, 4)
        Me.lbl状態.Name = "lbl状態"
        Me.lbl状態.Size = New System.Drawing.Size(140, 12)
        Me.lbl状態.TabIndex = 0
        Me.lbl状態.Text = "下記のファイルを読み込み中"
        '
        'lbl件数
        '
        Me.lbl件数.Location = New System.Drawing.Point(224, 4)
        Me.lbl件数.Name = "lbl件数"
        Me.lbl件数.Size = New System.Drawing.Size(228, 16)
        Me.lbl件数.TabIndex = 1
        Me.lbl件数.Text = "1/10"
        Me.lbl件数.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl件数)
        Me.Controls.Add(Me.lbl状態)
        Me.Controls.Add(Me.btnキャンセル)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.lbl詳細)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmInfo"
        Me.Text = "frmInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl詳細 As System.Windows.Forms.Label
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents lbl件数 As System.Windows.Forms.Label
    Public WithEvents lbl状態 As System.Windows.Forms.Label
End Class
