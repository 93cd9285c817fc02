' Builds a per-user payroll report for one month and an employee ID range. Button3 stores the
' month and the two range IDs in the form fields, then, depending on the radio button, runs
' RunData1 or RunData2. Each clears the current user's rows from a temp table, selects employees
' still on staff at the start of the month, fills the rows one employee at a time while advancing
' PB1, and prints a report only when employees were found.
Imports LCDLL.Class1

Public Class FrmC41
    Dim emID1 As String
    Dim emID2 As String
    Dim emID As String
    Dim emName As String
    Dim mon As String

    Private Sub FrmC40_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub FrmC40_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TextBox1 keeps the first 7 characters of SysDat; the scroll handler appends "/01" to it
        ' to get a date.
        TextBox1.Text = Strings.Left(SysDat, 7)
    End Sub

    Private Sub HScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ' Each move adds that many months, for example 1 forward or -1 back. The value is then
        ' reset to 0, so the bar acts as a stepper. The reset fires this handler again, and the
        ' non-zero check stops it there.
        If HScrollBar1.Value <> 0 Then
            TextBox1.Text = Strings.Left(StDat(DateAdd(DateInterval.Month, HScrollBar1.Value, CDate(TextBox1.Text + "/01"))), 7)
            HScrollBar1.Value = 0
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FrmF As Form
        FrmF = New LCDLL.FrmFindEmp
        FrmF.ShowDialog()
        ' Reads tMax and TmpAry after the dialog closes. The ID is padded to width 5 by FixLenW,
        ' which lets Button3 take the first 5 characters back out.
        If tMax >= 0 Then
            TextBox2.Text = FixLenW(TmpAry(0), 5) + " " + TmpAry(1)
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim FrmF As Form
        FrmF = New LCDLL.FrmFindEmp
        FrmF.ShowDialog()
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 5) + " " + TmpAry(1)
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        mon = Trim(TextBox1.Text)
        ' Trims the first 5 characters, relying on the 5-wide ID layout written by Button1 and
        ' Button2.
        emID1 = Trim(Strings.Left(TextBox2.Text, 5))
        emID2 = Trim(Strings.Left(TextBox3.Text, 5))

        Cursor = Cursors.WaitCursor
        ' If neither radio button is checked, nothing runs.
        If RadioButton1.Checked Then
            RunData1()
        ElseIf RadioButton2.Checked Then
            RunData2()
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub RunData1()
        ' Removes this user's earlier rows first, so running it again does not duplicate them.
        SqlqueryW("delete from b44tmp where usr='" + Replace(LogUsr, "'", "''") + "'", "tmp", True)

        Dim dt As DataTable
        Dim i As Integer
        ' The ID range is inclusive at both ends. Employees with a blank or null outdat, or one on
        ' or after the first of the month, are kept.
        dt = SqlqueryW("select id,name from emp_bas where id>='" + Replace(emID1, "'", "''") + "' and id<='" + Replace(emID2, "'", "''") + "' and (outdat='' or outdat is null or outdat>='" + Replace(mon, "'", "''") + "/01')", "lc", True)
        If dt.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = dt.Rows.Count
            PB1.Value = 0

            ' The first employee is inserted with True and the rest with False, so
            ' InsertIntoSalary can tell the first call apart.
            PB1.Value += 1
            emID = Trim(dt.Rows(0)("id") & "")
            InsertIntoSalary(emID, mon, True)

            For i = 1 To dt.Rows.Count - 1
                PB1.Value += 1
                emID = Trim(dt.Rows(i)("id") & "")
                InsertIntoSalary(emID, mon, False)
            Next

            PrintReport("B44")
        End If
        ' Runs whether or not any rows were found.
        CloseRS(dt)

    End Sub

    Private Sub RunData2()
        SqlqueryW("delete from c41tmp where usr='" + Replace(LogUsr, "'", "''") + "'", "tmp", True)

        Dim dt As DataTable
        Dim i As Integer
        dt = SqlqueryW("select id,name from emp_bas where id>='" + Replace(emID1, "'", "''") + "' and id<='" + Replace(emID2, "'", "''") + "' and (outdat='' or outdat is null or outdat>='" + Replace(mon, "'", "''") + "/01')", "lc", True)
        If dt.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = dt.Rows.Count
            PB1.Value = 0

            ' GetSalary fills salD, which is read at positions 2 through 18 and converted to
            ' decimals by UnMnyC.
            Dim salD() As String = Nothing
            Dim mny1, mny2, hMny1, wMny1 As Decimal
            Dim TotalSalMny, otherMny, totalMny, trueMny As Decimal
            Dim paysupmny As Decimal
            Dim sup1, sup2, sup3, sup4, sup5, sup6 As Decimal
            Dim say As Decimal


            For i = 0 To dt.Rows.Count - 1
                PB1.Value += 1
                emID = Trim(dt.Rows(i)("id") & "")
                emName = Trim(dt.Rows(i)("name") & "")
                GetSalary(emID, mon, salD)
                sup1 = UnMnyC(salD(2))
                sup2 = UnMnyC(salD(3))
                sup3 = UnMnyC(salD(4))
                sup4 = UnMnyC(salD(5))
                sup5 = UnMnyC(salD(6))
                sup6 = UnMnyC(salD(7))
                TotalSalMny = UnMnyC(salD(8))
                otherMny = UnMnyC(salD(9))
                mny1 = UnMnyC(salD(11))
                mny2 = UnMnyC(salD(12))
                hMny1 = UnMnyC(salD(13))
                paysupmny = UnMnyC(salD(14))
                wMny1 = UnMnyC(salD(15))
                totalMny = UnMnyC(salD(16))
                trueMny = UnMnyC(salD(17))
                say = UnMnyC(salD(18))

                ' Writes one row per employee, tagged with LogUsr so the C41 report reads only
                ' this user's rows.
                SqlqueryW("insert into c41tmp(emid,emname,sup1,sup2,sup3,sup4,sup5,sup6,TotalSalMny,otherMny,mny1,mny2,hMny1,paysupmny,wMny1,totalMny,trueMny,say,usr) " & _
                          "values('" & Replace(emID, "'", "''") & "','" & Replace(emName, "'", "''") & "'," & sup1 & "," & sup2 & "," & sup3 & "," & sup4 & "," & sup5 & "," & sup6 _
                          & "," & TotalSalMny & "," & otherMny & "," & mny1 & "," & mny2 & "," & hMny1 & "," & paysupmny & "," & wMny1 & "," & totalMny & "," & trueMny & "," & say & ",'" & Replace(LogUsr, "'", "''") & "')", "tmp", True)
            Next

            PrintReport("C41")
        End If
        CloseRS(dt)

    End Sub
End Class
