' Exercises three FormA1 screens: A03 for suppliers, A06 for bills of materials and A22 for
' customers and their cars. The tests click the screens' buttons and answer each dialog that comes
' up with replies given to Answer in turn. Fill types into an edit dialog and presses 確定, Pick
' chooses a row in a look-up dialog, and OnTop answers a message raised from within another
' dialog. Each fixture clears and seeds its tables before opening the screen. Results are checked
' in the database, in the screen's grids, in the recorded Prompts and in the report text.
Imports System.IO
Imports Xunit
Imports LCDLL
Imports FormA1

Public Class FormA1Tests

    ''' <summary>Fills the part's dialog, then presses its 確定 once the dialog is free again.</summary>
    Private Function Fill(act As Action(Of FrmEditRow)) As Action(Of Form)
        Return Sub(f)
                   act(CType(f, FrmEditRow))
                   ' The 確定 click is posted rather than made directly, so it runs after act has
                   ' returned and the dialog is back in its own message loop.
                   f.BeginInvoke(New Action(Sub() CType(f.AcceptButton, Button).PerformClick()))
               End Sub
    End Function

    ''' <summary>Types "column=text" into the dialog's boxes, then presses its 確定.</summary>
    Private Function Fill(ParamArray texts As String()) As Action(Of Form)
        Return Fill(Sub(d)
                        For Each t In texts
                            ' The split is at the first "=" only, so "carID=ABC-1234" sets box
                            ' carID to "ABC-1234", and the text itself may contain "=".
                            d.Boxes(t.Split("="c)(0)).Text = t.Substring(t.IndexOf("="c) + 1)
                        Next
                    End Sub)
    End Function

    ''' <summary>Picks the row whose first column is id in a look-up dialog.</summary>
    Private Function Pick(id As String) As Action(Of Form)
        Return Sub(f)
                   For Each r As DataGridViewRow In CType(f, FrmPick).Grid.Rows
                       ' Every other row is deselected. The picker's OK then hands back exactly
                       ' the row whose first cell equals id.
                       r.Selected = (r.Cells(0).Value & "" = id)
                   Next
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Answers the topmost dialog, one opened from within another (the watcher answers the first).</summary>
    Private Function OnTop(reply As Object) As Action(Of Form)
        Return Sub(f)
                   ' The last modal, visible form is the innermost one, the message shown over the
                   ' dialog that raised it.
                   Dim t = Application.OpenForms.Cast(Of Form).Last(Function(x) x.Modal AndAlso x.Visible)
                   ' A message box's form keeps its text in the private field msgbox_text. When
                   ' that field is absent, the form's title is recorded instead.
                   Dim text = t.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Prompts.Add(If(text IsNot Nothing, CStr(text.GetValue(t)), t.Text))
                   ' A DialogResult closes the form with that result; any other reply is run as an
                   ' action on it.
                   If TypeOf reply Is DialogResult Then t.DialogResult = CType(reply, DialogResult) Else CType(reply, Action(Of Form))(t)
               End Sub
    End Function

    Private Sub GoRow(grid As DataGridView, col As String, value As String)
        For Each r As DataGridViewRow In grid.Rows
            ' DoEvents lets the form react to the row change, for example by filling grids that
            ' depend on the current row, before the test goes on.
            If r.Cells(col).Value & "" = value Then grid.CurrentCell = r.Cells(col) : Application.DoEvents() : Exit Sub
        Next
        Assert.Fail(value & " not in " & grid.Name)
    End Sub

    Private Function Grid(f As Form, name As String) As DataGridView
        Return Find(Of DataGridView)(f, name)
    End Function

    Private Function Suppliers() As Form
        Sql("lc", "delete from comp_bas")
        Sql("lc", "delete from comp_cont_bas")
        ' S02's name holds a comma and double quotes, so the export and import test has to
        ' round-trip CSV quoting.
        Sql("lc", "insert into comp_bas(id,name,tel,tel2,web) values('S01','甲公司','02-1','02-2','www.example.com.tw'),('S02','乙, ""工廠""','03-1','','')")
        Sql("lc", "insert into comp_cont_bas(compid,name) values('S01','王小明')")
        Return Open("FrmA03")
    End Function

    <Fact>
    Public Sub A03SeedsReservedRowsAndAddsSupplierWithContact()
        Dim f = Suppliers()
        ' The screen seeds the reserved suppliers _IN, _OUT and _REW. In MySQL's LIKE, '\_%' makes
        ' the underscore literal, and field() puts the three in that order.
        Assert.Equal("IN,OUT,ALL", String.Join(",", Sql("lc", "select inoutall from comp_bas where id like '\_%' order by field(id,'_IN','_OUT','_REW')").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        Assert.Equal("重工", Grid(f, "DGV1").Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("id").Value = "_REW").Cells("inoutallname").Value)
        Answer(Fill(Sub(d)
                        d.Boxes("id").Text = "S03" : d.Boxes("name").Text = "丙公司" : CType(d.Boxes("qc"), CheckBox).Checked = True
                        ' A contact row added to the dialog's Contacts grid is saved to
                        ' comp_cont_bas under the new supplier.
                        CType(d, FrmA03B).Contacts.Rows.Add("李四", "經理", "02-3", "0912", "li@example.com", "1980/01/02")
                    End Sub))
        Click(f, "新增")
        Dim r = Sql("lc", "select * from comp_bas where id='S03'").Rows(0)
        ' The ticked qc box is stored as "1", and usr takes the logged-in user.
        Assert.Equal({"丙公司", "1", Class1.LogUsr}, {r("name"), r("qc") & "", r("usr")})
        Assert.Equal("經理", Sql("lc", "select proname from comp_cont_bas where compid='S03'").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub A03EditsSupplierAndAddsContact()
        Dim f = Suppliers()
        GoRow(Grid(f, "DGV1"), "id", "S01")
        Answer(Fill(Sub(d)
                        Assert.Equal("甲公司", d.Boxes("name").Text)
                        d.Boxes("fax").Text = "02-9"
                        CType(d, FrmA03B).Contacts.Rows.Add("陳五", "", "", "", "", "")
                    End Sub))
        Click(f, "修改")
        Assert.Equal("02-9", Sql("lc", "select fax from comp_bas where id='S01'").Rows(0)(0))
        ' After the edit, the contact grid keeps the existing contact and adds the new one.
        Assert.Equal({"王小明", "陳五"}, Grid(f, "DGV2").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("names").Value))
        f.Close()
    End Sub

    <Fact>
    Public Sub A03FindsAndDeletesSupplierButNotReservedOne()
        Dim f = Suppliers()
        ' Pick answers the look-up dialog that 尋找 opens, and Yes answers 刪除's confirmation of the
        ' found row.
        Answer(Pick("S02"), DialogResult.Yes)
        Click(f, "尋找")
        Click(f, "刪除")
        Assert.Equal(0, Sql("lc", "select id from comp_bas where id='S02'").Rows.Count)
        GoRow(Grid(f, "DGV1"), "id", "_IN")
        ' Deleting a reserved supplier only shows a message. OK answers it, and the row stays.
        Answer(DialogResult.OK)
        Click(f, "刪除")
        Assert.Equal("系統內定，無法變動", Prompts.Last())
        Assert.Equal(1, Sql("lc", "select id from comp_bas where id='_IN'").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub A03ChangeMovesIdAndItsReferences()
        Dim f = Suppliers()
        GoRow(Grid(f, "DGV1"), "id", "S01")
        ' Three replies are given in turn: Yes confirms, the dialog's first text box receives the
        ' new id S09, and OK answers the completion message.
        Answer(DialogResult.Yes, New Action(Of Form)(Sub(d)
                                     d.Controls.OfType(Of TextBox).First().Text = "S09"
                                     d.DialogResult = DialogResult.OK
                                 End Sub), DialogResult.OK)
        Click(f, "變更")
        Assert.Equal("變更完成", Prompts.Last())
        Assert.Equal(1, Sql("lc", "select id from comp_bas where id='S09'").Rows.Count)
        ' The contact's compid follows the change from S01 to S09.
        Assert.Equal("S09", Sql("lc", "select compid from comp_cont_bas where name='王小明'").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub A03PrintsBothPhonesOfEachSupplier()
        Dim f = Suppliers()
        Click(f, "列印")
        Dim text = Report("A03")
        Assert.Contains("S01" & vbTab & "甲公司", text)
        ' Line endings are brought to CRLF whatever the writer used. "a\nb" becomes "a\r\nb", and
        ' "a\r\nb" becomes "a\r\r\nb" and then "a\r\nb" again.
        Assert.Contains("02-1" & vbCrLf & "02-2", text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        f.Close()
    End Sub

    <Fact>
    Public Sub A03ExportThenImportBringsSuppliersBack()
        Dim f = Suppliers()
        Dim file = Path.Combine(Path.GetTempPath(), "a03-" & Guid.NewGuid().ToString("N") & ".csv")
        ' The first reply gives the dialog the file path. OnTop answers the message shown from
        ' within that dialog.
        Answer(Fill(Sub(d) d.Boxes("file").Text = file), OnTop(DialogResult.OK))
        Click(f, "匯出")
        ' The header is checked after a leading byte order mark (U+FEFF) is stripped.
        Assert.StartsWith("id,name,pscd,", IO.File.ReadAllLines(file)(0).TrimStart(ChrW(&HFEFF)))
        Sql("lc", "delete from comp_bas where id like 'S%'")
        Sql("lc", "insert into comp_bas(id,name) values('S01','改過')")
        ' S01 was renamed to 改過 and S02 deleted, so a correct import must restore both.
        Answer(Fill(Sub(d) d.Boxes("file").Text = file), OnTop(DialogResult.OK))
        Click(f, "匯入")
        Assert.Contains("匯入完成：5 筆", Prompts.Last())
        Assert.Equal({"甲公司", "乙, ""工廠"""}, Sql("lc", "select name from comp_bas where id like 'S%' order by id").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal(3, Grid(f, "DGV1").Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells("id").Value Like "[_]*"))
        f.Close()
    End Sub

    <Fact>
    Public Sub A03WebCellGoesToUrlHandler()
        Dim stub = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "xdg-open", "bin", "Debug", "net48"))
        ' Putting the XdgOpen build first on PATH makes the address the screen opens land in that
        ' folder's xdg-open.txt.
        Environment.SetEnvironmentVariable("PATH", stub & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim log = Path.Combine(stub, "xdg-open.txt")
        IO.File.Delete(log)
        Dim f = Suppliers()
        Dim g = Grid(f, "DGV1")
        Dim row = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("id").Value = "S01").Index
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g,
            {New DataGridViewCellMouseEventArgs(g.Columns("web").Index, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))})
        ' Polls for up to 10 s, because the address is written by a separate process.
        For i = 1 To 100
            If IO.File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("http://www.example.com.tw", IO.File.ReadAllText(log).Trim())
        f.Close()
    End Sub

    Private Function Boms() As Form
        Sql("lc", "delete from item_bas")
        Sql("lc", "delete from item_bom")
        Sql("lc", "delete from item_kind")
        Sql("lc", "insert into item_kind values('K1','成品'),('K2','零件')")
        Sql("lc", "insert into item_bas(id,name,kid) values('P1','腳踏車','K1'),('P2','童車','K1'),('C1','車輪','K2'),('C2','輪胎','K2'),('C3','車架','K2')")
        Sql("lc", "insert into item_bom(mainid,childid,num,seq,notes) values('P1','C1',2,1,'前後'),('P1','C3',1,2,''),('C1','C2',3,1,'')")
        Return Open("FrmA06")
    End Function

    <Fact>
    Public Sub A06AddsParentThenChildAndShowsTree()
        Dim f = Boms()
        ' 新的母件 creates a parent together with its first child.
        Answer(Fill("mainid=P2", "childid=C3"))
        Click(f, "新的母件")
        GoRow(Grid(f, "DGV1"), "mainid", "P2")
        Answer(Fill(Sub(d)
                        Assert.Equal("P2", d.Boxes("mainid").Text)
                        d.Boxes("childid").Text = "C1" : d.Boxes("num").Text = "4"
                    End Sub))
        Click(f, "增加子件")
        Assert.Equal({"C1:4", "C3:1"}, Sql("lc", "select concat(childid,':',round(num)) from item_bom where mainid='P2' order by childid").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        GoRow(Grid(f, "DGV1"), "mainid", "P1")
        Dim root = Find(Of TreeView)(f, "TV1").Nodes(0)
        Assert.Equal("P1", root.Name)
        Assert.Equal({"C1", "C3"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
        ' C1's own child C2 appears one level further down the tree under P1.
        Assert.Equal("C2", root.Nodes(0).Nodes(0).Name)
        f.Close()
    End Sub

    <Fact>
    Public Sub A06AddsSeveralChildrenThroughA06C()
        Dim f = Boms()
        GoRow(Grid(f, "DGV1"), "mainid", "C1")
        Answer(New Action(Of Form)(Sub(d)
                   Dim g = Grid(d, "DGV1")
                   ' Each row added to the multi-child dialog is a child id, its name and a
                   ' quantity for C1.
                   g.Rows.Add("C3", "車架", 1)
                   g.Rows.Add("P2", "童車", 5)
                   d.BeginInvoke(New Action(Sub() Click(d, "確定")))
               End Sub), OnTop(DialogResult.OK), DialogResult.Cancel)
        Click(f, "新增多子件")
        ' The success message is second from last because one more dialog is answered after it.
        Assert.Equal("此組 BOM 加入成功", Prompts(Prompts.Count - 2))
        ' C1's existing child C2:3 stays, and the two new children are added beside it.
        Assert.Equal({"C2:3", "C3:1", "P2:5"}, Sql("lc", "select concat(childid,':',round(num)) from item_bom where mainid='C1' order by childid").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub A06EditsRowAndReselectsIt()
        Dim f = Boms()
        GoRow(Grid(f, "DGV1"), "childid", "C3")
        ' Changing C3 to C2 on P1's row must save the edit and keep that edited row current.
        Answer(Fill("childid=C2", "seq=9"))
        Click(f, "修改")
        Assert.Equal("9", Sql("lc", "select seq from item_bom where mainid='P1' and childid='C2'").Rows(0)(0) & "")
        Dim g = Grid(f, "DGV1")
        Assert.Equal("P1/C2", g.CurrentRow.Cells("mainid").Value & "/" & g.CurrentRow.Cells("childid").Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub A06RefusesChildSameAsParent()
        Dim f = Boms()
        ' The refusal is answered from within the edit dialog, and Cancel then closes the dialog
        ' without saving.
        Answer(Fill("mainid=P2", "childid=P2"), OnTop(DialogResult.OK), DialogResult.Cancel)
        Click(f, "新的母件")
        Assert.Equal("子件不可與母件相同", Prompts(Prompts.Count - 2))
        Assert.Equal(0, Sql("lc", "select * from item_bom where mainid='P2'").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub A06CopiesBomToAnotherItemAndDeletesRow()
        Dim f = Boms()
        GoRow(Grid(f, "DGV1"), "mainid", "P1")
        ' Yes and Yes answer the two confirmations around Pick, which chooses P2 as the item that
        ' receives P1's BOM.
        Answer(DialogResult.Yes, Pick("P2"), DialogResult.Yes)
        Click(f, "複製")
        Assert.Equal({"C1", "C3"}, Sql("lc", "select childid from item_bom where mainid='P2' order by childid").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        GoRow(Grid(f, "DGV1"), "mainid", "P2")
        Answer(DialogResult.Yes)
        Click(f, "刪除")
        ' Deleting removes only the current row of P2's two, not the whole BOM.
        Assert.Equal(1, Sql("lc", "select * from item_bom where mainid='P2'").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub A06PrintsIndentedLevelsWithQuantities()
        Dim f = Boms()
        GoRow(Grid(f, "DGV1"), "mainid", "P1")
        Click(f, "列印")
        Dim text = Report("A06")
        ' Notes show in brackets after the name. Each deeper level is indented one space, and
        ' quantities multiply down the tree: 輪胎 is 2 × 3 = 6.
        Assert.Contains(vbTab & "車輪 [前後]" & vbTab & "2.", text)
        Assert.Contains(vbTab & " 輪胎" & vbTab & "6.", text)
        Assert.Contains(vbTab & "車架" & vbTab & "1.", text)
        f.Close()
    End Sub

    Private Function Cars() As Form
        ' All six tables are cleared so the seeded customer, car, employee and work order are the
        ' only rows.
        For Each t In {"cus_bas", "cus_car", "pduct_bas", "car_work_main", "car_work_item", "emp_bas"}
            Sql("lc", "delete from " & t)
        Next
        Sql("lc", "insert into cus_bas(id,name,cardid) values('U1','王先生','M001')")
        Sql("lc", "insert into pduct_bas values('T1','ALTIS')")
        Sql("lc", "insert into cus_car(carid,cusid,pductID,master) values('ABC-1234','U1','T1','王先生')")
        Sql("lc", "insert into emp_bas(id,name) values('E1','林帳')")
        Sql("lc", "insert into car_work_main(id,carid,accdat,acctim,dat3,emID3,per,otherMny,total) values('W1','ABC-1234','2026/01/05','0900','2026/01/05','E1',10,50,1000)")
        ' The items come to 2 × 300 + 1 × 400 = 1000, matching the order's total.
        Sql("lc", "insert into car_work_item values('W1',1,'OIL','機油',2,300),('W1',2,'LAB','工資',1,400)")
        Return Open("FrmA22")
    End Function

    <Fact>
    Public Sub A22AddsAndEditsCustomer()
        Dim f = Cars()
        Answer(Fill("id=U2", "name=李小姐"))
        Click(f, "新增客戶")
        GoRow(Grid(f, "DGV1"), "cusid", "U2")
        Answer(Fill("cardid=M002"))
        Click(f, "修改客戶")
        Assert.Equal({"李小姐", "M002"}, Sql("lc", "select name,cardid from cus_bas where id='U2'").Rows(0).ItemArray)
        Assert.Equal("M002", Grid(f, "DGV1").CurrentRow.Cells("cardid").Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub A22AddsAndEditsCarButNotATakenPlate()
        Dim f = Cars()
        GoRow(Grid(f, "DGV1"), "cusid", "U1")
        Answer(Fill(Sub(d)
                        Assert.Equal("U1", d.Boxes("cusid").Text)
                        d.Boxes("carID").Text = "XYZ-5678" : CType(d.Boxes("pductID"), ComboBox).SelectedValue = "T1" : d.Boxes("cc").Text = "1498"
                    End Sub))
        Click(f, "新增")
        ' cc is read back as "1498.00", so it is held with two decimal places.
        Assert.Equal({"U1", "T1", "1498.00", Class1.LogUsr}, Sql("lc", "select cusid,pductID,cc,usr from cus_car where carid='XYZ-5678'").Rows(0).ItemArray.Select(Function(v) v & ""))
        GoRow(Grid(f, "DGV2"), "carid", "XYZ-5678")
        ' Fill is given twice. The first try uses a plate another car holds, and OnTop answers its
        ' refusal. The third reply fills again with the car's own plate and a colour, which is
        ' saved.
        Answer(Fill("carID=ABC-1234"), OnTop(DialogResult.OK), Fill("carID=XYZ-5678", "carcolor=黑"))
        Click(f, "修改")
        Assert.Equal("車牌號碼：ABC-1234 已存在", Prompts(Prompts.Count - 2))
        Assert.Equal("黑", Sql("lc", "select carcolor from cus_car where carid='XYZ-5678'").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub A22FindsCarAndShowsItsOrdersWithTotals()
        Dim f = Cars()
        ' The 全部車輛 row lists every car, so the look-up can reach ABC-1234 from it.
        GoRow(Grid(f, "DGV1"), "cusname", "全部車輛")
        Answer(Pick("ABC-1234"))
        Click(f, "尋找")
        Assert.Equal("U1", Grid(f, "DGV1").CurrentRow.Cells("cusid").Value)
        Assert.Equal("ABC-1234", Grid(f, "DGV2").CurrentRow.Cells("carid").Value)
        Dim w = Grid(f, "DGV3").Rows(0)
        Assert.Equal({"W1", "1150.00", "1000.00", "林帳"}, {w.Cells("cwid").Value, w.Cells("total").Value.ToString(), w.Cells("total2").Value.ToString(), w.Cells("emname3").Value})
        f.Close()
    End Sub

    <Fact>
    Public Sub A22PrintsServiceOrder()
        Dim f = Cars()
        Click(f, "列印")
        Dim text = Report("B38")
        Assert.Contains("param0: 維修保養完工單", text)
        Assert.Contains("W1" & vbTab & "ABC-1234" & vbTab & "王先生" & vbTab & "ALTIS", text)
        ' The line total is 2 × 300 = 600.
        Assert.Contains("機油" & vbTab & "2.00" & vbTab & "300.00" & vbTab & "600.00", text)
        f.Close()
    End Sub

    <Fact>
    Public Sub A22ShowsRegistrationDataOrAsksForTheAccount()
        Dim f = Cars()
        ' With no account set, 監理資料 only shows a message asking for it.
        Class1.hinetUser = ""
        Answer(DialogResult.OK)
        Click(f, "監理資料")
        Assert.StartsWith("尚未設定 公路監理加值服務", Prompts.Last())
        Class1.hinetUser = "demo" : Class1.hinetPW = "demo"
        Dim shown As New List(Of String)
        Answer(DialogResult.Yes, New Action(Of Form)(Sub(d)
                                     ' FrmCarMVD fills its grid in OnLoad, so the rows are already
                                     ' there when the reply reads them. They come from
                                     ' QueryCarMVD, which reads CarMVD.txt beside the exe.
                                     shown.AddRange(CType(d, FrmCarMVD).Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells(0).Value}={r.Cells(1).Value}"))
                                     d.Close()
                                 End Sub))
        Click(f, "監理資料")
        Assert.Contains("廠牌=TOYOTA", shown)
        Assert.Contains("車主=王小明", shown)
        f.Close()
    End Sub
End Class
