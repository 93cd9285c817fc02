' Builds the supplier form from FrmEditRow's boxes plus a contacts grid that fills the space Extra
' reserves. In EDIT mode OnLoad fills the boxes and grid before the base OnLoad adds the panels
' and sizes the form. Save writes comp_bas through SaveByID, then replaces the supplier's contacts
' wholesale.
Imports LCDLL.Class1

''' <summary>
''' Adds or edits one supplier (TmpAry = {"COMP", "ADD"|"EDIT", id}): the comp_bas columns that FrmA03
''' shows, and below them its contacts in comp_cont_bas. The id is changed through FrmA03's 變更.
''' </summary>
Public Class FrmA03B
    Inherits FrmEditRow

    Public ReadOnly Contacts As New DataGridView With {.Dock = DockStyle.Fill}
    Private ReadOnly mode As String = TmpAry(1)
    Private ReadOnly id As String = TmpAry(2)

    Public Sub New()
        MyBase.New("廠商基本檔")
        For Each c As String In {"id 編號", "name 名稱", "pscd 統編/證號", "pscdName 發票名稱", "tel 電話", "tel2 電話2", "fax 傳真", "web 網址",
                                 "zip 區碼", "addr 地址", "zip2 區碼2", "addr2 地址2", "tick 票期、付款方式", "job 營業項目", "notes 備註"}
            AddBox(c.Split(" "c)(0), c.Split(" "c)(1))
        Next
        Dim inout As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        inout.Items.AddRange({"", "IN", "OUT", "ALL"})
        AddBox("inoutAll", "移轉限定", inout)
        AddBox("hides", "", New CheckBox With {.Text = "隱藏"})
        AddBox("runact", "", New CheckBox With {.Text = "運算在製"})
        AddBox("qc", "", New CheckBox With {.Text = "需品檢"})
        For Each c As String In {"name 名稱", "proname 職稱", "tel 電話", "mtel 手機", "email E-Mail", "birthdat 生日"}
            Contacts.Columns.Add(c.Split(" "c)(0), c.Split(" "c)(1))
        Next
        Controls.Add(Contacts)
        ' Adds 180 pixels below the boxes, so the docked grid has room when FrmEditRow sets
        ' ClientSize.
        Extra = 180
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Filling runs before MyBase.OnLoad, which adds the panels and sizes the form. The id box
        ' locks even when no row was found.
        If mode = "EDIT" Then
            Dim t As DataTable = SqlqueryP("select * from comp_bas where id=@p0", "lc", id)
            If t.Rows.Count > 0 Then Fill(t.Rows(0))
            CType(Boxes("id"), TextBox).ReadOnly = True
            For Each r As DataRow In SqlqueryP("select * from comp_cont_bas where compid=@p0 order by name", "lc", id).Rows
                Contacts.Rows.Add(r("name") & "", r("proname") & "", r("tel") & "", r("mtel") & "", r("email") & "", r("birthdat") & "")
            Next
        End If
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Function Save() As Boolean
        If Not SaveByID("comp_bas", mode = "ADD", id) Then Return False
        ' Contacts are keyed by the id read back from the box, not the id taken from TmpAry.
        Dim newID As String = Value("id") & ""
        ' Commits a cell still being typed in, so its value is included in the save.
        Contacts.EndEdit()
        ' Deletes every contact and then inserts each grid row, so a row removed in the grid is
        ' removed from the table. Each row is stamped with the current user and time.
        SqlqueryP("delete from comp_cont_bas where compid=@p0", "lc", newID)
        For Each r As DataGridViewRow In Contacts.Rows
            If r.IsNewRow Then Continue For
            SqlqueryP("insert into comp_cont_bas(compid,name,proname,tel,mtel,email,birthdat,usr,modifydat,modifytim) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", "lc",
                      newID, Trim(r.Cells("name").Value & ""), Trim(r.Cells("proname").Value & ""), Trim(r.Cells("tel").Value & ""), Trim(r.Cells("mtel").Value & ""),
                      Trim(r.Cells("email").Value & ""), Trim(r.Cells("birthdat").Value & ""), LogUsr, SysDat(), SysTim(6))
        Next
        Return True
    End Function
End Class
