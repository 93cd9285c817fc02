Imports LCDLL.Class1

''' <summary>
''' The other half of FrmB49: purchase return/allowance documents (pr_*, side 1, tab 1) and sales
''' return/allowance documents (sa_*, side 2, tab 2), listed by id, added, edited, approved and
''' revoked from one toolbar, which acts on the shown tab.
''' </summary>
Partial Public Class FrmB49

    Private Sub FrmB49_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsCOMP)
        CloseRS(rsCUS)
        CloseRS(rsITEM)
        Me.Dispose()
    End Sub

    Private Sub FrmB49_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rsCOMP = SqlqueryW("select id,name from comp_bas", "lc", True)
        rsCUS = SqlqueryW("select id,name from cus_bas", "lc", True)
        rsITEM = SqlqueryW("select id from item_bas", "lc", True)
        CMD1A()
        CMD1B()
        LoadList1()
        LoadList2()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim sales As Boolean = TabControl1.SelectedTab Is TabPage2
        Select Case e.ClickedItem.Text
            Case "新增"
                If sales Then
                    saveKey2 = "ADD"
                    LoadDoc("sa", "", rsCUS, TextBox8, TextBox7, TextBox6, CheckedListBox2, DGV2)
                    TextBox8.Text = SysDat()
                    SetMode(False, ListBox2, Panel2, DGV2)
                Else
                    saveKey = "ADD"
                    LoadDoc("pr", "", rsCOMP, TextBox2, TextBox3, TextBox4, CheckedListBox1, DGV1)
                    TextBox2.Text = SysDat()
                    SetMode(False, ListBox1, Panel1, DGV1)
                End If
            Case "修改"
                ' An approved document is not edited, as in FrmB55.
                If sales Then
                    If ListBox2.SelectedIndex < 0 OrElse Approved(CheckedListBox2) Then Exit Sub
                    saveKey2 = "EDIT"
                    oID = ListBox2.SelectedItem
                    SetMode(False, ListBox2, Panel2, DGV2)
                Else
                    If ListBox1.SelectedIndex < 0 OrElse Approved(CheckedListBox1) Then Exit Sub
                    saveKey = "EDIT"
                    oID = ListBox1.SelectedItem
                    SetMode(False, ListBox1, Panel1, DGV1)
                End If
            Case "儲存"
                ' Save and cancel act on the side being edited. The grid's empty new-row line is
                ' taken away while the save reads the rows, and given back if the save refused.
                If saveKey <> "" Then
                    DGV1.AllowUserToAddRows = False
                    DataSave1()
                    DGV1.AllowUserToAddRows = saveKey <> ""
                ElseIf saveKey2 <> "" Then
                    DGV2.AllowUserToAddRows = False
                    DataSave2()
                    DGV2.AllowUserToAddRows = saveKey2 <> ""
                End If
            Case "放棄"
                If saveKey <> "" Then
                    CMD1A()
                    LoadData1()
                ElseIf saveKey2 <> "" Then
                    CMD1B()
                    LoadData2()
                End If
            Case "核准"
                If sales Then DataEnable2() Else DataEnable1()
            Case "反核准"
                If sales Then DataUnEnable2() Else DataUnEnable1()
        End Select
    End Sub

    Private Function Approved(ByVal status As CheckedListBox) As Boolean
        If Not status.GetItemChecked(status.Items.Count - 1) Then Return False
        MsgBox("該筆資料已核准", MsgBoxStyle.Exclamation)
        Return True
    End Function

    ''' <summary>Browse mode of the purchase side.</summary>
    Private Sub CMD1A()
        saveKey = ""
        SetMode(True, ListBox1, Panel1, DGV1)
    End Sub

    ''' <summary>Browse mode of the sales side.</summary>
    Private Sub CMD1B()
        saveKey2 = ""
        SetMode(True, ListBox2, Panel2, DGV2)
    End Sub

    ''' <summary>Browse (the list picks a document) or edit (its header and rows open) of one side.</summary>
    Private Sub SetMode(ByVal browse As Boolean, ByVal list As ListBox, ByVal head As Panel, ByVal grid As DataGridView)
        新增.Enabled = browse
        修改.Enabled = browse
        核准.Enabled = browse
        反核准.Enabled = browse
        儲存.Enabled = Not browse
        放棄.Enabled = Not browse
        list.Enabled = browse
        head.Enabled = Not browse
        grid.ReadOnly = browse
        grid.AllowUserToAddRows = Not browse
        grid.AllowUserToDeleteRows = Not browse
    End Sub

    Private Sub LoadList1()
        LoadList("pr", ListBox1)
    End Sub

    Private Sub LoadList2()
        LoadList("sa", ListBox2)
    End Sub

    ''' <summary>The ids of side_main, bare, the last one selected.</summary>
    Private Sub LoadList(ByVal side As String, ByVal list As ListBox)
        list.Items.Clear()
        For Each r As DataRow In SqlqueryW("select id from " & side & "_main order by id", "lc", True).Rows
            list.Items.Add(Trim(r("id") & ""))
        Next
        list.SelectedIndex = list.Items.Count - 1
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        LoadData1()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        LoadData2()
    End Sub

    Private Sub LoadData1()
        LoadDoc("pr", ListBox1.SelectedItem & "", rsCOMP, TextBox2, TextBox3, TextBox4, CheckedListBox1, DGV1)
    End Sub

    Private Sub LoadData2()
        LoadDoc("sa", ListBox2.SelectedItem & "", rsCUS, TextBox8, TextBox7, TextBox6, CheckedListBox2, DGV2)
    End Sub

    ''' <summary>
    ''' Shows document docID of side_main/side_item (all blank for none): the date, the vendor or
    ''' customer as FixLenW(id, 10) &amp; " " &amp; name, the notes, the rows, and the status list
    ''' (stored; approved last).
    ''' </summary>
    Private Sub LoadDoc(ByVal side As String, ByVal docID As String, ByVal rsWho As DataTable, ByVal datBox As TextBox, ByVal whoBox As TextBox, ByVal notesBox As TextBox, ByVal status As CheckedListBox, ByVal grid As DataGridView)
        Dim rs As DataTable = SqlqueryP("select * from " & side & "_main where id=@p0", "lc", docID)
        Dim found As Boolean = rs.Rows.Count > 0
        datBox.Text = ""
        whoBox.Text = ""
        notesBox.Text = ""
        If found Then
            Dim who As String = Trim(rs.Rows(0)(If(side = "pr", "compid", "cusid")) & "")
            Dim dr() As DataRow = rsWho.Select("id='" & SqlText(who) & "'")
            datBox.Text = Trim(rs.Rows(0)("dat") & "")
            whoBox.Text = FixLenW(who, 10) & " " & If(dr.Length > 0, dr(0)("name") & "", "")
            notesBox.Text = Trim(rs.Rows(0)("notes") & "")
        End If
        status.SetItemChecked(0, found)
        status.SetItemChecked(status.Items.Count - 1, found AndAlso UnMnyW(rs.Rows(0)("enable")) = 1)
        grid.Rows.Clear()
        For Each r As DataRow In SqlqueryP("select * from " & side & "_item where id=@p0 order by seq", "lc", docID).Rows
            grid.Rows.Add(r("seq"), r("itemno") & "", UnMnyC(r("num"), 2), UnMnyC(r("price"), 2), UnMnyC(r("say"), 2), r("tickno") & "", r("tickdat") & "", r("tickkind") & "",
                          UnMnyW(r("saykind1")) = 1, UnMnyW(r("saykind2")) = 1, UnMnyW(r("saykind3")) = 1, r("notes") & "")
        Next
    End Sub
End Class
