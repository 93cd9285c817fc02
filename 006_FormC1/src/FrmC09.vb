' Builds a profit listing of ticket lines for a date range, with optional customer and ticket
' filters, and prints it as report C09. Item and customer lookup tables are loaded once when the
' form opens. The customer finder dialog and the report both exchange values through the shared
' tMax and TmpAry. Each run clears this user's rows in C09tmp, then adds one row per ticket line
' with its item name, cost, customer name and margin, before printing.
Imports System.Data
Imports LCDLL
Imports LCDLL.Class1
Public Class FrmC09

    Dim rs1 As DataTable
    Dim rsITEM, rsCUS As DataTable
    Dim dr() As DataRow
    Dim dat1, dat2, cusSTR, itemNo, itemName As String
    Dim ticNum, outNum, price, cost As Decimal
    Dim ticNo As String
    Dim ticOrd As Integer
    Dim cusID, cusName, ticDat As String
    Dim dif As Decimal

    Dim ticSTR As String

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside the quoted literals of both the SQL text and
    ''' the DataTable.Select filters. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlEsc(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return Replace(s, "'", "''")
    End Function

    Private Sub FrmC09_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rs1)
        CloseRS(rsITEM)
        CloseRS(rsCUS)
        Me.Dispose()
    End Sub

    Private Sub FrmC09_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()

        ' Button2 filters these cached tables in memory for every ticket line, so they must be
        ' loaded before it runs.
        rsITEM = SqlqueryW("select id,name,cost from item_bas", "lc", True)
        rsCUS = SqlqueryW("select id,name from cus_bas", "lc", True)
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(CStr(DateTimePicker1.Value.Date))
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(CStr(DateTimePicker2.Value.Date))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fncus As New FrmFindCus
        fncus.ShowDialog()

        ' The finder sets tMax to 0 or more when a customer was chosen. TextBox3 then holds the id
        ' padded to 10 characters, followed by the name, and Button2 reads the id back with
        ' Left(…, 10).
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer

        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)

        cusSTR = ""
        If CheckBox1.Checked Then
            cusSTR = " and tic_main.cusid='" & SqlEsc(Microsoft.VisualBasic.Left(TextBox3.Text, 10)) & "'"
        End If
        ticSTR = ""
        If CheckBox2.Checked Then
            ticSTR = " and tic_main.id='" & SqlEsc(Trim(TextBox4.Text)) & "'"
        End If

        ' Only this user's previous rows are removed, so other users' runs of the same report stay
        ' intact.
        SqlqueryW("delete from C09tmp where usr='" & SqlEsc(LogUsr) & "'", "tmp", True)


        ' Both date bounds are inclusive and are compared as text.
        rs1 = SqlqueryW("select * from tic_main,tic_item where tic_item.ticdat>='" & SqlEsc(dat1) & "' and tic_item.ticdat<='" & SqlEsc(dat2) & "' and tic_main.id=tic_item.id" & cusSTR & ticSTR, "lc", True)

        If rs1.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rs1.Rows.Count
            PB1.Value = 0

            For i = 0 To rs1.Rows.Count - 1
                PB1.Value = PB1.Value + 1

                ticNo = Trim(rs1.Rows(i).Item("id") & "")

                ticOrd = UnMnyW(rs1.Rows(i).Item("seq"))

                itemNo = Trim(rs1.Rows(i).Item("itemno") & "")
                itemName = ""
                cost = 0.0
                ' An item that is not found keeps an empty name and a cost of 0, so its dif equals
                ' the whole sales amount.
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & SqlEsc(itemNo) & "'")
                    If dr.Count > 0 Then
                        itemName = Trim(dr(0).Item("name") & "")
                        cost = UnMnyC(dr(0).Item("cost"), 2)
                    End If
                End If


                ticDat = Trim(rs1.Rows(i).Item("ticdat") & "")

                cusID = Trim(rs1.Rows(i).Item("cusid") & "")
                cusName = ""
                If rsCUS.Rows.Count > 0 Then
                    dr = rsCUS.Select("id='" & SqlEsc(cusID) & "'")
                    If dr.Count > 0 Then
                        cusName = Trim(dr(0).Item("name") & "")
                    End If
                End If
                ticNum = UnMnyC(rs1.Rows(i).Item("num"), 2)
                outNum = UnMnyC(rs1.Rows(i).Item("outnum"), 2)
                price = UnMnyC(rs1.Rows(i).Item("price"), 2)
                ' Sales are rounded before cost is subtracted. For example, price 12.50 × num 3 =
                ' 37.50, minus cost 10 × 3 = 30, gives dif 7.50.
                dif = UnMnyC(UnMnyC(price * ticNum, 2) - cost * ticNum, 2)

                SqlqueryW("insert into C09tmp(cusid,cusname,ticno,ticord,itemno,itemname,ticdat,ticnum,outnum,price,cost,dif,usr" & ") values('" & SqlEsc(cusID) & "','" & SqlEsc(cusName) & "','" & SqlEsc(ticNo) & "'," & ticOrd & ",'" & SqlEsc(itemNo) & "','" & SqlEsc(itemName) & "','" & SqlEsc(ticDat) & "'," & ticNum & "," & outNum & "," & price & "," & cost & "," & dif & ",'" & SqlEsc(LogUsr) & "')", "tmp", True)


            Next
            ' The date range reaches the report through TmpAry. When no rows match, nothing is
            ' printed and C09tmp stays empty for this user.
            tMax = 1
            ReDim TmpAry(tMax)
            TmpAry(0) = TextBox1.Text
            TmpAry(1) = TextBox2.Text
            PrintReport("C09")
        End If
    End Sub


End Class
