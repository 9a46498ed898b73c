<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersionInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblApName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents llblHP As System.Windows.Forms.LinkLabel
    Friend WithEvents llblMail As System.Windows.Forms.LinkLabel
    Friend WithEvents txtシェアウェアコメント As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersionInfo))
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblApName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.llblHP = New System.Windows.Forms.LinkLabel
        Me.llblMail = New System.Windows.Forms.LinkLabel
        Me.txtシェアウェアコメント = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Location = New System.Drawing.Point(464, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 20)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'lblApName
        '
        Me.lblApName.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblApName.Location = New System.Drawing.Point(12, 8)
        Me.lblApName.Name = "lblApName"
        Me.lblApName.Size = New System.Drawing.Size(196, 24)
        Me.lblApName.TabIndex = 0
        Me.lblApName.Text = "Excel便利ツール"
        Me.lblApName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(224, 12)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(147, 16)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyRight
        '
        Me.lblCopyRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyRight.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCopyRight.Location = New System.Drawing.Point(8, 213)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(528, 16)
        Me.lblCopyRight.TabIndex = 9
        Me.lblCopyRight.Text = "CopyRight"
        Me.lblCopyRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFileName
        '
        Me.lblFileName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(12, 44)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(518, 40)
        Me.lblFileName.TabIndex = 3
        Me.lblFileName.Text = "ファイル名"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "HP"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mail"
        '
        'llblHP
        '
        Me.llblHP.Location = New System.Drawing.Point(52, 84)
        Me.llblHP.Name = "llblHP"
        Me.llblHP.Size = New System.Drawing.Size(204, 16)
        Me.llblHP.TabIndex = 5
        Me.llblHP.TabStop = True
        Me.llblHP.Text = "http://tools.example/"
        '
        'llblMail
        '
        Me.llblMail.Location = New System.Drawing.Point(52, 100)
        Me.llblMail.Name = "llblMail"
        Me.llblMail.Size = New System.Drawing.Size(204, 16)
        Me.llblMail.TabIndex = 7
        Me.llblMail.TabStop = True
        Me.llblMail.Text = "support@tools.example"
        '
        'txtシェアウェアコメント
        '
        Me.txtシェアウェアコメント.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtシェアウェアコメント.Location = New System.Drawing.Point(8, 120)
        Me.txtシェアウェアコメント.Multiline = True
        Me.txtシェアウェアコメント.Name = "txtシェアウェアコメント"
        Me.txtシェアウェアコメント.ReadOnly = True
        Me.txtシェアウェアコメント.Size = New System.Drawing.Size(522, 88)
        Me.txtシェアウェアコメント.TabIndex = 8
        Me.txtシェアウェアコメント.Text = "ご利用ありがとうございます。"
        '
        'frmVersionInfo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(542, 233)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtシェアウェアコメント)
        Me.Controls.Add(Me.llblMail)
        Me.Controls.Add(Me.llblHP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblApName)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVersionInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Excel便利ツールのバージョン情報"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
