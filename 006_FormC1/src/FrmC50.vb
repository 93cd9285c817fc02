' Builds a filtered list of ticket lines into the c50tmp table for the logged-in user and then
' prints one of two reports from it. On load, the form caches the customer and item master tables
' so that each line's names can be found in memory with DataTable.Select instead of one query per
' row. The lookup buttons open search dialogs and, after each dialog closes, read the chosen entry
' through tMax and TmpAry. Button3_Click clears the user's earlier rows, queries ticket headers
' joined to their item lines, resolves names, inserts each line and prints.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC50
    Dim rs1 As DataTable
    Dim rsCUS As DataTable
    Dim rsITEM As DataTable
    Dim dr() As DataRow
    Dim dat1 As String
    Dim dat2 As String
    Dim cusID1 As String
    Dim cusID2 As String
    Dim itemNo1 As String
    Dim itemNo2 As String
    Dim cusSTR As String
    Dim itemSTR As String
    Dim ticSTR As String
    Dim buyNameSTR As String

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal or a Select filter;
    ''' for example, O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    Private Sub FrmC50_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsCUS)
        CloseRS(rs1)
        CloseRS(rsITEM)
        Dispose()
    End Sub

    Private Sub FrmC50_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both tables are read once per form, so master data changed later is only seen after the
        ' form is reopened.
        rsCUS = SqlqueryW("select id,name from cus_bas", "lc", True)
        rsITEM = SqlqueryW("select id,name from item_bas", "lc", True)
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(DateTimePicker1.Value.Date)
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(DateTimePicker2.Value.Date)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FrmFindCus As New FrmFindCus
        FrmFindCus.ShowDialog()
        ' A negative tMax is taken to mean nothing was chosen, and the text box keeps its value.
        If tMax < 0 Then Exit Sub
        ' The ID is padded to width 10 so that Button3_Click can take the first 10 characters back
        ' as the customer ID, with the name after it.
        TextBox3.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim FrmFindCus As New FrmFindCus
        FrmFindCus.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox4.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim FrmFindID As New FrmFindID
        FrmFindID.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox5.Text = TmpAry(0)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim FrmFindID As New FrmFindID
        FrmFindID.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox6.Text = TmpAry(0)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Removing only this user's rows first stops repeated runs from piling up lines and leaves
        ' other users' staged data alone.
        SqlqueryW("delete from c50tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)
        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)
        Dim sP1 As Integer
        Dim CusName As String
        Dim buyName As String
        Dim buynotes As String
        Dim cusid As String
        Dim dat As String
        Dim ticno As String
        Dim itemno As String
        Dim itemname As String
        Dim mny As Decimal
        Dim seq As Integer
        Dim num As Decimal
        Dim price As Decimal
        Dim free As Decimal = 0
        Dim total As Decimal
        ' Trim removes the padding added by the lookup, so "A1" plus eight spaces gives back "A1".
        cusID1 = Trim(Strings.Left(TextBox3.Text, 10))
        cusID2 = Trim(Strings.Left(TextBox4.Text, 10))
        cusSTR = " and pos_nettic_main.cusid>='" & SqlStr(cusID1) & "' and pos_nettic_main.cusid<='" & SqlStr(cusID2) & "'"
        itemNo1 = Trim(TextBox5.Text) : itemNo2 = Trim(TextBox6.Text) : itemSTR = ""
        ' The item range applies only when CheckBox1 is ticked, and both bounds are inclusive
        ' string comparisons.
        If CheckBox1.Checked = True Then itemSTR = " and pos_nettic_item.itemno>='" & SqlStr(itemNo1) & "' and pos_nettic_item.itemno<='" & SqlStr(itemNo2) & "'"
        ticSTR = ""
        If CheckBox2.Checked = True Then ticSTR = " and pos_nettic_main.id='" & SqlStr(Trim(TextBox7.Text)) & "'"
        buyNameSTR = ""
        ' This is a substring match, so "Li" also matches "Lin" and "Ali".
        If CheckBox3.Checked = True Then buyNameSTR = " and pos_nettic_main.buyname like '%" & SqlStr(Trim(TextBox8.Text)) & "%'"
        Cursor = Cursors.WaitCursor
        ' Dates and customer IDs are compared as strings, so the range works only when StDat gives
        ' a format that sorts in date order. Tickets with a nonzero clos value are left out.
        rs1 = SqlqueryW("select pos_nettic_main.*,pos_nettic_item.seq,pos_nettic_item.itemno,pos_nettic_item.num,pos_nettic_item.price,pos_nettic_item.free,pos_nettic_item.total,pos_nettic_item.status,pos_nettic_item.buynotes as buynotes from pos_nettic_main,pos_nettic_item where pos_nettic_main.dat>='" & SqlStr(dat1) & "' and pos_nettic_main.dat<='" & SqlStr(dat2) & "' and pos_nettic_main.cusid>='" & SqlStr(cusID1) & "' and pos_nettic_main.cusid<='" & SqlStr(cusID2) & "' and pos_nettic_main.id=pos_nettic_item.id and (pos_nettic_main.clos=0 or pos_nettic_main.clos is null)" & itemSTR & ticSTR & buyNameSTR, "lc", True)
        If rs1.Rows.Count <= 0 Then
        Else
            ' The maximum equals the row count, so the bar is full after the last row.
            PB1.Minimum = 0 : PB1.Maximum = rs1.Rows.Count : PB1.Value = 0
            For sP1 = 0 To rs1.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                ticno = Trim(rs1.Rows(sP1)("id") & "")
                cusid = Trim(rs1.Rows(sP1)("cusid") & "")
                CusName = ""
                ' If the customer cannot be found, CusName stays empty rather than the row being
                ' skipped.
                If rsCUS.Rows.Count > 0 Then
                    dr = rsCUS.Select("id='" & SqlStr(cusid) & "'")
                    If dr.Count > 0 Then CusName = Trim(dr(0)("name") & "")
                End If
                dat = Trim(rs1.Rows(sP1)("dat") & "")
                ' The notes column of the ticket header, not of the item line, goes into
                ' c50tmp.notes.
                buynotes = Trim(rs1.Rows(sP1)("notes") & "")
                mny = UnMnyC(rs1.Rows(sP1)("mny"), 2)
                buyName = Trim(rs1.Rows(sP1)("buyName") & "")
                seq = UnMnyW(rs1.Rows(sP1)("seq"))
                itemno = Trim(rs1.Rows(sP1)("itemno") & "")
                itemname = ""
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & SqlStr(itemno) & "'")
                    If dr.Count > 0 Then itemname = Trim(dr(0)("name") & "")
                End If
                num = UnMnyC(rs1.Rows(sP1)("num"), 2)
                price = UnMnyC(rs1.Rows(sP1)("price"), 2)
                total = UnMnyC(rs1.Rows(sP1)("total"), 2)
                ' The numeric values are written without quotes, and free is always 0.
                SqlqueryW("insert into c50tmp(ticno,cusid,cusname,dat,notes,mny,buyname,seq,itemno,itemname,num,price,free,total,usr) values('" & SqlStr(ticno) & "','" & SqlStr(cusid) & "','" & SqlStr(CusName) & "','" & SqlStr(dat) & "','" & SqlStr(buynotes) & "'," & mny & ",'" & SqlStr(buyName) & "'," & seq & ",'" & SqlStr(itemno) & "','" & SqlStr(itemname) & "'," & num & "," & price & "," & free & "," & total & ",'" & SqlStr(LogUsr) & "')", "tmp", True)
            Next
        End If
        Cursor = Cursors.Default
        ' If neither option is checked, the rows are still staged but no report is printed.
        If RadioButton1.Checked = True Then
            PrintReport("C50")
        ElseIf RadioButton2.Checked = True Then
            PrintReport("C50B")
        End If
    End Sub

End Class
