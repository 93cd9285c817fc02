<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmB49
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

    ' The controls ListBox1, 核准, DGV1, TextBox2-4, CheckedListBox1, ListBox2, DGV2, TextBox6-8 and
    ' CheckedListBox2 are declared in FrmB49.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.新增 = New System.Windows.Forms.ToolStripButton()
        Me.修改 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.儲存 = New System.Windows.Forms.ToolStripButton()
        Me.放棄 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.核准 = New System.Windows.Forms.ToolStripButton()
        Me.反核准 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.DGV2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新增, Me.修改, Me.ToolStripSeparator1, Me.儲存, Me.放棄, Me.ToolStripSeparator2, Me.核准, Me.反核准})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 0
        Me.新增.Image = Global.FormB4.My.Resources.Resources.Data_Add
        Me.新增.Name = "新增"
        Me.新增.Text = "新增"
        Me.修改.Image = Global.FormB4.My.Resources.Resources.Data_Edit
        Me.修改.Name = "修改"
        Me.修改.Text = "修改"
        Me.儲存.Image = Global.FormB4.My.Resources.Resources.Data_Save
        Me.儲存.Name = "儲存"
        Me.儲存.Text = "儲存"
        Me.放棄.Image = Global.FormB4.My.Resources.Resources.Data_Cancel
        Me.放棄.Name = "放棄"
        Me.放棄.Text = "放棄"
        Me.核准.Image = Global.FormB4.My.Resources.Resources.Paper_Check
        Me.核准.Name = "核准"
        Me.核准.Text = "核准"
        Me.反核准.Image = Global.FormB4.My.Resources.Resources.Paper_Check
        Me.反核准.Name = "反核准"
        Me.反核准.Text = "反核准"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 1
        Me.TabPage1.Controls.Add(Me.DGV1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "進貨退出折讓單"
        Me.TabPage2.Controls.Add(Me.DGV2)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.ListBox2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "銷貨退回折讓單"
        '
        'ListBox1, ListBox2: the document ids
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Width = 120
        Me.ListBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Width = 120
        '
        'Panel1: purchase document header
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox2, Me.Label2, Me.TextBox3, Me.Label3, Me.TextBox4, Me.CheckedListBox1})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Height = 90
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Text = "日期"
        Me.TextBox2.Location = New System.Drawing.Point(60, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(90, 23)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Text = "廠商"
        Me.TextBox3.Location = New System.Drawing.Point(60, 34)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(220, 23)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Text = "備註"
        Me.TextBox4.Location = New System.Drawing.Point(60, 60)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(420, 23)
        Me.CheckedListBox1.Enabled = False
        Me.CheckedListBox1.Items.AddRange(New Object() {"存檔", "核准"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(500, 8)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(90, 44)
        '
        'Panel2: sales document header
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.TextBox8, Me.Label5, Me.TextBox7, Me.Label6, Me.TextBox6, Me.CheckedListBox2})
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Height = 90
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 12)
        Me.Label4.Text = "日期"
        Me.TextBox8.Location = New System.Drawing.Point(60, 8)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(90, 23)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 38)
        Me.Label5.Text = "客戶"
        Me.TextBox7.Location = New System.Drawing.Point(60, 34)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(220, 23)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 64)
        Me.Label6.Text = "備註"
        Me.TextBox6.Location = New System.Drawing.Point(60, 60)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(420, 23)
        Me.CheckedListBox2.Enabled = False
        Me.CheckedListBox2.Items.AddRange(New Object() {"存檔", "核准"})
        Me.CheckedListBox2.Location = New System.Drawing.Point(500, 8)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(90, 44)
        '
        'DGV1, DGV2: the item rows
        '
        Me.DGV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV1.Name = "DGV1"
        Me.DGV1.AllowUserToResizeRows = False
        Me.DGV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV2.Name = "DGV2"
        Me.DGV2.AllowUserToResizeRows = False
        SetItemColumns(Me.DGV1)
        SetItemColumns(Me.DGV2)
        '
        'FrmB49
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 520)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "FrmB49"
        Me.Text = "進貨退出/銷貨退回折讓單"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>The item columns of both grids, in the order LoadData1/2 fill them.</summary>
    Private Sub SetItemColumns(ByVal grid As System.Windows.Forms.DataGridView)
        grid.Columns.Add("seq", "序")
        grid.Columns.Add("itemno", "料號")
        grid.Columns.Add("num", "數量")
        grid.Columns.Add("price", "單價")
        grid.Columns.Add("say", "稅額")
        grid.Columns.Add("tickNo", "發票號碼")
        grid.Columns.Add("tickdat", "發票日期")
        grid.Columns.Add("tickKind", "聯式")
        For Each k As String In New String() {"sayKind1|應稅", "sayKind2|零稅率", "sayKind3|免稅"}
            grid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn With {.Name = Split(k, "|")(0), .HeaderText = Split(k, "|")(1), .Width = 50})
        Next
        grid.Columns.Add("itemNotes", "備註")
        grid.Columns("seq").ReadOnly = True
        grid.Columns("seq").Width = 40
        grid.Columns("itemNotes").Width = 150
    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents 新增 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 修改 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 儲存 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 放棄 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 反核准 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
