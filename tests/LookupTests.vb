' Checks the lookup dialogs through Answer. A queued action types into and picks in the dialog,
' then presses its OK button. The results come back through the shared tMax, TmpAry and TmpAry2.
Imports Xunit
Imports LCDLL
Imports LCDLL.Class1

Public Class LookupTests

    ''' <summary>Runs act on the dialog once it shows, then presses its OK button.</summary>
    Private Function PickWith(act As Action(Of FrmPick)) As Action(Of Form)
        Return Sub(f)
                   act(CType(f, FrmPick))
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub PickerNarrowsPicksAndCancelSetsTMaxBack()
        Sql("lc", "delete from comp_bas")
        Sql("lc", "insert into comp_bas(id,name) values('C01','甲公司'),('C02','乙工廠'),('C03','丙公司')")
        Dim shown As Integer
        Answer(PickWith(Sub(p)
                            ' The filter text matches only 乙工廠, so one row is left to pick.
                            p.FindBox.Text = "工廠"
                            shown = p.Grid.RowCount
                            p.Grid.Rows(0).Selected = True
                        End Sub))
        Dim dlg As New FrmFindComp
        dlg.ShowDialog()
        Assert.Equal(1, shown)
        ' After a pick, tMax is not negative and TmpAry holds the picked id and name.
        Assert.True(tMax >= 0)
        Assert.Equal({"C02", "乙工廠"}, TmpAry)

        Answer(DialogResult.Cancel)
        dlg = New FrmFindComp
        dlg.ShowDialog()
        ' Cancelling sets tMax back to −1, even after an earlier pick.
        Assert.Equal(-1, tMax)
    End Sub

    <Fact>
    Public Sub FindID2HandsBackEveryPickedRow()
        Sql("lc", "delete from item_bas")
        Sql("lc", "insert into item_bas(id,name) values('I1','螺絲'),('I2','螺帽'),('I3','墊片')")
        ' Rows 0 and 2 are picked together. tMax comes back as 1, the last index, and each TmpAry2
        ' row holds one pick's id and name in grid order.
        Answer(PickWith(Sub(p)
                            p.Grid.Rows(0).Selected = True
                            p.Grid.Rows(2).Selected = True
                        End Sub))
        Dim dlg As New FrmFindID2
        dlg.ShowDialog()
        Assert.Equal(1, tMax)
        Assert.Equal("I1", TmpAry2(0, 0))
        Assert.Equal("螺絲", TmpAry2(0, 1))
        Assert.Equal("I3", TmpAry2(1, 0))
        Assert.Equal("墊片", TmpAry2(1, 1))
    End Sub
End Class
