' Builds a print run of net-ticket data for the user's chosen filters, then prints it. The filters
' are a date range, a customer ID range, and optionally an item range, a ticket number and part of
' a buyer name. Matching rows are read from the "lc" connection and copied one at a time into
' c51tmp on the "tmp" connection, each tagged with LogUsr. The customer and item name tables are
' loaded once when the form opens and reused for every row. The lookup buttons open search dialogs
' and read the choice back from the shared TmpAry and tMax.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC51
    ''' <summary>
    ''' rsCUS and rsITEM are filled on load and searched on every report run, while rs1 holds the
    ''' latest query result. All three are released when the form closes.
    ''' </summary>
    Dim rs1 As DataTable, rsCUS As DataTable, rsITEM As DataTable
    Dim dr() As DataRow
    ''' <summary>
    ''' These filter fields are rebuilt from the text boxes on every Button3 click.
    ''' </summary>
    Dim dat1 As String, dat2 As String, cusID1 As String, cusID2 As String
    Dim itemNo1 As String, itemNo2 As String, cusSTR As String, itemSTR As String, ticSTR As String
    Dim buyNameSTR As String

    ''' <summary>
    ''' Doubles single quotes so a value fits inside a quoted SQL literal or a DataTable.Select
    ''' filter, so O'Neil becomes O''Neil. Appending "" turns Nothing into an empty string first.
    ''' </summary>
    Private Function SqlEsc(ByVal s As String) As String
        Return Replace(s & "", "'", "''")
    End Function

    ''' <summary>
    ''' Despite the FrmC50 name, Handles Me.FormClosed binds this to this form.
    ''' </summary>
    Private Sub FrmC50_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsCUS)
        CloseRS(rs1)
        CloseRS(rsITEM)
        Me.Dispose()
    End Sub

    Private Sub FrmC50_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rsCUS = SqlqueryW("select id,name from cus_bas", "lc", True)
        rsITEM = SqlqueryW("select id,name from item_bas", "lc", True)
        ' Both date boxes start at SysDat, which gives a single-day range until the user picks
        ' dates.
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
        Dim frm As New FrmFindCus
        frm.ShowDialog()
        ' A tMax of 0 or more means the dialog left a selection in TmpAry, and otherwise the text
        ' box is unchanged. FixLenW with 10 puts the ID in a 10-character field ahead of the name,
        ' which Button3 reads back with Left and Trim.
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New FrmFindCus
        frm.ShowDialog()
        If tMax >= 0 Then
            TextBox4.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frm As New FrmFindID
        frm.ShowDialog()
        ' Only the item ID goes into the box, so Button3 reads it with a plain Trim.
        If tMax >= 0 Then
            TextBox5.Text = TmpAry(0)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim frm As New FrmFindID
        frm.ShowDialog()
        If tMax >= 0 Then
            TextBox6.Text = TmpAry(0)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim id As String = "", cusid As String = "", cusname As String = "", dat As String = "", notes As String = "", mny As Decimal, buyName As String
        Dim itemno As String = "", itemname As String = "", num As Decimal, price As Decimal, free As Decimal = 0, total As Decimal
        Dim seq As Integer

        ' Deletes only this user's earlier rows, so a previous run does not mix into the report
        ' and other users' rows stay in place.
        SqlqueryW("delete from c51tmp where usr='" & SqlEsc(LogUsr) & "'", "tmp", True)
        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)
        ' Taking the first 10 characters drops the name that Button1 and Button2 appended after
        ' the ID.
        cusID1 = Trim(Microsoft.VisualBasic.Left(TextBox3.Text, 10))
        cusID2 = Trim(Microsoft.VisualBasic.Left(TextBox4.Text, 10))
        cusSTR = " and pos_nettic_main.cusid>='" & SqlEsc(cusID1) & "' and pos_nettic_main.cusid<='" & SqlEsc(cusID2) & "'"
        itemNo1 = Trim(TextBox5.Text)
        itemNo2 = Trim(TextBox6.Text)
        itemSTR = ""
        ' An unchecked box leaves its clause empty and adds no condition. The ticket filter is an
        ' exact match, while the buyer filter is a substring LIKE.
        If CheckBox1.Checked = True Then itemSTR = " and pos_nettic_item.itemno>='" & SqlEsc(itemNo1) & "' and pos_nettic_item.itemno<='" & SqlEsc(itemNo2) & "'"
        ticSTR = ""
        If CheckBox2.Checked = True Then ticSTR = " and pos_nettic_main.id='" & SqlEsc(Trim(TextBox7.Text)) & "'"
        buyNameSTR = ""
        If CheckBox3.Checked = True Then buyNameSTR = " and pos_nettic_main.buyname like '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        If RadioButton1.Checked Then
            Dim i As Integer
            Me.Cursor = Cursors.WaitCursor
            ' Detail mode joins header and line tables on id, giving one row per ticket line. Both
            ' the date and customer bounds are inclusive.
            rs1 = SqlqueryW("select pos_nettic_main.*,pos_nettic_item.seq,pos_nettic_item.itemno,pos_nettic_item.num,pos_nettic_item.price,pos_nettic_item.free,pos_nettic_item.total,pos_nettic_item.status,pos_nettic_item.buynotes as buynotes from pos_nettic_main,pos_nettic_item where pos_nettic_main.dat>='" & SqlEsc(dat1) & "' and pos_nettic_main.dat<='" & SqlEsc(dat2) & "' and pos_nettic_main.cusid>='" & SqlEsc(cusID1) & "' and pos_nettic_main.cusid<='" & SqlEsc(cusID2) & "' and pos_nettic_main.id=pos_nettic_item.id and (pos_nettic_main.clos=0 or pos_nettic_main.clos is null)" & itemSTR & ticSTR & buyNameSTR, "lc", True)
            If rs1.Rows.Count > 0 Then
                PB1.Minimum = 0
                ' Maximum equals the row count and Value rises once per row, so the bar fills
                ' exactly on the last row.
                PB1.Maximum = rs1.Rows.Count
                PB1.Value = 0
                For i = 0 To rs1.Rows.Count - 1
                    PB1.Value = PB1.Value + 1
                    id = Trim(rs1.Rows(i)("id") & "")
                    cusid = Trim(rs1.Rows(i)("cusid") & "")
                    cusname = ""
                    If rsCUS.Rows.Count > 0 Then
                        ' The name is looked up in the cached table and stays blank when there is
                        ' no match or the table is empty.
                        dr = rsCUS.Select("id='" & SqlEsc(cusid) & "'")
                        If dr.Count > 0 Then cusname = Trim(dr(0)("name") & "")
                    End If
                    dat = Trim(rs1.Rows(i)("dat") & "")
                    notes = Trim(rs1.Rows(i)("notes") & "")
                    ' Decimal values are concatenated unquoted into the insert below.
                    mny = UnMnyC(rs1.Rows(i)("mny"), 2)
                    buyName = Trim(rs1.Rows(i)("buyName") & "")
                    seq = UnMnyW(rs1.Rows(i)("seq"))
                    itemno = Trim(rs1.Rows(i)("itemno") & "")
                    itemname = ""
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & SqlEsc(itemno) & "'")
                        If dr.Count > 0 Then itemname = Trim(dr(0)("name") & "")
                    End If
                    num = UnMnyC(rs1.Rows(i)("num"), 2)
                    price = UnMnyC(rs1.Rows(i)("price"), 2)
                    total = UnMnyC(rs1.Rows(i)("total"), 2)
                    ' In this path free is always 0. Each row is inserted with its own statement.
                    SqlqueryW("insert into c51tmp(ticno,cusid,cusname,dat,notes,mny,buyname,seq,itemno,itemname,num,price,free,total,usr) values('" & SqlEsc(id) & "','" & SqlEsc(cusid) & "','" & SqlEsc(cusname) & "','" & SqlEsc(dat) & "','" & SqlEsc(notes) & "'," & mny & ",'" & SqlEsc(buyName) & "'," & seq & ",'" & SqlEsc(itemno) & "','" & SqlEsc(itemname) & "'," & num & "," & price & "," & free & "," & total & ",'" & SqlEsc(LogUsr) & "')", "tmp", True)
                Next
            End If
            Me.Cursor = Cursors.Default
            ' The report is printed even when no rows matched, and it then reads this user's
            ' emptied table.
            PrintReport("C51")
        ElseIf RadioButton2.Checked Then
            Dim i As Integer
            Me.Cursor = Cursors.WaitCursor
            ' Summary mode selects header columns only. The item filter works through the IN
            ' subquery, so a ticket is included when any of its lines matches, and it yields one
            ' row per ticket.
            rs1 = SqlqueryW("select pos_nettic_main.* from pos_nettic_main where pos_nettic_main.dat>='" & SqlEsc(dat1) & "' and pos_nettic_main.dat<='" & SqlEsc(dat2) & "' and pos_nettic_main.cusid>='" & SqlEsc(cusID1) & "' and pos_nettic_main.cusid<='" & SqlEsc(cusID2) & "'" & ticSTR & buyNameSTR & " and pos_nettic_main.id in (select pos_nettic_item.id from pos_nettic_item where id<>'' and (pos_nettic_main.clos=0 or pos_nettic_main.clos is null) " & itemSTR & ")", "lc", True)
            If rs1.Rows.Count > 0 Then
                PB1.Minimum = 0
                PB1.Maximum = rs1.Rows.Count
                PB1.Value = 0
                For i = 0 To rs1.Rows.Count - 1
                    PB1.Value = PB1.Value + 1
                    id = Trim(rs1.Rows(i)("id") & "")
                    cusid = Trim(rs1.Rows(i)("cusid") & "")
                    cusname = ""
                    If rsCUS.Rows.Count > 0 Then
                        dr = rsCUS.Select("id='" & SqlEsc(cusid) & "'")
                        If dr.Count > 0 Then cusname = Trim(dr(0)("name") & "")
                    End If
                    dat = Trim(rs1.Rows(i)("dat") & "")
                    notes = Trim(rs1.Rows(i)("notes") & "")
                    mny = UnMnyC(rs1.Rows(i)("mny"), 2)
                    buyName = Trim(rs1.Rows(i)("buyName") & "")
                    ' The line columns are left out of this insert, since summary rows carry
                    ' header data only.
                    SqlqueryW("insert into c51tmp(ticno,cusid,cusname,dat,notes,mny,buyname,usr) values('" & SqlEsc(id) & "','" & SqlEsc(cusid) & "','" & SqlEsc(cusname) & "','" & SqlEsc(dat) & "','" & SqlEsc(notes) & "'," & mny & ",'" & SqlEsc(buyName) & "','" & SqlEsc(LogUsr) & "')", "tmp", True)
                Next
            End If
            Me.Cursor = Cursors.Default
            PrintReport("C51B")
        End If
    End Sub
End Class
