<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetup
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtTim = New System.Windows.Forms.TextBox()
        Me.TxtHdat = New System.Windows.Forms.TextBox()
        Me.TxtTdir = New System.Windows.Forms.TextBox()
        Me.CboRunKind = New System.Windows.Forms.ComboBox()
        Me.TxtDirs = New System.Windows.Forms.TextBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.Text = "執行時間 (HHmm)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.Text = "保留天數"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.Text = "備份目的資料夾"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Size = New System.Drawing.Size(130, 20)
        Me.Label4.Text = "備份方式"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Size = New System.Drawing.Size(300, 20)
        Me.Label5.Text = "來源資料夾 (一行一個)"
        '
        'TxtTim
        '
        Me.TxtTim.Location = New System.Drawing.Point(148, 12)
        Me.TxtTim.MaxLength = 4
        Me.TxtTim.Name = "TxtTim"
        Me.TxtTim.Size = New System.Drawing.Size(60, 22)
        '
        'TxtHdat
        '
        Me.TxtHdat.Location = New System.Drawing.Point(148, 40)
        Me.TxtHdat.Name = "TxtHdat"
        Me.TxtHdat.Size = New System.Drawing.Size(60, 22)
        '
        'TxtTdir
        '
        Me.TxtTdir.Location = New System.Drawing.Point(148, 68)
        Me.TxtTdir.Name = "TxtTdir"
        Me.TxtTdir.Size = New System.Drawing.Size(300, 22)
        '
        'CboRunKind
        '
        Me.CboRunKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRunKind.Items.AddRange(New Object() {"0 每日完整複製", "1 每日複製新增或較新的檔案", "2 即時同步"})
        Me.CboRunKind.Location = New System.Drawing.Point(148, 96)
        Me.CboRunKind.Name = "CboRunKind"
        Me.CboRunKind.Size = New System.Drawing.Size(300, 22)
        '
        'TxtDirs
        '
        Me.TxtDirs.Location = New System.Drawing.Point(12, 150)
        Me.TxtDirs.Multiline = True
        Me.TxtDirs.Name = "TxtDirs"
        Me.TxtDirs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtDirs.Size = New System.Drawing.Size(436, 120)
        Me.TxtDirs.WordWrap = False
        '
        'BtnSave
        '
        Me.BtnSave.Image = My.Resources.Resources.Paper_Check
        Me.BtnSave.Location = New System.Drawing.Point(292, 282)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(75, 28)
        Me.BtnSave.Text = "存檔"
        Me.BtnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'BtnCancel
        '
        Me.BtnCancel.Image = My.Resources.Resources.Data_Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(373, 282)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 28)
        Me.BtnCancel.Text = "取消"
        Me.BtnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'FrmSetup
        '
        Me.ClientSize = New System.Drawing.Size(460, 322)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtTim)
        Me.Controls.Add(Me.TxtHdat)
        Me.Controls.Add(Me.TxtTdir)
        Me.Controls.Add(Me.CboRunKind)
        Me.Controls.Add(Me.TxtDirs)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtTim As System.Windows.Forms.TextBox
    Friend WithEvents TxtHdat As System.Windows.Forms.TextBox
    Friend WithEvents TxtTdir As System.Windows.Forms.TextBox
    Friend WithEvents CboRunKind As System.Windows.Forms.ComboBox
    Friend WithEvents TxtDirs As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button

End Class
