' Builds and prints the C10 report of voucher lines within a chosen date range. Load fills both
' date boxes and caches the ticket-kind and account tables, which Button1 needs for its name
' lookups. Button1 clears the user's rows in c10tmp and copies each matching voucher line there
' with its names and its debit/credit split. It then hands the date range to PrintReport through
' TmpAry.
Imports LCDLL.Class1
Public Class FrmC10
    Private dt1, dtKIND, dtAcc As DataTable
    Private dr() As DataRow
    Private ticID, dat, ticKind, devID, accID, accName, notes As String
    Private dMny, cMny As Decimal
    Private dat1, dat2, ticKindName As String
    Private dc As Integer
    Private mny As Decimal
    Private seq As Int64
    ''' <summary>
    ''' Releases the two cached lookup tables and the last query result when the form closes.
    ''' </summary>
    Private Sub FrmC01_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(dt1)
        CloseRS(dtKIND)
        CloseRS(dtAcc)
        Dispose()
    End Sub

    Private Sub FrmC01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
        dtKIND = SqlqueryW("select * from acc_tic_kind", "lc", True)
        dtAcc = SqlqueryW("select * from acc_subject", "lc", True)
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(CStr(DateTimePicker1.Value))
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(CStr(DateTimePicker2.Value))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        dat1 = TextBox1.Text
        dat2 = TextBox2.Text
        ' Deletes only this user's earlier rows, so one run's lines don't pile onto the last
        ' run's.
        SqlqueryW("delete from c10tmp where usr='" & Replace(LogUsr, "'", "''") & "'", "tmp", True)
        ' Both ends of the date range are inclusive, and dat is compared as text.
        dt1 = SqlqueryW("select *,acc_Vouchersub.notes as inotes from acc_VoucherMain,acc_Vouchersub where acc_VoucherMain.dat>='" & Replace(dat1, "'", "''") & "' and acc_VoucherMain.dat<='" & Replace(dat2, "'", "''") & "' and acc_VoucherMain.id=acc_Vouchersub.id", "lc", True)
        Dim i As Integer
        If dt1.Rows.Count > 0 Then
            PB1.Minimum = 0
            ' One step per row, so the bar reaches exactly its maximum at the last row.
            PB1.Maximum = dt1.Rows.Count
            PB1.Value = 0
            For i = 0 To dt1.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                AppDoEvents(0)
                ticID = Trim(dt1.Rows(i).Item("id") & "")
                seq = UnMnyW(dt1.Rows(i).Item("seq"))
                dat = StDat(Trim(dt1.Rows(i).Item("dat") & ""))
                ticKind = Trim(dt1.Rows(i).Item("kind") & "")
                ' Reset for each row, so an unmatched kind or account leaves an empty name instead
                ' of the previous row's.
                ticKindName = ""
                accName = ""
                If dtKIND.Rows.Count > 0 Then
                    dr = dtKIND.Select("id='" & Replace(ticKind, "'", "''") & "'")
                    If dr.Count > 0 Then
                        ticKindName = Trim(dr(0).Item("name"))
                    End If
                End If
                devID = Trim(dt1.Rows(i).Item("devid") & "")
                accID = Trim(dt1.Rows(i).Item("accid") & "")
                If dtAcc.Rows.Count > 0 Then
                    dr = dtAcc.Select("id='" & Replace(accID, "'", "''") & "'")
                    If dr.Count > 0 Then
                        accName = Trim(dr(0).Item("name"))
                    End If
                End If
                dc = CInt(UnMnyW(dt1.Rows(i).Item("dc")))
                ' Notes pass through FixSQL here and are not escaped again in the insert below.
                notes = FixSQL(Trim(dt1.Rows(i).Item("inotes") & ""))
                mny = UnMnyC(dt1.Rows(i).Item("mny"), 2)
                cMny = 0
                dMny = 0
                ' A dc of 0 puts the amount in cMny and any other value puts it in dMny; dc=1 with
                ' mny=250.00 gives dMny=250.00 and cMny=0.
                If dc = 0 Then
                    cMny = mny
                Else
                    dMny = mny
                End If
                SqlqueryW("insert into c10tmp(ticid,dat,tickindname,devid,accid,accname,notes,dc,dmny,cmny,usr) values('" & Replace(ticID, "'", "''") & "','" & Replace(dat, "'", "''") & "','" & Replace(ticKindName, "'", "''") _
                & "','" & Replace(devID, "'", "''") & "','" & Replace(accID, "'", "''") & "','" & Replace(accName, "'", "''") & "','" & notes & "'," & dc & "," & dMny & "," & cMny & ",'" & Replace(LogUsr, "'", "''") & "')", "tmp", True)
            Next
        End If
        ' tMax=1 makes ReDim create two slots, which carry the start and end dates to the report.
        tMax = 1
        ReDim TmpAry(tMax)
        TmpAry(0) = TextBox1.Text
        TmpAry(1) = TextBox2.Text
        PrintReport("C10")
        Cursor = Cursors.Default
    End Sub
End Class
