' Checks the C-group inquiry screens and the stock routines beneath them by seeding item moves,
' orders, purchases and vouchers, running each screen over a date range, and reading what it wrote
' to per-user tmp tables and reports. Item stock, work in process and supplier balances are all
' derived from item_flow, whose rows move quantities between suppliers and the pseudo-parties _IN
' and _OUT. Each seeding helper empties its tables first, so every test sees only the rows it
' inserts. The final tests call GetBLN, GetAct and GetActComp directly, whose results come back as
' a two-dimensional string array plus the index of its last row.
Imports Xunit
Imports LCDLL
Imports LCDLL.Class1

Public Class FormC1Tests

    Private Sub Clear(ParamArray tables As String())
        For Each t In tables
            Sql("lc", "delete from " & t)
        Next
    End Sub

    ''' <summary>Item moves (dat, item, from, to, num), each a comma-separated line.</summary>
    Private Sub Moves(ParamArray rows As String())
        ' Clearing first means each call replaces the whole movement history rather than adding to
        ' it.
        Clear("item_flow")
        For Each r In rows
            Dim v = r.Split(","c)
            Sql("lc", "insert into item_flow(dat,itemno,outcompid,incompid,num) values(@p0,@p1,@p2,@p3,@p4)", v(0), v(1), v(2), v(3), CDec(v(4)))
        Next
    End Sub

    Private Sub SetText(f As Form, box As String, text As String)
        Find(Of TextBox)(f, box).Text = text
    End Sub

    Private Function Value(db As String, sql As String, ParamArray values As Object()) As Decimal
        ' The parameter named sql hides the shared Sql function, so the call is qualified; the
        ' first cell goes through UnMnyC with 2 so assertions compare decimals.
        Return UnMnyC(Ui.Sql(db, sql, values).Rows(0)(0), 2)
    End Function

    Private Sub Suppliers()
        Clear("comp_bas", "item_bas", "item_kind")
        ' S1 and S2 have runact 1 and count as work in process; S3 does not. _IN and _OUT are the
        ' stock and issue ends of a move.
        Sql("lc", "insert into comp_bas(id,name,runact) values('S1','甲廠',1),('S2','乙廠',1),('S3','丙廠',0),('_IN','入庫',0),('_OUT','發料',0)")
        Sql("lc", "insert into item_bas(id,name,kid,safenum) values('P1','外殼','K1',3)")
        Sql("lc", "insert into item_kind values('K1','成品')")
    End Sub

    <Fact>
    Public Sub C06ListsWorkInProcessByItem()
        Suppliers()
        ' 10 issued to S1 and 4 returned to stock leave 10 − 4 = 6 at S1.
        Moves("2025/01/05,P1,_OUT,S1,10", "2025/01/08,P1,S1,_IN,4")
        Dim f = Open("FrmC06")
        SetText(f, "TextBox1", "2025/01/31")
        Click(f, "確定")
        ' Rows in the tmp tables are keyed by the logged-in user, so each read filters on LogUsr.
        Assert.Equal(6D, Value("tmp", "select bln from c06tmp where usr=@p0 and itemno='P1' and kname='成品'", LogUsr))
        Assert.Contains("P1" & vbTab & "外殼", Report("C06"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C06BListsWorkInProcessBySupplier()
        Suppliers()
        ' S1 holds 10 − 4 = 6 and S2 holds the 2 issued to it.
        Moves("2025/01/05,P1,_OUT,S1,10", "2025/01/08,P1,S1,_IN,4", "2025/01/09,P1,_OUT,S2,2")
        Dim f = Open("FrmC06")
        Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
        SetText(f, "TextBox5", "2025/01/31")
        Click(f, "確定")
        Assert.Equal(6D, Value("tmp", "select act from c06btmp where usr=@p0 and compid='S1' and itemno='P1'", LogUsr))
        Assert.Equal(2D, Value("tmp", "select act from c06btmp where usr=@p0 and compid='S2' and itemno='P1'", LogUsr))
        Assert.Contains("S2" & vbTab & "乙廠", Report("C06B"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C07RunsCashBalanceFromOpening()
        Clear("acc_bas", "accflow_inout")
        Sql("lc", "insert into acc_bas values('1101','現金')")
        ' Only the January row precedes the period, so it is the opening balance; the March row
        ' lies after it and is left out.
        Sql("lc", "insert into accflow_inout(dat,accid,mny,notes,tickNo) values('2025/01/10','1101',100,'期初',''),('2025/02/01','1101',50,'收款','T1'),('2025/02/03','1101',-30,'房租','T2'),('2025/03/01','1101',999,'後來','')")
        Dim f = Open("FrmC07")
        SetText(f, "TextBox1", "2025/02/01")
        SetText(f, "TextBox2", "2025/02/28")
        Click(f, "確定")
        Dim rows = Sql("tmp", "select upmny,runmny,mny1,mny2,accname from c07tmp where usr=@p0 order by seq", LogUsr).Rows
        Assert.Equal(2, rows.Count)
        ' The receipt runs 100 + 50 = 150 with 50 in the first amount column; the rent runs 150 −
        ' 30 = 120 with −30 in the second.
        Assert.Equal({100D, 150D, 50D, 0D}, {rows(0)(0), rows(0)(1), rows(0)(2), rows(0)(3)}.Select(Function(x) CDec(x)))
        Assert.Equal({120D, 0D, -30D}, {rows(1)(1), rows(1)(2), rows(1)(3)}.Select(Function(x) CDec(x)))
        Assert.Equal("現金", rows(0)(4))
        Assert.Contains("param0: 2025/02/01", Report("C07"))
        Assert.Contains("房租", Report("C07B"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C08ExplodesOrdersThroughBomAgainstStock()
        Suppliers()
        Clear("item_bom", "tic_main", "tic_item", "pos_nettic_main", "pos_nettic_item")
        Sql("lc", "insert into item_bas(id,name) values('A','成品A'),('B','半成品B'),('C','零件C'),('D','零件D')")
        ' A needs 2 B and 1 C; each B needs 3 D.
        Sql("lc", "insert into item_bom(mainid,childid,num,seq) values('A','B',2,1),('A','C',1,2),('B','D',3,1)")
        Sql("lc", "insert into tic_main(id,cusid,clos) values('O1','C1',0)")
        Sql("lc", "insert into tic_item(id,seq,itemno,ticdat,num,outnum) values('O1',1,'A','2025/02/10',5,1)")
        Moves("2025/01/02,B,S3,_IN,3")
        Dim f = Open("FrmC08")
        SetText(f, "TextBox1", "2025/02/01")
        SetText(f, "TextBox2", "2025/02/28")
        Click(f, "確定")
        Dim need = Function(item As String) Sql("tmp", "select num,bln,haveBln from c08tmp where usr=@p0 and itemno=@p1", LogUsr, item).Rows(0).ItemArray.Select(Function(x) CDec(x))
        ' The order leaves 5 − 1 = 4 A unshipped, so B needs 4 × 2 = 8, against a stock of 3.
        Assert.Equal({8D, 3D, 0D}, need("B"))
        Assert.Equal({4D, 0D, -4D}, need("C"))
        ' D's need is 8 × 3 = 24, but its shortfall follows B's: (8 − 3) × 3 = 15; C needs 4 with
        ' no stock, short 4.
        Assert.Equal({24D, 0D, -15D}, need("D"))
        Assert.Contains("param0: 未出訂單：2025/02/01~2025/02/28", Report("C08"))

        ' There is no 30 February, so the date check must refuse the range.
        SetText(f, "TextBox1", "2025/02/30")
        Answer(DialogResult.OK)
        Click(f, "確定")
        Assert.Equal("日期格式錯誤", Prompts.Last())
        f.Close()
    End Sub

    <Fact>
    Public Sub C09GivesEachOrderLineItsProfit()
        Clear("cus_bas", "item_bas", "tic_main", "tic_item")
        Sql("lc", "insert into cus_bas(id,name) values('C1','王先生')")
        Sql("lc", "insert into item_bas(id,name,cost) values('X','杯子',8.2)")
        Sql("lc", "insert into tic_main(id,cusid) values('O9','C1')")
        Sql("lc", "insert into tic_item(id,seq,itemno,ticdat,num,outnum,price) values('O9',1,'X','2025/02/10',3,0,12.5),('O9',2,'X','2025/03/10',1,0,20)")
        Dim f = Open("FrmC09")
        SetText(f, "TextBox1", "2025/02/01")
        SetText(f, "TextBox2", "2025/02/28")
        Click(f, "確定")
        Assert.Equal(12.9D, Value("tmp", "select dif from c09tmp where usr=@p0 and ticno='O9' and ticord=1 and cusname='王先生'", LogUsr))
        Assert.Equal(1D, Value("tmp", "select count(*) from c09tmp where usr=@p0", LogUsr))
        Assert.Contains("杯子", Report("C09"))
        f.Close()
    End Sub

    ''' <summary>The chart and vouchers of a small firm: capital in January, rent in January, a sale in February 2026.</summary>
    Private Sub Books()
        Clear("acc_group", "acc_class", "acc_subject", "acc_tic_kind", "acc_vouchermain", "acc_vouchersub")
        Sql("lc", "insert into acc_group values('1','資產'),('3','權益'),('4','收入'),('6','費用')")
        Sql("lc", "insert into acc_class values('11','流動資產','1'),('31','權益','3'),('41','營業收入','4'),('61','營業費用','6')")
        Sql("lc", "insert into acc_subject(id,name,classid,mainid,dc) values('1101','現金','11','',1),('3101','股本','31','',0),('3318000','累積盈虧','31','',0),('3319000','本期損益','31','',0),('4101','銷貨收入','41','',0),('6101','租金','61','',1)")
        Sql("lc", "insert into acc_tic_kind values('1','收入傳票'),('2','支出傳票')")
        Sql("lc", "insert into acc_vouchermain(id,dat,kind) values('V1','2026/01/05','2'),('V2','2026/01/20','2'),('V3','2026/02/10','1')")
        ' V1 puts 1000 of capital into cash, V2 pays 200 rent from cash in January, and V3 takes
        ' 500 of cash sales in February.
        Sql("lc", "insert into acc_vouchersub values('V1',1,'1101','D1',1,1000,'增資'),('V1',2,'3101','D1',0,1000,'增資'),('V2',1,'6101','D1',1,200,'房租'),('V2',2,'1101','D1',0,200,'房租'),('V3',1,'1101','D1',1,500,'現銷'),('V3',2,'4101','D1',0,500,'現銷')")
    End Sub

    <Fact>
    Public Sub C10ListsTheDaysVoucherLines()
        Books()
        Dim f = Open("FrmC10")
        SetText(f, "TextBox1", "2026/02/10")
        SetText(f, "TextBox2", "2026/02/10")
        Click(f, "確定")
        Assert.Equal(500D, Value("tmp", "select dmny from c10tmp where usr=@p0 and accid='1101' and accname='現金' and tickindname='收入傳票'", LogUsr))
        Assert.Equal(500D, Value("tmp", "select cmny from c10tmp where usr=@p0 and accid='4101' and notes='現銷'", LogUsr))
        ' Only V3 is dated 2026/02/10, so its two lines are the whole listing.
        Assert.Equal(2D, Value("tmp", "select count(*) from c10tmp where usr=@p0", LogUsr))
        Assert.Contains("銷貨收入", Report("C10"))
        f.Close()
    End Sub

    ''' <summary>February has 28 days: the period's profit (3319000) must still reach the balance sheet.</summary>
    <Fact>
    Public Sub C16BalancesA28DayMonthWithItsProfit()
        Books()
        Dim f = Open("FrmC16")
        SetText(f, "TextBox1", "2026/02")
        SetText(f, "TextBox2", "2026/02")
        Click(f, "確定")
        ' Cash is 1000 − 200 + 500 = 1300.
        Assert.Equal(1300D, Value("tmp", "select mny from c16tmp where usr=@p0 and accid='1101'", LogUsr))
        ' January's rent, before the period, lands in accumulated profit as −200, while February's
        ' sale is the period's profit of 500.
        Assert.Equal(-200D, Value("tmp", "select mny2 from c16tmp where usr=@p0 and accid2='3318000'", LogUsr))
        Assert.Equal(500D, Value("tmp", "select mny2 from c16tmp where usr=@p0 and accid2='3319000'", LogUsr))
        Dim text = Report("C16")
        ' Both totals are 1,300: assets equal capital 1000 − 200 + 500.
        Assert.Contains("param0: 1,300", text)
        Assert.Contains("param1: 1,300", text)
        f.Close()
    End Sub

    ''' <summary>Item P: stock 10, 3 at a supplier, 3 still to come of a purchase, 15 on a sales order and 2 online.</summary>
    Private Sub OneItemsBusiness()
        Suppliers()
        Clear("cus_bas", "item_bom", "tic_main", "tic_item", "pos_nettic_main", "pos_nettic_item", "cp_main", "cp_item", "cp_initem")
        Sql("lc", "insert into item_bas(id,name,safenum) values('P','把手',2),('Z','閒置料',0)")
        Sql("lc", "insert into cus_bas(id,name) values('C1','王先生'),('C2','李小姐')")
        ' 10 into stock and 3 issued to S1 leave 7 in stock and 3 at the supplier.
        Moves("2025/01/02,P,S3,_IN,10", "2025/01/03,P,_OUT,S1,3")
        Sql("lc", "insert into cp_main(id,enable,clos) values('CP1',1,0)")
        Sql("lc", "insert into cp_item(id,seq,itemno,cpdat,num) values('CP1',1,'P','2025/03/01',8)")
        ' 8 ordered and 5 received leave 3 still due.
        Sql("lc", "insert into cp_initem(id,seq,innum) values('CP1',1,5)")
        Sql("lc", "insert into tic_main(id,cusid,clos,enable) values('O1','C1',0,1)")
        ' A null outnum counts as nothing shipped, so all 20 are still owed.
        Sql("lc", "insert into tic_item(id,seq,itemno,ticdat,num,outnum) values('O1',1,'P','2025/02/10',20,null)")
        Sql("lc", "insert into pos_nettic_main(id,dat,cusid) values('N1','2025/02/12','C2')")
        Sql("lc", "insert into pos_nettic_item(id,seq,itemno,num) values('N1',1,'P',2)")
    End Sub

    <Fact>
    Public Sub C35ShowsAnItemsQuantitiesAndTheOrdersThatNeedIt()
        OneItemsBusiness()
        Dim f = Open("FrmC35")
        Answer(New Action(Of Form)(Sub(d)
                                       Dim g = CType(d, FrmPick).Grid
                                       g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("id").Value = "P").Selected = True
                                       CType(d.AcceptButton, Button).PerformClick()
                                   End Sub))
        Click(f, "...")
        Dim box = Function(n As String) UnMnyC(Find(Of TextBox)(f, n).Text, 2)
        ' The boxes hold safety stock 2, 3 at the supplier, stock 7, 3 still due and −12 in that
        ' order.
        Assert.Equal({2D, 3D, 7D, 3D, -12D}, {"TextBox4", "TextBox1", "TextBox2", "TextBox3", "TextBox5"}.Select(box))
        Dim g1 = Find(Of DataGridView)(f, "DGV1")
        Assert.Equal(2, g1.RowCount)
        Assert.Equal({"O1", "王先生", "N1", "李小姐"}, {g1.Item("ticno", 0).Value, g1.Item("cusname", 0).Value, g1.Item("ticno", 1).Value, g1.Item("cusname", 1).Value})
        ' Ordered and still-owed quantities are both 20 because nothing has shipped; the online
        ' order adds 2.
        Assert.Equal({20D, 20D, 2D}, {g1.Item("ticnum", 0).Value, g1.Item("num", 0).Value, g1.Item("num", 1).Value}.Select(Function(x) UnMnyC(x, 2)))
        f.Close()
    End Sub

    <Fact>
    Public Sub C35AllOrdersChargesOrdersAndKeepsTheHideSetting()
        OneItemsBusiness()
        Dim f = Open("FrmC35")
        Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
        ' The hide box is ticked before calculating; its setting is kept across openings, as
        ' checked after reopening.
        Find(Of CheckBox)(f, "CheckBox1").Checked = True
        ' Two responses: a confirmation, then dismissal of the completion message.
        Answer(DialogResult.Yes, DialogResult.OK)
        Click(f, "全部訂單(含未核准)")
        Assert.Equal("計算完成", Prompts.Last())
        Dim g = Find(Of DataGridView)(f, "DGV4")
        Assert.Equal(8, g.ColumnCount)
        Assert.Equal("P", g.Item("itemno", 0).Value)
        Assert.Equal({-9D, 20D}, {g.Item("oknum", 0).Value, g.Item(7, 0).Value}.Select(Function(x) UnMnyC(x, 2)))
        ' Row 2 is hidden because the hide box is ticked.
        Assert.False(g.Rows(2).Visible)
        f.Close()

        f = Open("FrmC35")
        Dim hide = Find(Of CheckBox)(f, "CheckBox1")
        Assert.True(hide.Checked)
        ' It is unticked again so later runs start from the default.
        hide.Checked = False
        f.Close()
    End Sub

    <Fact>
    Public Sub StockIsWhatCameInLessWhatWentOutByTheDate()
        ' The February move lies after 31 January, so that date sees 10 − 3 = 7.
        Moves("2025/01/02,P,S1,_IN,10", "2025/01/03,P,_OUT,S1,3", "2025/02/01,P,S1,_IN,5")
        Dim ary(,) As String = Nothing, max As Integer
        GetBLN("2025/01/31", ary, max)
        Assert.Equal({"P", "7"}, {ary(0, 0), ary(0, 1)})
        ' The date is inclusive: on 1 February the 5 counts, giving 12; max 0 is the last row's
        ' index, one item.
        GetBLN("2025/02/01", ary, max)
        Assert.Equal(12D, UnMnyC(ary(0, 1), 2))
        Assert.Equal(0, max)
    End Sub

    <Fact>
    Public Sub WorkInProcessCountsOnlyRunActSuppliers()
        Suppliers()
        ' S3 has runact 0, so its 5 are not counted; the 4 moved from S1 to S2 stay in process.
        Moves("2025/01/05,P1,_OUT,S1,10", "2025/01/06,P1,_OUT,S3,5", "2025/01/07,P1,S1,S2,4")
        Dim ary(,) As String = Nothing, max As Integer
        GetAct("2025/01/31", ary, max)
        ' P1's total is 6 at S1 plus 4 at S2 = 10.
        Assert.Equal({"P1", "10"}, {ary(0, 0), ary(0, 1)})
        GetActComp("2025/01/31", "S2", ary, max)
        Assert.Equal("4", ary(0, 1))
        GetActComp("2025/01/31", "S3", ary, max)
        ' S3 yields no rows, shown by max of −1.
        Assert.Equal(-1, max)
    End Sub
End Class
