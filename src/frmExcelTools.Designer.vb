<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcelTools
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelTools))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn終了 = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ﾌｧｲﾙFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu終了 = New System.Windows.Forms.ToolStripMenuItem()
        Me.その他ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuﾊﾞｰｼﾞｮﾝ情報 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.grd機能 = New System.Windows.Forms.DataGridView()
        Me.col機能名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col説明 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grd機能, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(578, 32)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "EXCEL便利ツール"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn終了)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 390)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(578, 37)
        Me.Panel1.TabIndex = 1
        '
        'btn終了
        '
        Me.btn終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn終了.Location = New System.Drawing.Point(515, 3)
        Me.btn終了.Name = "btn終了"
        Me.btn終了.Size = New System.Drawing.Size(60, 29)
        Me.btn終了.TabIndex = 0
        Me.btn終了.Text = "終了"
        Me.btn終了.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ﾌｧｲﾙFToolStripMenuItem, Me.その他ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(578, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ﾌｧｲﾙFToolStripMenuItem
        '
        Me.ﾌｧｲﾙFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu終了})
        Me.ﾌｧｲﾙFToolStripMenuItem.Name = "ﾌｧｲﾙFToolStripMenuItem"
        Me.ﾌｧｲﾙFToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ﾌｧｲﾙFToolStripMenuItem.Text = "ﾌｧｲﾙ(&F)"
        '
        'mnu終了
        '
        Me.mnu終了.Name = "mnu終了"
        Me.mnu終了.Size = New System.Drawing.Size(113, 22)
        Me.mnu終了.Text = "終了(&X)"
        '
        'その他ToolStripMenuItem
        '
        Me.その他ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuﾊﾞｰｼﾞｮﾝ情報})
        Me.その他ToolStripMenuItem.Name = "その他ToolStripMenuItem"
        Me.その他ToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.その他ToolStripMenuItem.Text = "その他(&O)"
        '
        'mnuﾊﾞｰｼﾞｮﾝ情報
        '
        Me.mnuﾊﾞｰｼﾞｮﾝ情報.Name = "mnuﾊﾞｰｼﾞｮﾝ情報"
        Me.mnuﾊﾞｰｼﾞｮﾝ情報.Size = New System.Drawing.Size(140, 22)
        Me.mnuﾊﾞｰｼﾞｮﾝ情報.Text = "ﾊﾞｰｼﾞｮﾝ情報"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grd機能)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(578, 334)
        Me.Panel2.TabIndex = 14
        '
        'grd機能
        '
        Me.grd機能.AllowUserToAddRows = False
        Me.grd機能.AllowUserToDeleteRows = False
        Me.grd機能.AllowUserToResizeColumns = False
        Me.grd機能.AllowUserToResizeRows = False
        Me.grd機能.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.grd機能.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grd機能.ColumnHeadersHeight = 30
        Me.grd機能.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd機能.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col機能名, Me.col説明, Me.Button})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd機能.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd機能.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd機能.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.grd機能.Location = New System.Drawing.Point(0, 0)
        Me.grd機能.MultiSelect = False
        Me.grd機能.Name = "grd機能"
        Me.grd機能.ReadOnly = True
        Me.grd機能.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grd機能.RowHeadersWidth = 25
        Me.grd機能.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd機能.RowTemplate.Height = 30
        Me.grd機能.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grd機能.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd機能.Size = New System.Drawing.Size(578, 334)
        Me.grd機能.TabIndex = 1
        '
        'col機能名
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.col機能名.DefaultCellStyle = DataGridViewCellStyle1
        Me.col機能名.HeaderText = "機能"
        Me.col機能名.Name = "col機能名"
        Me.col機能名.ReadOnly = True
        Me.col機能名.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.col機能名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col機能名.Width = 170
        '
        'col説明
        '
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col説明.DefaultCellStyle = DataGridViewCellStyle3
        Me.col説明.HeaderText = "説明"
        Me.col説明.Name = "col説明"
        Me.col説明.ReadOnly = True
        Me.col説明.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.col説明.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col説明.Width = 330
        '
        'Button
        '
        Me.Button.FillWeight = 50.0!
        Me.Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button.HeaderText = ""
        Me.Button.Name = "Button"
        Me.Button.ReadOnly = True
        Me.Button.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Button.Text = ""
        Me.Button.Width = 50
        '
        'frmExcelTools
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(578, 427)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmExcelTools"
        Me.Text = "EXCEL便利ツール"
        Me.Panel1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.grd機能, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn終了 As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ﾌｧｲﾙFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu終了 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents その他ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuﾊﾞｰｼﾞｮﾝ情報 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents grd機能 As System.Windows.Forms.DataGridView
    Friend WithEvents col機能名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col説明 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button As System.Windows.Forms.DataGridViewButtonColumn
End Class
