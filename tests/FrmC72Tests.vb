' Exercises the voucher print screen end to end. It checks month paging, the prompt shown when
' nothing is picked, printing the picked voucher to B20, and stamping printUsr and printDat on
' that row only.
Imports Xunit

Public Class FrmC72Tests

    <Fact>
    Public Sub PrintsTickedVoucherAndStampsIt()
        Dim m = Strings.Left(LCDLL.Class1.SysDat(), 7)
        Dim last = Format(DateAdd(DateInterval.Month, -1, Now), "yyyy/MM")
        Sql("lc", "delete from acc_vouchermain")
        Sql("lc", "delete from acc_vouchersub")
        ' T1 and T2 fall in this month and T0 in last month, so the grid opens with 2 rows and 上月
        ' leaves only T0.
        Sql("lc", "insert into acc_vouchermain(id,dat,kind) values('T1',@p0,'1'),('T2',@p1,'1'),('T0',@p2,'1')", m & "/02", m & "/05", last & "/20")
        Sql("lc", "insert into acc_vouchersub values('T1',1,'1101','D1',1,500,'cash'),('T1',2,'4101','D1',0,500,'sales')")
        Dim f = Open("FrmC72")
        Dim grid = Find(Of DataGridView)(f, "DGV1")
        Assert.Equal(2, grid.RowCount)
        Click(f, "上月")
        Assert.Equal("T0", grid.Item("id", 0).Value)
        Assert.Equal(1, grid.RowCount)
        Click(f, "下月")

        ' Closes the 尚未選取資料 prompt that printing with no pick raises.
        Answer(DialogResult.OK)
        Click(f, "列印")
        Assert.Equal("尚未選取資料", Prompts.Last())

        grid.Rows(0).Selected = True
        Click(f, "選取")
        ' Accepts the confirmation that printing asks for.
        Answer(DialogResult.Yes)
        Click(f, "列印")
        Dim text = Report("B20")
        Assert.Contains("T1" & vbTab, text)
        Assert.Contains("cash", text)
        Assert.Contains("sales", text)
        Assert.Equal(LCDLL.Class1.LogUsr, grid.Item("printUsr", 0).Value)
        Assert.Equal(LCDLL.Class1.SysDat(), grid.Item("printDat", 0).Value)
        ' T2 was not picked, so it stays unstamped with an empty string.
        Assert.Equal("", grid.Item("printUsr", 1).Value)
        f.Close()
    End Sub
End Class
