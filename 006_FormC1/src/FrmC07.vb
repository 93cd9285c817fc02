' Builds a cash ledger for the date range typed into the two text boxes and prints it as reports
' C07 and C07B. Load caches the account table and fills both boxes with the system date, and each
' picker's CloseUp overwrites its box. Button4 deletes the current user's rows from C07tmp and
' sums earlier entries as the opening balance. It then copies each entry in the range, with its
' account name and running balance, into C07tmp tagged with the user. Both tables are closed when
' the form closes.
Imports LCDLL.Class1
Public Class FrmC07

    '現金流水帳
    Dim rs1, rsAcc As DataTable
    Dim dr() As DataRow
    Dim dat1, dat2 As String
    Dim mny As Decimal
    Dim notes, accID, accName As String
    Dim upMny As Decimal
    Dim upDat As String
    Dim runMny As Decimal
    Dim dat As String
    Dim seq As Integer
    Dim mny1, mny2 As Decimal
    Dim tickNo As String

    ''' <summary>
    ''' Button4 reads only the text boxes, so a picked date takes effect only through this copy.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(DateTimePicker1.Value.Date)
    End Sub
    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(DateTimePicker2.Value.Date)
    End Sub

    Private Sub FrmC07_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseRS(rs1)
        Call CloseRS(rsAcc)
        Me.Dispose()
    End Sub

    Private Sub FrmC07_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Kept open for the form's lifetime so every ledger row can look up its account name
        ' without another query.
        rsAcc = SqlqueryW("select * from Acc_Bas", "lc", True)
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)
        ' The opening balance covers everything dated before the start, so it stops at the day
        ' before dat1.
        upDat = StDat(DateAdd(DateInterval.Day, -1, CDate(dat1)))
        ' Rows are keyed by usr, so clearing only this user's rows leaves other users' report data
        ' intact.
        Call SqlqueryW("delete from C07tmp where usr='" & Replace(LogUsr, "'", "''") & "'", "tmp", True)
        '期初
        upMny = 0
        rs1 = SqlqueryW("select sum(mny) as mny from AccFlow_InOut where dat>='0001/01/01' and dat<='" & upDat & "'", "lc", True)
        If rs1.Rows.Count > 0 Then upMny = UnMnyC(rs1.Rows(0).Item("mny"), 2)
        Call CloseRS(rs1)
        runMny = upMny
        seq = 0
        rs1 = SqlqueryW("select * from AccFlow_InOut where dat>='" & Replace(dat1, "'", "''") & "' and dat<='" & Replace(dat2, "'", "''") & "' order by dat", "lc", True)
        If rs1.Rows.Count > 0 Then
            For i As Integer = 0 To rs1.Rows.Count - 1
                dat = Trim(rs1.Rows(i).Item("dat") & "")
                accID = Trim(rs1.Rows(i).Item("accid") & "")
                accName = ""
                If rsAcc.Rows.Count > 0 Then
                    ' An id missing from Acc_Bas leaves accName empty rather than failing.
                    dr = rsAcc.Select("id='" & Replace(accID, "'", "''") & "'")
                    If dr.Count > 0 Then
                        accName = Trim(dr(0).Item("name") & "")
                    End If
                End If
                mny = UnMnyC(rs1.Rows(i).Item("mny"), 2)
                notes = Trim(rs1.Rows(i).Item("notes") & "")
                ' Example: opening 100, entries +50 then -30 give runMny 150 then 120, with
                ' mny1=50, mny2=0 and then mny1=0, mny2=-30.
                runMny = runMny + mny
                mny1 = 0 : mny2 = 0
                If mny >= 0 Then
                    mny1 = mny
                Else
                    mny2 = mny
                End If
                tickNo = Trim(rs1.Rows(i).Item("tickNo") & "")
                ' seq follows the date order of the query, numbering rows 1, 2, 3 and so on for
                ' the report.
                seq = seq + 1
                Call SqlqueryW("insert into C07tmp(seq,dat,accid,accname,mny,notes,upmny,runmny,usr,mny1,mny2,tickNo) values(" & seq & ",'" & Replace(dat, "'", "''") & "','" & Replace(accID, "'", "''") & "','" & Replace(accName, "'", "''") & "'," & mny & ",'" & Replace(notes, "'", "''") & "'," & upMny & "," & runMny & ",'" & Replace(LogUsr, "'", "''") & "'," & mny1 & "," & mny2 & ",'" & Replace(tickNo, "'", "''") & "')", "tmp", True)
            Next
        End If
        Call CloseRS(rs1)
        ' ReDim TmpAry(1) gives two slots, index 0 for the start text and 1 for the end text.
        tMax = 1 : ReDim TmpAry(tMax)
        TmpAry(0) = TextBox1.Text
        TmpAry(1) = TextBox2.Text
        Call PrintReport("C07")
        Call PrintReport("C07B")
    End Sub

End Class
