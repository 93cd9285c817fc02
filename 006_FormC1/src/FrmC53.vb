' Builds a per-user report of amounts from exception slips and purchase-return slips within a date
' range, then prints it. Loading caches company and employee id/name tables, and the date pickers
' and lookup buttons fill text boxes that Button5 later parses back by fixed width. Button5 clears
' the user's rows in c53tmp, runs three queries, resolves each row's responsible party name from
' the cached tables, inserts one c53tmp row per record, and finally calls PrintReport("C53"). The
' lookup forms pass their choice back through tMax and TmpAry, which are read after the dialog
' closes.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC53
    ''' <summary>
    ''' Id/name tables loaded once at form load, used for name lookups during Button5, and released
    ''' when the form closes.
    ''' </summary>
    Dim rsCOMP, rsEMP As DataTable
    Dim dr() As DataRow
    Dim dat1, dat2, compID1, compID2, empID1, empID2 As String
    Dim mny As Decimal
    ''' <summary>
    ''' Per-row scratch values, overwritten on every row of all three loops.
    ''' </summary>
    Dim id, compSTR, empSTR, dat, dutyID, dutyName As String

    ''' <summary>
    ''' Releases both cached tables before disposing the form.
    ''' </summary>
    Private Sub FrmC53_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsCOMP)
        CloseRS(rsEMP)
        Me.Dispose()
    End Sub

    Private Sub FrmC53_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caching these lets each inserted row find its name with DataTable.Select instead of a
        ' database query per row.
        rsCOMP = SqlqueryW("select id,name from comp_bas", "lc", True)
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        ' The picked date goes through StDat, the same function Button5 applies when reading the
        ' boxes back.
        TextBox1.Text = StDat(CStr(DateTimePicker1.Value.Date))
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(CStr(DateTimePicker2.Value.Date))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim TmpFrm As New FrmFindComp
        TmpFrm.ShowDialog()
        If tMax >= 0 Then
            ' FixLenW puts the company id in a field of width 10, so Button5 recovers it with
            ' Left(...,10) and Trim; the name after the space is ignored there.
            TextBox3.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim TmpFrm As New FrmFindComp
        TmpFrm.ShowDialog()
        If tMax >= 0 Then
            TextBox4.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim TmpFrm As New FrmFindEmp
        TmpFrm.ShowDialog()
        If tMax >= 0 Then
            ' Employee ids use width 5, matching the Left(...,5) read in Button5.
            TextBox5.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim TmpFrm As New FrmFindEmp
        TmpFrm.ShowDialog()
        If tMax >= 0 Then
            TextBox6.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    Private Function SqlStr(ByVal s As String) As String
        ' Doubles single quotes so a value can sit inside a quoted SQL or Select-filter literal;
        ' for example O'Neil becomes O''Neil.
        Return Replace(s, "'", "''")
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim rsx As DataTable
        Dim i As Integer

        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)
        ' An empty box yields an empty id.
        compID1 = Trim(Microsoft.VisualBasic.Left(TextBox3.Text, 10))
        compID2 = Trim(Microsoft.VisualBasic.Left(TextBox4.Text, 10))
        empID1 = Trim(Microsoft.VisualBasic.Left(TextBox5.Text, 5))
        empID2 = Trim(Microsoft.VisualBasic.Left(TextBox6.Text, 5))

        ' Deletes only this user's earlier rows, so reruns do not duplicate data and other users'
        ' rows in c53tmp stay untouched.
        SqlqueryW("delete from c53tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)

        '異常處理單
        compSTR = ""
        ' The company range applies to exception slips only when CheckBox1 is checked.
        If CheckBox1.Checked Then
            compSTR = " and excep_bas.dutycompid>='" & SqlStr(compID1) & "' and excep_bas.dutycompid<='" & SqlStr(compID2) & "'"
        End If
        ' Takes slips with enable=1 and clos=1 that name a responsible company; dates are compared
        ' as text against the StDat bounds.
        rsx = SqlqueryW("select * from excep_bas where dutydat>='" & SqlStr(dat1) & "' and dutydat<='" & SqlStr(dat2) & "' and enable=1 and clos=1 and dutyCompID<>''" & compSTR, "lc", True)
        ' The progress bar is reset for each of the three sections.
        If rsx.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rsx.Rows.Count
            PB1.Value = 0
            For i = 0 To rsx.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                id = Trim(rsx.Rows(i).Item("id") & "")
                dat = Trim(rsx.Rows(i).Item("dutydat") & "")
                mny = UnMnyC(rsx.Rows(i).Item("mny"), 2)
                dutyID = Trim(rsx.Rows(i).Item("dutycompid") & "")
                dutyName = ""
                If rsCOMP.Rows.Count > 0 Then
                    ' If no cached company matches, dutyName stays empty and the row is still
                    ' inserted.
                    dr = rsCOMP.Select("id='" & SqlStr(dutyID) & "'")
                    If dr.Count > 0 Then
                        dutyName = Trim(dr(0).Item("name") & "")
                    End If
                End If

                ' mny is written unquoted via CStr, while the text fields are quoted and escaped.
                SqlqueryW("insert into c53tmp(id,dat,dutyID,dutyName,mny,usr) values('" & SqlStr(id) & "','" & _
                                SqlStr(dat) & "','" & SqlStr(dutyID) & "','" & SqlStr(dutyName) & "'," & CStr(mny) & _
                                ",'" & SqlStr(LogUsr) & "')", "tmp", True)
            Next
        End If
        CloseRS(rsx)

        '異常處理單_員工
        empSTR = ""
        If CheckBox2.Checked Then
            empSTR = " and excep_bas.dutyemid>='" & SqlStr(empID1) & "' and excep_bas.dutyemid<='" & SqlStr(empID2) & "'"
        End If
        ' Same as the company section but keyed on dutyemID and CheckBox2, so a slip naming both a
        ' company and an employee is inserted twice, once in each section.
        rsx = SqlqueryW("select * from excep_bas where dutydat>='" & SqlStr(dat1) & "' and dutydat<='" & SqlStr(dat2) & "' and enable=1 and clos=1 and dutyemID<>''" & empSTR, "lc", True)
        If rsx.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rsx.Rows.Count
            PB1.Value = 0
            For i = 0 To rsx.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                id = Trim(rsx.Rows(i).Item("id") & "")
                dat = Trim(rsx.Rows(i).Item("dutydat") & "")
                mny = UnMnyC(rsx.Rows(i).Item("mny"), 2)
                dutyID = Trim(rsx.Rows(i).Item("dutyemid") & "")
                dutyName = ""
                If rsEMP.Rows.Count > 0 Then
                    dr = rsEMP.Select("id='" & SqlStr(dutyID) & "'")
                    If dr.Count > 0 Then
                        dutyName = Trim(dr(0).Item("name") & "")
                    End If
                End If

                SqlqueryW("insert into c53tmp(id,dat,dutyID,dutyName,mny,usr) values('" & SqlStr(id) & "','" & _
                                SqlStr(dat) & "','" & SqlStr(dutyID) & "','" & SqlStr(dutyName) & "'," & CStr(mny) & _
                                ",'" & SqlStr(LogUsr) & "')", "tmp", True)
            Next
        End If
        CloseRS(rsx)

        '進貨退出折讓單
        compSTR = " and pr_main.compid>='" & SqlStr(compID1) & "' and pr_main.compid<='" & SqlStr(compID2) & "'"
        ' Each return slip's amount is the sum of num*price+say over its items, grouped per slip;
        ' dat is aliased to dutydat so the loop reads the same column names as the other sections.
        ' Unlike the exception-slip query, the company range here is applied whether or not
        ' CheckBox1 is checked.
        rsx = SqlqueryW("select pr_main.id,pr_main.dat as dutydat,pr_main.compid,sum(pr_item.num*pr_item.price+pr_item.say) as mny from pr_item,pr_main where pr_item.id=pr_main.id and dat>='" & SqlStr(dat1) & "' and dat<='" & SqlStr(dat2) & "' and enable=1" & compSTR & " group by pr_main.id,pr_main.dat,pr_main.compid", "lc", True)
        If rsx.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rsx.Rows.Count
            PB1.Value = 0
            For i = 0 To rsx.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                id = Trim(rsx.Rows(i).Item("id") & "")
                dat = Trim(rsx.Rows(i).Item("dutydat") & "")
                mny = UnMnyC(rsx.Rows(i).Item("mny"), 2)
                dutyID = Trim(rsx.Rows(i).Item("compid") & "")
                dutyName = ""
                If rsCOMP.Rows.Count > 0 Then
                    dr = rsCOMP.Select("id='" & SqlStr(dutyID) & "'")
                    If dr.Count > 0 Then
                        dutyName = Trim(dr(0).Item("name") & "")
                    End If
                End If

                SqlqueryW("insert into c53tmp(id,dat,dutyID,dutyName,mny,usr) values('" & SqlStr(id) & "','" & _
                                SqlStr(dat) & "','" & SqlStr(dutyID) & "','" & SqlStr(dutyName) & "'," & CStr(mny) & _
                                ",'" & SqlStr(LogUsr) & "')", "tmp", True)
            Next
        End If
        CloseRS(rsx)

        ' Runs only after all three sections have been inserted into c53tmp.
        PrintReport("C53")
    End Sub
End Class
