' Drives the FormC1 report screens FrmC41 to FrmC54 the way a user would and checks what they
' produce. Each test first deletes and re-inserts its own rows in lc, keyed by a Q-prefixed id, so
' a rerun starts from the same data. It then fills text boxes, ticks options and clicks 確定. It
' reads back the per-user rows in tmp, filtered by LogUsr, and the report text that Report
' returns. The shared today value dates the seeded rows and is matched in the report text.
Imports Xunit
Imports LCDLL.Class1

''' <summary>FormC1 FrmC41-FrmC54: each screen's 確定 writes its report from rows made here.</summary>
Public Class FormC1bTests

    ''' <summary>
    ''' Taken from SysDat once per test instance, so the seeded dates and the dates expected in the
    ''' reports agree within a test.
    ''' </summary>
    Private ReadOnly today As String = SysDat()

    Private Sub SetText(f As Form, name As String, text As String)
        ' Find returns Nothing when no text box has that name, so a wrong name fails the test with
        ' a null reference.
        Find(Of TextBox)(f, name).Text = text
    End Sub

    Private Sub Tick(f As Form, name As String)
        ' Declared as Object so that the late-bound Checked works on both check boxes and radio
        ' buttons.
        Dim box As Object = Find(Of Control)(f, name)
        box.Checked = True
    End Sub

    <Fact>
    Public Sub C41PrintsPayslipsAndRegisterWithEachItemInItsColumn()
        ' The first seven characters are the year and month, and they key the sal_month row.
        Dim mon = Strings.Left(today, 7)
        Sql("lc", "delete from emp_bas where id like 'Q4%'")
        ' Q41 has an empty outdat and Q42 a null one, while Q43 has a past date, which makes Q43
        ' the leaver.
        Sql("lc", "insert into emp_bas(id,name,outdat) values('Q41','甲',''),('Q42','乙',null),('Q43','丙','2000/01/31')")
        Sql("lc", "delete from sal_month where emid like 'Q4%'")
        ' The sixteen amounts run 2 to 18 without 10 and are all different, so a value found in
        ' the wrong column cannot pass by chance.
        Sql("lc", "insert into sal_month values('Q41',@p0,2,3,4,5,6,7,8,9,11,12,13,14,15,16,17,18)", mon)
        Dim f = Open("FrmC41")
        SetText(f, "TextBox2", "Q41")
        ' The range Q41 to Q49 takes in all three seeded employees, so only the leaver rule keeps
        ' Q43 out.
        SetText(f, "TextBox3", "Q49")
        Click(f, "確定")
        ' One payslip row a pay item, numbered on across the employees; the leaver is left out.
        Assert.Equal(32, CInt(Sql("tmp", "select max(seq) from b44tmp where usr=@p0", LogUsr).Rows(0)(0)))
        Assert.Contains("Q41" & vbTab & "甲" & vbTab & mon & vbTab & "trueMny" & vbTab & "17.00", Report("B44"))
        Assert.DoesNotContain("Q43", Report("B44"))

        ' The second option switches the same 確定 to the register, which is written to c41tmp and
        ' the C41 report.
        Tick(f, "RadioButton2")
        Click(f, "確定")
        Dim r = Sql("tmp", "select * from c41tmp where usr=@p0 and emid='Q41'", LogUsr).Rows(0)
        Dim cols = {"sup1", "sup2", "sup3", "sup4", "sup5", "sup6", "TotalSalMny", "otherMny", "mny1", "mny2", "hMny1", "paysupmny", "wMny1", "totalMny", "trueMny", "say"}
        Dim want = {2, 3, 4, 5, 6, 7, 8, 9, 11, 12, 13, 14, 15, 16, 17, 18}
        For k = 0 To cols.Length - 1
            ' The message carries the column name and its actual value, so a failure shows which
            ' column got the wrong amount.
            Assert.True(want(k) = CDec(r(cols(k))), cols(k) & " = " & r(cols(k)).ToString())
        Next
        ' Q42 has no sal_month row and still shows on the register.
        Assert.Contains("Q42", Report("C41"))
        f.Close()
    End Sub

    ''' <summary>
    ''' Seeds customer prefix with two orders dated today: O1 is open (clos 0) with lines QA1 and
    ''' QB1 totalling 300, and O2 is closed (clos 1) with a single QA1 line.
    ''' </summary>
    Private Sub MakeOrders(prefix As String)
        Sql("lc", "delete from cus_bas where id=@p0", prefix)
        Sql("lc", "insert into cus_bas(id,name) values(@p0,'網客')", prefix)
        Sql("lc", "delete from pos_nettic_item where id like @p0", prefix & "%")
        Sql("lc", "delete from pos_nettic_main where id like @p0", prefix & "%")
        ' The arguments bind in order to @p0 (O1 id), @p1 (customer id), @p2 (today) and @p3 (O2
        ' id), not in the order they appear in the text.
        Sql("lc", "insert into pos_nettic_main(id,dat,cusid,clos,buyname,notes,mny) values(@p0,@p2,@p1,0,'王小明','n1',300),(@p3,@p2,@p1,1,'李四','n2',50)",
            prefix & "O1", prefix, today, prefix & "O2")
        Sql("lc", "insert into pos_nettic_item(id,seq,itemno,num,price,free,total) values(@p0,1,'QA1',2,100,0,200),(@p0,2,'QB1',1,100,0,100),(@p1,1,'QA1',1,50,0,50)",
            prefix & "O1", prefix & "O2")
    End Sub

    <Fact>
    Public Sub C50PrintsOpenOrderLinesOfTheItemRangeOnly()
        MakeOrders("Q50")
        Dim f = Open("FrmC50")
        SetText(f, "TextBox3", "Q50")
        SetText(f, "TextBox4", "Q50")
        ' CheckBox1 turns on the item range. QA to QA9 takes in QA1 but not QB1.
        Tick(f, "CheckBox1")
        SetText(f, "TextBox5", "QA")
        SetText(f, "TextBox6", "QA9")
        Click(f, "確定")
        Dim text = Report("C50")
        Assert.Contains("Q50O1" & vbTab & "Q50" & vbTab & "網客", text)
        Assert.Contains("QA1", text)
        Assert.DoesNotContain("QB1", text)
        ' O2 has a QA1 line, so it can only be missing because it is closed.
        Assert.DoesNotContain("Q50O2", text)
        Tick(f, "RadioButton2")
        Click(f, "確定")
        Assert.Contains("王小明", Report("C50B"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C51PrintsOrderLinesAndBuyerSummary()
        MakeOrders("Q51")
        Dim f = Open("FrmC51")
        SetText(f, "TextBox3", "Q51")
        SetText(f, "TextBox4", "Q51")
        Click(f, "確定")
        ' Two rows, which match the two lines of the open order O1. The closed order's line is not
        ' among them.
        Assert.Equal(2, Sql("tmp", "select * from c51tmp where usr=@p0", LogUsr).Rows.Count)
        Assert.Contains("QB1", Report("C51"))
        Tick(f, "RadioButton2")
        Click(f, "確定")
        Dim rows = Sql("tmp", "select ticno,mny,itemno from c51tmp where usr=@p0", LogUsr)
        Assert.Equal(1, rows.Rows.Count)
        ' The summary keeps one row for the order, with O1's header amount of 300 and no item
        ' number.
        Assert.Equal(300D, CDec(rows.Rows(0)("mny")))
        Assert.True(IsDBNull(rows.Rows(0)("itemno")))
        Assert.Contains("Q51O1", Report("C51B"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C52PrintsReworkByItemSupplierAndWorkOrder()
        ' Clears the whole table, not just Q52 rows, so no earlier data adds to the totals.
        Sql("lc", "delete from rework_io")
        ' Today's movements for Q52 net to 5 + 3 − 2 = 6. The M3 row is dated 9999/12/31 and is
        ' kept out of every total checked below.
        Sql("lc", "insert into rework_io values(@p0,'Q52','QS','M1',5),(@p0,'Q52','QS','M2',3),(@p0,'Q52','QS','M1',-2),('9999/12/31','Q52','QS','M3',7)", today)
        Sql("lc", "delete from comp_bas where id='QS'")
        Sql("lc", "insert into comp_bas(id,name) values('QS','重工廠')")
        Dim f = Open("FrmC52")
        Click(f, "確定")
        Assert.Contains("Q52" & vbTab & vbTab & vbTab & vbTab & vbTab & "6.00", Report("C52A"))
        Dim tabs = Find(Of TabControl)(f, "TabControl1")
        ' Tab 0 is by item and tab 1 is by supplier. The same 確定 prints the selected tab's report.
        tabs.SelectedIndex = 1
        Click(f, "確定")
        Assert.Contains("Q52" & vbTab & vbTab & "QS" & vbTab & "重工廠" & vbTab & vbTab & "6.00", Report("C52B"))
        ' A chosen work order keeps its own row and the 累計製令量 total.
        tabs.SelectedIndex = 2
        Tick(f, "CheckBox1")
        SetText(f, "TextBox6", "M2")
        Click(f, "確定")
        Dim rows = Sql("tmp", "select makerid,num from c52tmp where usr=@p0 order by makerid", LogUsr)
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal("M2", rows.Rows(0)("makerid"))
        ' Only M2's own movement of 3 is on its row, while the total row below still sums to 6
        ' across M1 and M2.
        Assert.Equal(3D, CDec(rows.Rows(0)("num")))
        Assert.Equal("累計製令量", rows.Rows(1)("makerid"))
        Assert.Equal(6D, CDec(rows.Rows(1)("num")))
        Assert.Contains("累計製令量", Report("C52C"))
        f.Close()
    End Sub

    <Fact>
    Public Sub C53PrintsExceptionAndApprovedReturnSlips()
        Sql("lc", "delete from comp_bas where id='Q53S'")
        Sql("lc", "insert into comp_bas(id,name) values('Q53S','退貨商')")
        Sql("lc", "delete from emp_bas where id='Q53E'")
        Sql("lc", "insert into emp_bas(id,name) values('Q53E','趙員')")
        Sql("lc", "delete from excep_bas where id like 'QX%'")
        ' QX1 is charged to the supplier and QX2 to the employee. QX3 has 0 in the fourth column
        ' and is expected to be left out.
        Sql("lc", "insert into excep_bas values('QX1',@p0,1,1,'Q53S','',100),('QX2',@p0,1,1,'','Q53E',50),('QX3',@p0,1,0,'Q53S','',9)", today)
        Sql("lc", "delete from pr_item where id like 'QP%'")
        Sql("lc", "delete from pr_main where id like 'QP%'")
        Sql("lc", "insert into pr_main(id,dat,compid,enable) values('QP1',@p0,'Q53S',1),('QP2',@p0,'Q53S',0)", today)
        ' num × price for QP1 alone comes to 20 + 15 = 35, so the 36.00 checked below does not
        ' come from num × price alone. QP2 is not enabled.
        Sql("lc", "insert into pr_item(id,seq,num,price,say) values('QP1',1,2,10,1),('QP1',2,3,5,0),('QP2',1,1,1,0)")
        Dim f = Open("FrmC53")
        ' CheckBox1 turns on the supplier range and CheckBox2 the employee range, and both ranges
        ' are needed to list QX1, QX2 and QP1.
        Tick(f, "CheckBox1")
        SetText(f, "TextBox3", "Q53S")
        SetText(f, "TextBox4", "Q53S")
        Tick(f, "CheckBox2")
        SetText(f, "TextBox5", "Q53E")
        SetText(f, "TextBox6", "Q53E")
        Click(f, "確定")
        Dim text = Report("C53")
        Assert.Contains("QX1" & vbTab & today & vbTab & "Q53S" & vbTab & "退貨商" & vbTab & "100.00", text)
        Assert.Contains("QX2" & vbTab & today & vbTab & "Q53E" & vbTab & "趙員" & vbTab & "50.00", text)
        Assert.Contains("QP1" & vbTab & today & vbTab & "Q53S" & vbTab & "退貨商" & vbTab & "36.00", text)
        Assert.DoesNotContain("QX3", text)
        Assert.DoesNotContain("QP2", text)
        f.Close()
    End Sub

    <Fact>
    Public Sub C54PrintsHoursEfficiencyDayAverageAndLeave()
        Sql("lc", "delete from maker_main where id='QM'")
        Sql("lc", "insert into maker_main(id,itemno) values('QM','QI')")
        Sql("lc", "delete from item_way where itemno='QI'")
        ' Process QP is set at 50 for item QI, and it comes back as pph on each row.
        Sql("lc", "insert into item_way values('QI','QP',50)")
        Sql("lc", "delete from maker_work where emid='Q54'")
        ' The two sessions are 08:00 to 10:00 with 90 done and 10:00 to 11:00 with 60 done.
        Sql("lc", "insert into maker_work values('QM','Q54','QP',@p0,@p0,'0800',@p0,'1000',90,1,0),('QM','Q54','QP',@p0,@p0,'1000',@p0,'1100',60,0,0)", today)
        Sql("lc", "delete from emp_leave where emid='Q54'")
        ' Only the enabled 4-hour leave is expected in vacWh. The 2-hour one is disabled.
        Sql("lc", "insert into emp_leave(emid,seq,dat1,dat2,hh,enable) values('Q54',1,@p0,@p0,4,1),('Q54',2,@p0,@p0,2,0)", today)
        Dim f = Open("FrmC54")
        Tick(f, "CheckBox1")
        SetText(f, "TextBox3", "Q54")
        SetText(f, "TextBox4", "Q54")
        Click(f, "確定")
        Dim rows = Sql("tmp", "select hh,pph,eff,aveEff,vacWh from c54tmp where usr=@p0 order by tim1", LogUsr)
        Assert.Equal(2, rows.Rows.Count)
        ' 90 done in 2 h is 45 an hour, which is 90% of 50. The second row's 60 in 1 h is 120%.
        ' Together, 150 in 3 h gives 50 an hour, which is the 100 in aveEff.
        Assert.Equal({2D, 50D, 90D, 100D, 4D}, rows.Rows(0).ItemArray.Cast(Of Decimal)())
        Assert.Equal({1D, 50D, 120D, 100D, 4D}, rows.Rows(1).ItemArray.Cast(Of Decimal)())
        Assert.Contains("QM", Report("C54"))
        f.Close()
    End Sub

    <Fact>
    Public Sub WorkHoursRunPastMidnight()
        ' From 22:00 on the first day to 06:30 on the next is 8.5 hours, or 510 minutes with "M".
        Assert.Equal(8.5D, GetDifMin2("Q54", "2024/03/01", "2024/03/01", "2200", "2024/03/02", "0630", "H"))
        Assert.Equal(510D, GetDifMin2("Q54", "2024/03/01", "2024/03/01", "2200", "2024/03/02", "0630", "M"))
    End Sub
End Class
