<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmA03
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmA03))
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.新增 = New System.Windows.Forms.ToolStripButton()
        Me.修改 = New System.Windows.Forms.ToolStripButton()
        Me.刪除 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.尋找 = New System.Windows.Forms.ToolStripButton()
        Me.變更 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.列印 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.匯入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.匯出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DGV2 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新增, Me.修改, Me.刪除, Me.ToolStripSeparator1, Me.尋找, Me.變更, Me.ToolStripSeparator2, Me.列印, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(735, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        '新增
        '
        Me.新增.Image = CType(resources.GetObject("新增.Image"), System.Drawing.Image)
        Me.新增.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新增.Name = "新增"
        Me.新增.Size = New System.Drawing.Size(53, 24)
        Me.新增.Text = "新增"
        '
        '修改
        '
        Me.修改.Image = CType(resources.GetObject("修改.Image"), System.Drawing.Image)
        Me.修改.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.修改.Name = "修改"
        Me.修改.Size = New System.Drawing.Size(53, 24)
        Me.修改.Text = "修改"
        '
        '刪除
        '
        Me.刪除.Image = CType(resources.GetObject("刪除.Image"), System.Drawing.Image)
        Me.刪除.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.刪除.Name = "刪除"
        Me.刪除.Size = New System.Drawing.Size(53, 24)
        Me.刪除.Text = "刪除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        '尋找
        '
        Me.尋找.Image = CType(resources.GetObject("尋找.Image"), System.Drawing.Image)
        Me.尋找.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.尋找.Name = "尋找"
        Me.尋找.Size = New System.Drawing.Size(53, 24)
        Me.尋找.Text = "尋找"
        '
        '變更
        '
        Me.變更.Image = CType(resources.GetObject("變更.Image"), System.Drawing.Image)
        Me.變更.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.變更.Name = "變更"
        Me.變更.Size = New System.Drawing.Size(53, 24)
        Me.變更.Text = "變更"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        '列印
        '
        Me.列印.Image = CType(resources.GetObject("列印.Image"), System.Drawing.Image)
        Me.列印.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.列印.Name = "列印"
        Me.列印.Size = New System.Drawing.Size(53, 24)
        Me.列印.Text = "列印"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.匯入ToolStripMenuItem, Me.匯出ToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripDropDownButton1.Text = "匯入匯出"
        '
        '匯入ToolStripMenuItem
        '
        Me.匯入ToolStripMenuItem.Name = "匯入ToolStripMenuItem"
        Me.匯入ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.匯入ToolStripMenuItem.Text = "匯入"
        '
        '匯出ToolStripMenuItem
        '
        Me.匯出ToolStripMenuItem.Name = "匯出ToolStripMenuItem"
        Me.匯出ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.匯出ToolStripMenuItem.Text = "匯出"
        '
        'DGV1
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV1.DefaultCellStyle = DataGridViewCellStyle15
        Me.DGV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV1.Location = New System.Drawing.Point(0, 0)
        Me.DGV1.MultiSelect = False
        Me.DGV1.Name = "DGV1"
        Me.DGV1.ReadOnly = True
        Me.DGV1.RowTemplate.Height = 24
        Me.DGV1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV1.ShowCellErrors = False
        Me.DGV1.ShowEditingIcon = False
        Me.DGV1.ShowRowErrors = False
        Me.DGV1.Size = New System.Drawing.Size(733, 354)
        Me.DGV1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 27)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DGV1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGV2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(735, 440)
        Me.SplitContainer1.SplitterDistance = 356
        Me.SplitContainer1.TabIndex = 2
        '
        'DGV2
        '
        Me.DGV2.AllowUserToAddRows = False
        Me.DGV2.AllowUserToDeleteRows = False
        Me.DGV2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV2.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV2.Location = New System.Drawing.Point(28, 0)
        Me.DGV2.MultiSelect = False
        Me.DGV2.Name = "DGV2"
        Me.DGV2.ReadOnly = True
        Me.DGV2.RowTemplate.Height = 24
        Me.DGV2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV2.ShowCellErrors = False
        Me.DGV2.ShowEditingIcon = False
        Me.DGV2.ShowRowErrors = False
        Me.DGV2.Size = New System.Drawing.Size(705, 78)
        Me.DGV2.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 78)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "聯絡人"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmA03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(735, 467)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "FrmA03"
        Me.Text = "廠商基本檔"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents 新增 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 修改 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 刪除 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 尋找 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 列印 As System.Windows.Forms.ToolStripButton
    Private WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents 變更 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents DGV2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 匯入ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 匯出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
