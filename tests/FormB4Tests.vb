' Drives the B4-group screens end to end by opening each form, filling its boxes and grids, and
' clicking its captioned buttons, then checks the database rows, grid cells, prompts and printed
' reports that result. Every test first rebuilds its own master rows and empties the tables it
' reads, so row counts and first-row reads can be asserted without a where clause. A dialog's
' response is queued with Answer before the Click that raises it. The private cycles run one fixed
' sequence of add, edit, approve or print steps for each screen that shares that shape.
Imports Xunit
Imports LCDLL

''' <summary>Part 005 (FormB4): the screens as Start opens them.</summary>
Public Class FormB4Tests

    ''' <summary>Picks the row whose first cell is id in a look-up dialog.</summary>
    Private Function PickRow(id As String) As Action(Of Form)
        ' The returned action runs against the open look-up dialog: it marks the wanted row
        ' selected, then presses the dialog's accept button so the pick is confirmed as a user
        ' would confirm it.
        Return Sub(f)
                   Dim p = CType(f, FrmPick)
                   For Each r As DataGridViewRow In p.Grid.Rows
                       ' Concatenating with "" turns a Nothing cell into an empty string before
                       ' comparing, and rows that do not match are explicitly deselected, so only
                       ' the matching row ends up selected.
                       r.Selected = (r.Cells(0).Value & "" = id)
                   Next
                   CType(p.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Private Sub Masters()
        ' Each master row is deleted before it is inserted so a rerun does not hit a duplicate
        ' key; item and process rows use replace into for the same reason.
        Sql("lc", "delete from comp_bas where id in ('V01')")
        Sql("lc", "delete from cus_bas where id in ('C01')")
        Sql("lc", "delete from emp_bas where id='A0001'")
        Sql("lc", "insert into comp_bas(id,name) values('V01','甲廠')")
        Sql("lc", "insert into cus_bas(id,name) values('C01','乙客')")
        Sql("lc", "insert into emp_bas(id,name) values('A0001','王小明')")
        Sql("lc", "replace into item_bas(id,name) values('M1','成品'),('P1','零件')")
        Sql("lc", "replace into proc_bas(id,name) values('PR1','車床')")
    End Sub

    <Fact>
    Public Sub B40BSetsVendorProcessDateAndTurnsDemandIntoOrders()
        Masters()
        For Each t In {"flow_main", "flow_item", "flow_comp"}
            Sql("lc", "delete from " & t)
        Next
        ' Only M1 gets a bill of materials, one P1 per two M1; any BOM of X9 is removed.
        Sql("lc", "delete from item_bom where mainid in ('M1','X9')")
        Sql("lc", "insert into item_bom(mainid,childid,num) values('M1','P1',2)")
        Dim f = Open("FrmB40B")
        Dim g = Find(Of DataGridView)(f, "DGV1")
        ' What the demand screen hands over: item and quantity (see 005_FormB4/example).
        g.Rows.Add("M1", "", "", "", "", "", 12.5D, "")
        ' Both rows are selected next, so each setting step below writes to both lines.
        g.Rows.Add("X9", "", "", "", "", "", 3D, "")
        For Each r As DataGridViewRow In g.Rows
            r.Selected = True
        Next
        ' The vendor pick is queued before the click because the click opens the look-up dialog,
        ' which consumes the queued action.
        Answer(PickRow("V01"))
        Click(f, "設定廠商")
        Answer(PickRow("PR1"))
        Click(f, "設定製程")
        Answer(New Action(Of Form)(Sub(d)
                                       CType(d, FrmSelectDate).Picker.Value = #3/20/2025#
                                       d.DialogResult = DialogResult.OK
                                   End Sub))
        Click(f, "設定應完工日")
        ' Row 1 (X9) is checked here; the flow_comp assertion further down shows row 0 received
        ' the same vendor and process.
        Assert.Equal({"V01", "甲廠", "PR1", "車床", "2025/03/20"}, {g("compid", 1).Value, g("compname", 1).Value, g("procid", 1).Value, g("procname", 1).Value, g("sokdat", 1).Value})

        ' Two responses: the first confirms the conversion, the second dismisses the count
        ' message.
        Answer(DialogResult.Yes, DialogResult.OK)
        Click(f, "轉加工單")
        Assert.Equal("共轉出 1 張單據", Prompts.Last())
        Dim id As String = g("fdid", 0).Value
        ' The new id is the system date without slashes plus a three-digit counter, so today's
        ' first document ends in 001.
        Assert.Equal(Replace(LCDLL.Class1.SysDat(), "/", "") & "001", id)
        ' Only the M1 line was converted, so the X9 line keeps an empty fdid and the count is 1.
        Assert.Equal("", g("fdid", 1).Value)
        Dim m = Sql("lc", "select * from flow_main").Rows
        Assert.Equal({id, "M1", "12.50", "2025/03/20", "1"}, {m(0)("id"), m(0)("itemno"), m(0)("num").ToString(), m(0)("sokdat"), m(0)("enable").ToString()})
        ' The child quantity is the ordered quantity times the BOM count: 12.5 × 2 = 25.
        Assert.Equal(25D, CDec(Sql("lc", "select num from flow_item where id=@p0 and itemno='P1'", id).Rows(0)(0)))
        Assert.Equal(1, Sql("lc", "select * from flow_comp where id=@p0 and seq=1 and compid='V01' and procid='PR1'", id).Rows.Count)
        f.Close()
    End Sub

    ''' <summary>Adds, edits, approves and revokes one document on one side of FrmB49.</summary>
    Private Sub DocumentCycle(f As Form, tab As Integer, side As String, whoBox As String, who As String, notesBox As String, grid As String, status As String)
        Find(Of TabControl)(f, "TabControl1").SelectedIndex = tab
        ' DoEvents lets the tab-change handling run before the buttons of the new tab are clicked.
        Application.DoEvents()
        Click(f, "新增")
        Find(Of TextBox)(f, whoBox).Text = who
        Find(Of DataGridView)(f, grid).Rows.Add(Nothing, "P1", 3, 120.5, 0, "AB001", "2025/03/01", "3", True, False, False, "")
        Click(f, "儲存")
        ' No where clause is needed because the caller emptied this side's tables, leaving only
        ' the row just saved.
        Dim id As String = Sql("lc", "select id from " & side & "_main").Rows(0)(0)
        Assert.Equal(Replace(LCDLL.Class1.SysDat(), "/", "") & "001", id)
        ' Kind 1 with no tax typed gets 5%: 3 x 120.50 = 361.50, tax 18.
        Assert.Equal(18D, CDec(Sql("lc", "select say from " & side & "_item where id=@p0 and seq=1", id).Rows(0)(0)))

        Click(f, "修改")
        Find(Of TextBox)(f, notesBox).Text = "改過"
        Click(f, "儲存")
        Assert.Equal("改過", Sql("lc", "select notes from " & side & "_main where id=@p0", id).Rows(0)(0))

        Answer(DialogResult.Yes)
        Click(f, "核准")
        ' Approving sets enable to 1 and ticks the second status item; revoking then sets enable
        ' back to 0.
        Assert.Equal(1, Sql("lc", "select enable from " & side & "_main").Rows(0)(0))
        Assert.True(Find(Of CheckedListBox)(f, status).GetItemChecked(1))
        Answer(DialogResult.Yes)
        Click(f, "反核准")
        Assert.Equal(0, Sql("lc", "select enable from " & side & "_main").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub B49AddsEditsApprovesAndRevokesPurchaseAndSalesDocuments()
        Masters()
        For Each t In {"pr_main", "pr_item", "sa_main", "sa_item"}
            Sql("lc", "delete from " & t)
        Next
        Dim f = Open("FrmB49")
        ' Tab 0 is the purchase side and tab 1 the sales side; each has its own party box, notes
        ' box, grid and status list, so the same cycle runs twice with different control names.
        DocumentCycle(f, 0, "pr", "TextBox3", "V01", "TextBox4", "DGV1", "CheckedListBox1")
        DocumentCycle(f, 1, "sa", "TextBox7", "C01", "TextBox6", "DGV2", "CheckedListBox2")
        f.Close()
    End Sub

    <Fact>
    Public Sub B49RefusesAnUnknownVendor()
        Masters()
        Sql("lc", "delete from pr_main")
        Dim f = Open("FrmB49")
        Click(f, "新增")
        Find(Of TextBox)(f, "TextBox3").Text = "NOSUCH"
        ' The line itself is valid, so the unknown vendor is the only reason left for the refusal.
        Find(Of DataGridView)(f, "DGV1").Rows.Add(Nothing, "P1", 1, 1, 0, "", "", "3", True, False, False, "")
        Answer(DialogResult.OK)
        Click(f, "儲存")
        Assert.Equal("廠商輸入錯誤", Prompts.Last())
        ' A refused save must write nothing to the main table.
        Assert.Equal(0, Sql("lc", "select * from pr_main").Rows.Count)
        f.Close()
    End Sub

    ''' <summary>A request from the schedule's defaults with end time 2000: add, edit, print, delete.</summary>
    Private Sub RequestCycle(form As String, table As String, rep As String, start As String)
        Masters()
        Sql("lc", "delete from " & table)
        Sql("lc", "delete from emp_sche_set where emid='A0001'")
        Sql("lc", "delete from emp_sche_main where id='S1'")
        ' The employee is tied to schedule S1 from 2000/01/01, so S1 applies on today's date.
        Sql("lc", "insert into emp_sche_set values('A0001','2000/01/01','S1')")
        ' S1 holds 0800 and 1730 among its times; a new leave request starts at 0800 and an
        ' overtime request at 1730, as the callers' start values show.
        Sql("lc", "insert into emp_sche_main values('S1','0800','1700',0,'1730',0)")
        Dim f = Open(form)
        Click(f, "新增")
        ' Only the end time is chosen; the employee, date and start come from the form's defaults
        ' and the schedule.
        Find(Of ComboBox)(f, "ComboBox2").SelectedItem = "2000"
        Click(f, "儲存")
        Dim r = Sql("lc", "select * from " & table).Rows
        Assert.Equal({"A0001", "1", LCDLL.Class1.SysDat(), start, "2000"}, {r(0)("emid"), r(0)("seq").ToString(), r(0)("dat1"), r(0)("tim1"), r(0)("tim2")})

        Click(f, "修改")
        Find(Of TextBox)(f, "TextBox5").Text = "出差"
        Click(f, "儲存")
        Assert.Equal("出差", Sql("lc", "select notes from " & table).Rows(0)(0))

        Click(f, "列印")
        ' The printed line joins the employee id and the name from emp_bas with a tab.
        Assert.Contains("A0001" & vbTab & "王小明", Report(rep))
        Assert.Contains("出差", Report(rep))

        Answer(DialogResult.Yes)
        Click(f, "刪除")
        Assert.Equal(0, Sql("lc", "select * from " & table).Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub B55AddsEditsPrintsAndDeletesALeaveRequest()
        RequestCycle("FrmB55", "emp_leave", "B55", "0800")
    End Sub

    <Fact>
    Public Sub B57AddsEditsPrintsAndDeletesAnOvertimeRequest()
        RequestCycle("FrmB57", "emp_workovertime", "B57", "1730")
    End Sub

    <Fact>
    Public Sub B55AndB57RefuseAnEndBeforeTheStart()
        Masters()
        For Each form In {"FrmB55", "FrmB57"}
            ' Each screen writes to its own table, so the right one is cleared and checked on each
            ' pass.
            Dim table = If(form = "FrmB55", "emp_leave", "emp_workovertime")
            Sql("lc", "delete from " & table)
            Dim f = Open(form)
            Click(f, "新增")
            ' A start of 1000 with an end of 0900 must be refused and leave the table empty.
            Find(Of ComboBox)(f, "ComboBox1").SelectedItem = "1000"
            Find(Of ComboBox)(f, "ComboBox2").SelectedItem = "0900"
            Answer(DialogResult.OK)
            Click(f, "儲存")
            Assert.Equal("日期區間起迄有問題", Prompts.Last())
            Assert.Equal(0, Sql("lc", "select * from " & table).Rows.Count)
            f.Close()
        Next
    End Sub

    ''' <summary>Approves a pending request, then revokes it from the approved tab.</summary>
    Private Sub ApprovalCycle(form As String, table As String)
        Masters()
        Sql("lc", "delete from " & table)
        ' The request is inserted unapproved (enable 0) for today, so it shows on the pending list
        ' when the form opens.
        Sql("lc", "insert into " & table & "(emid,seq,dat1,tim1,dat2,tim2,hh,enable) values('A0001',1,@p0,'0800',@p0,'1700',8,0)", LCDLL.Class1.SysDat())
        Dim f = Open(form)
        Answer(DialogResult.Yes)
        Click(f, "核准")
        Assert.Equal(1, Sql("lc", "select enable from " & table).Rows(0)(0))
        ' Approval records the logged-in user as well as setting enable.
        Assert.Equal(LCDLL.Class1.LogUsr, Sql("lc", "select enableusr from " & table).Rows(0)(0))

        Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
        Application.DoEvents()
        Dim emps = Find(Of DataGridView)(f, "DGV2")
        ' The current cell is moved to A0001's row on the approved tab before its requests in DGV3
        ' are counted and revoked.
        For Each r As DataGridViewRow In emps.Rows
            If r.Cells("emid").Value = "A0001" Then emps.CurrentCell = r.Cells("emid")
        Next
        Assert.Equal(1, Find(Of DataGridView)(f, "DGV3").RowCount)
        Answer(DialogResult.Yes)
        Click(f, "反核准")
        Assert.Equal(0, Sql("lc", "select enable from " & table).Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub B56ApprovesAndRevokesALeaveRequest()
        ApprovalCycle("FrmB56", "emp_leave")
    End Sub

    <Fact>
    Public Sub B58ApprovesAndRevokesAnOvertimeRequest()
        ApprovalCycle("FrmB58", "emp_workovertime")
    End Sub

    <Fact>
    Public Sub B65WritesEarlierAndCurrentBalancesOfACustomerAndAVendor()
        Masters()
        ' Both the customer and the vendor side read from these tables, so all are emptied before
        ' the ledgers are built.
        For Each t In {"pos_out_main", "pos_out_item", "tickout_bas", "tickin_bas", "sa_main", "sa_item", "pr_main", "pr_item", "cp_main", "cp_item", "cp_initem", "checkout_bas"}
            Sql("lc", "delete from " & t)
        Next
        ' Before February: sales 1000, notes 300, returns 100; in February: 500, 200, 50.
        Sql("lc", "insert into pos_out_main values('O1','2025/01/10','C01'),('O2','2025/02/10','C01')")
        Sql("lc", "insert into pos_out_item values('O1',1000,0),('O2',500,0)")
        Sql("lc", "insert into tickout_bas values('C01','2025/01',300),('C01','2025/02',200)")
        Sql("lc", "insert into tickin_bas values('V01','2025/01',300),('V01','2025/02',200)")
        Sql("lc", "insert into cp_main(id,compid) values('CP1','V01')")
        Sql("lc", "insert into cp_item(id,seq,itemno,price) values('CP1',1,'P1',10)")
        ' The vendor side mirrors the customer side: received quantities 100 and 50 at price 10
        ' give 1000 and 500, with notes and returns equal to the customer's.
        Sql("lc", "insert into cp_initem values('CP1',1,'2025/01/05',100),('CP1',1,'2025/02/05',50)")
        For Each s In {"sa", "pr"}
            ' Each side gets one January and one February return of 100 and 50.
            Sql("lc", "insert into " & s & "_main(id,dat," & If(s = "sa", "cusid", "compid") & ") values('R1','2025/01/20',@p0),('R2','2025/02/15',@p0)", If(s = "sa", "C01", "V01"))
            Sql("lc", "insert into " & s & "_item(id,seq,num,price,say) values('R1',1,1,100,0),('R2',1,1,50,0)")
        Next
        Dim f = Open("FrmB65")
        ' Boxes 1 and 5 hold the period start and 2 and 6 its end; 3 and 4 bound the customer
        ' range and 7 and 8 the vendor range.
        For Each b In {"TextBox1", "TextBox5"}
            Find(Of TextBox)(f, b).Text = "2025/02/01"
        Next
        For Each b In {"TextBox2", "TextBox6"}
            Find(Of TextBox)(f, b).Text = "2025/02/28"
        Next
        For Each b In {"TextBox3", "TextBox4"}
            Find(Of TextBox)(f, b).Text = "C01"
        Next
        For Each b In {"TextBox7", "TextBox8"}
            Find(Of TextBox)(f, b).Text = "V01"
        Next
        ' Button2 prints the customer report on the first tab; Button6 prints the vendor report
        ' after switching to the second tab.
        Click(f, "Button2")
        Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
        Application.DoEvents()
        Click(f, "Button6")
        ' Earlier balance 1000 - 300 - 100 = 600; current 600 + 500 - 200 - 50 = 850.
        For Each rep In {"B65", "B65B"}
            ' Splitting on both CRLF and LF keeps the match independent of the report's line
            ' endings; the first line naming the party holds its balances.
            Dim line = Report(rep).Split({vbCrLf, vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(If(rep = "B65", "C01", "V01")))
            ' The first four tab-separated fields are skipped; the next six are earlier sales,
            ' earlier notes, earlier balance, current sales, current notes and current balance.
            Assert.Equal({"1000.00", "300.00", "600.00", "500.00", "200.00", "850.00"}, line.Split(vbTab).Skip(4).Take(6).ToArray())
        Next
        f.Close()
    End Sub
End Class
