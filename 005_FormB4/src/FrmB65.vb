' Builds two balance reports: a receivable report per customer and a payable report per company,
' each over an ID range and a date range. On load, all four date boxes are filled with the shared
' system date. Date pickers and lookup dialogs write into the text boxes, and the report buttons
' read only those boxes. Button2 and Button6 first delete the current user's rows from a temp
' table. They then compute each party's earlier balance and in-range movement, insert one row per
' party, and call PrintReport last, once the table is filled.
Imports LCDLL.Class1

Public Class FrmB65
    ''' <summary>
    ''' Disposing on close means this instance cannot be shown again; callers need a new FrmB65 each
    ''' time.
    ''' </summary>
    Private Sub FrmB65_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub FrmB65_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With untouched fields, both ranges start and end on the same system date, so a report
        ' covers one day.
        TextBox1.Text = LCDLL.Class1.SysDat
        TextBox2.Text = LCDLL.Class1.SysDat

        TextBox5.Text = LCDLL.Class1.SysDat
        TextBox6.Text = LCDLL.Class1.SysDat

    End Sub
    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        ' Value.Date drops the time part before StDat formats it; Button2 reads TextBox1, not the
        ' picker.
        TextBox1.Text = StDat(DateTimePicker1.Value.Date)
    End Sub
    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(DateTimePicker2.Value.Date)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FrmFind As New LCDLL.FrmFindCus
        FrmFind.ShowDialog()
        ' The dialog reports its choice through shared tMax and TmpAry; a negative tMax leaves the
        ' box unchanged. The ID is padded to 10 characters so Left(...,10) in Button2 recovers it
        ' before the name.
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 10) + " " + TmpAry(1)
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim S0, S1, S2, TmpID, TmpName, TmpDat As String
        Dim dMny0, dMny1, dMny2, dMny3, dMny4, dMny5, dMny6, dMny7 As Decimal
        Dim dMon, sMin, sMax As String
        Dim I, rsCnt As Int32

        Dim rsTmp, rsTmp1 As DataTable
        Dim dMny8, dMny9, dMny10 As Decimal

        Dim aData(,) As String = Nothing
        S1 = StDat(TextBox1.Text)
        S2 = StDat(TextBox2.Text)

        ' The code appends "/01" to sMin and parses it, so StDat output is taken to begin with a
        ' seven-character year/month prefix. If S1 falls in month M, dMon is the prefix of month
        ' M-1.
        sMin = Microsoft.VisualBasic.Left(S1, 7)
        sMax = Microsoft.VisualBasic.Left(S2, 7)
        dMon = Microsoft.VisualBasic.Left(StDat(DateAdd(DateInterval.Month, -1, CDate(sMin + "/01"))), 7)

        ' The two IDs bound an inclusive string comparison on cus_bas.id, not a numeric one.
        TmpID = Trim(Microsoft.VisualBasic.Left(TextBox3.Text, 10))
        S0 = Trim(Microsoft.VisualBasic.Left(TextBox4.Text, 10))
        Cursor = Cursors.WaitCursor
        AppDoEvents(0)
        ' Only this user's rows are cleared, so reruns don't duplicate rows and other users'
        ' report data is kept.
        SqlqueryW("delete from b65tmp where usr='" + Replace(LogUsr, "'", "''") + "'", "tmp", True)
        rsTmp = SqlqueryW("select id,name from cus_bas where id>='" + Replace(TmpID, "'", "''") + "' and id<='" + Replace(S0, "'", "''") + "'", "lc", True)
        If rsTmp.Rows.Count > 0 Then
            PB1.Minimum = 0
            ' The bar maximum equals the customer count, and each loop pass adds one, so it never
            ' exceeds Maximum.
            PB1.Maximum = rsTmp.Rows.Count
            PB1.Value = 0
            For I = 0 To rsTmp.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                TmpID = Trim(rsTmp.Rows(I).Item("id") & "")
                TmpName = Trim(rsTmp.Rows(I).Item("name") & "")
                dMny8 = 0
                ' Earlier totals end the day before S1, so the start date is counted only in the
                ' period figures.
                TmpDat = StDat(DateAdd(DateInterval.Day, -1, CDate(S1)))
                GetSrecMny("0001/01/01", TmpDat, aData, rsCnt, TmpID, True)
                ' The loop runs to rsCnt inclusive, treating rsCnt as the last row index filled in
                ' aData; column 14 holds the summed amount.
                For J As Int32 = 0 To rsCnt
                    dMny8 += UnMnyC(aData(J, 14), 2)
                Next

                dMny2 = 0
                GetSrecMny(S1, S2, aData, rsCnt, TmpID, True)
                For J As Int32 = 0 To rsCnt
                    dMny2 += UnMnyC(aData(J, 14), 2)
                Next

                dMny4 = 0
                ' Tickets are filtered by month, not by day: everything up to the month before the
                ' range's first month counts as earlier.
                rsTmp1 = SqlqueryW("select sum(tickmny) as tickmny from tickout_bas where cusid='" + Replace(TmpID, "'", "''") + "' and mon<='" + Replace(Microsoft.VisualBasic.Left(dMon, 7), "'", "''") + "'", "lc", True)
                ' An aggregate without GROUP BY returns one row even with no matches, so this
                ' check always passes; the empty case is left to UnMnyC.
                If rsTmp1.Rows.Count > 0 Then
                    dMny4 = UnMnyC(rsTmp1.Rows(0).Item("tickmny"), 2)
                End If
                CloseRS(rsTmp1)
                dMny3 = 0
                rsTmp1 = SqlqueryW("select sum(tickmny) as tickmny from tickout_bas where cusid='" + Replace(TmpID, "'", "''") + "' and mon>='" + Replace(Microsoft.VisualBasic.Left(sMin, 7), "'", "''") + "' and mon<='" + Replace(Microsoft.VisualBasic.Left(sMax, 7), "'", "''") + "'", "lc", True)
                If rsTmp1.Rows.Count > 0 Then
                    dMny3 = UnMnyC(rsTmp1.Rows(0).Item("tickmny"), 2)
                End If
                CloseRS(rsTmp1)
                dMny7 = GetSaMny(TmpID, "0001/01/01", TmpDat)
                dMny1 = GetSaMny(TmpID, S1, S2)
                ' Earlier balance = earlier receivable − earlier tickets − earlier GetSaMny; the
                ' period balance carries it forward. Example: 1000−300−200 = 500, then
                ' 500+400−100−50 = 750.
                dMny5 = dMny8 - dMny4 - dMny7
                dMny0 = dMny5 + dMny2 - dMny3 - dMny1

                dMny9 = 0
                ' Prepayment figures ignore the date range and the ID's earlier balance: all
                ' kind=1 checkout sums minus all prepaid POS items for this customer.
                rsTmp1 = SqlqueryW("select sum(mny2) as mny2 from checkout_bas where cusid='" + Replace(TmpID, "'", "''") + "' and kind=1", "lc", True)
                If rsTmp1.Rows.Count > 0 Then
                    dMny9 = UnMnyC(rsTmp1.Rows(0).Item("mny2"), 2)
                End If
                CloseRS(rsTmp1)

                dMny10 = 0
                rsTmp1 = SqlqueryW("select sum(pos_out_item.mny) as mny from pos_out_item,pos_out_main where pos_out_main.cusid='" + Replace(TmpID, "'", "''") + "' and pos_out_main.id=pos_out_item.id and pos_out_item.prepay=1", "lc", True)
                If rsTmp1.Rows.Count > 0 Then
                    dMny10 = UnMnyC(rsTmp1.Rows(0).Item("mny"), 2)
                End If
                CloseRS(rsTmp1)

                dMny6 = dMny9 - dMny10

                ' Column mapping: uptotal/uprec/updif are earlier receivable, tickets and balance;
                ' nowTotal/nowRec/nowDif are the period equivalents. saMny/upSaMny are period and
                ' earlier GetSaMny, and the prePay columns hold dMny9, dMny10 and their
                ' difference.
                SqlqueryW("insert into b65tmp(dat1,dat2,cusid,cusname,uptotal,uprec,updif,nowTotal,nowRec,nowDif,usr,saMny,prePayMny,prePayItemMny,prePayDif,upSaMny) values('" + _
                                Replace(S1, "'", "''") + "','" + Replace(S2, "'", "''") + "','" + Replace(TmpID, "'", "''") + "','" + _
                                 Replace(TmpName, "'", "''") + "'," + CStr(dMny8) + "," + CStr(dMny4) + "," + _
                                 CStr(dMny5) + "," + CStr(dMny2) + "," + CStr(dMny3) + "," + _
                                 CStr(dMny0) + ",'" + Replace(LogUsr, "'", "''") + "'," + _
                                 CStr(dMny1) + "," + CStr(dMny9) + "," + CStr(dMny10) + "," + CStr(dMny6) + "," + CStr(dMny7) + ")", "tmp", True)
            Next
        End If
        ' PrintReport runs even when no customers matched, so it then reads an empty set for this
        ' user.
        CloseRS(rsTmp)
        Cursor = Cursors.Default
        PrintReport("B65")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim FrmFind As New LCDLL.FrmFindCus
        FrmFind.ShowDialog()
        If tMax >= 0 Then
            TextBox4.Text = FixLenW(TmpAry(0), 10) + " " + TmpAry(1)
        End If
    End Sub
    Private Sub DateTimePicker3_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.CloseUp
        TextBox5.Text = StDat(DateTimePicker3.Value.Date)
    End Sub
    Private Sub DateTimePicker4_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker4.CloseUp
        TextBox6.Text = StDat(DateTimePicker4.Value.Date)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim FrmFind As New LCDLL.FrmFindComp
        FrmFind.ShowDialog()
        If tMax >= 0 Then
            TextBox7.Text = FixLenW(TmpAry(0), 10) + " " + TmpAry(1)
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim FrmFind As New LCDLL.FrmFindComp
        FrmFind.ShowDialog()
        If tMax >= 0 Then
            TextBox8.Text = FixLenW(TmpAry(0), 10) + " " + TmpAry(1)
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Mirrors Button2 for companies: payments come from GetSpayMny column 10, tickets from
        ' tickin_bas, and deductions from GetPrMny, with no prepayment part.
        Dim S0, S1, S2, TmpID, TmpName, TmpDat As String
        Dim dMny0, dMny1, dMny2, dMny3, dMny4, dMny5, dMny6, dMny7 As Decimal
        Dim dMon, sMin, sMax As String
        Dim I, rsCnt As Int32
        Dim rsTmp, rsTmp1 As DataTable
        Dim aData(,) As String = Nothing
        S1 = StDat(TextBox5.Text)
        S2 = StDat(TextBox6.Text)
        sMin = Microsoft.VisualBasic.Left(S1, 7)
        sMax = Microsoft.VisualBasic.Left(S2, 7)
        dMon = Microsoft.VisualBasic.Left(StDat(DateAdd(DateInterval.Month, -1, CDate(sMin + "/01"))), 7)
        TmpID = Trim(Microsoft.VisualBasic.Left(TextBox7.Text, 10))
        S0 = Trim(Microsoft.VisualBasic.Left(TextBox8.Text, 10))
        Cursor = Cursors.WaitCursor
        AppDoEvents(0)
        ' Clears only this user's rows in the company temp table before refilling it.
        SqlqueryW("delete from b65btmp where usr='" + Replace(LogUsr, "'", "''") + "'", "tmp", True)
        rsTmp = SqlqueryW("select id,name from comp_bas where id>='" + Replace(TmpID, "'", "''") + "' and id<='" + Replace(S0, "'", "''") + "'", "lc", True)
        If rsTmp.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rsTmp.Rows.Count
            PB1.Value = 0
            For I = 0 To rsTmp.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                TmpID = Trim(rsTmp.Rows(I).Item("id") & "")
                TmpName = Trim(rsTmp.Rows(I).Item("name") & "")
                dMny4 = 0
                TmpDat = StDat(DateAdd(DateInterval.Day, -1, CDate(S1)))
                ' The earlier window runs from the earliest date to the day before S1, so S1
                ' itself falls only in the period sums.
                GetSpayMny("0001/01/01", TmpDat, aData, rsCnt, TmpID)
                For J As Int32 = 0 To rsCnt
                    dMny4 += UnMnyC(aData(J, 10), 2)
                Next

                dMny2 = 0
                ' The earlier ticket total covers months up to dMon, matching the month-based
                ' split used for customers.
                rsTmp1 = SqlqueryW("select sum(tickmny) as tickmny from tickin_bas where compid='" + Replace(TmpID, "'", "''") + "' and mon<='" + Replace(Microsoft.VisualBasic.Left(dMon, 7), "'", "''") + "'", "lc", True)
                If rsTmp1.Rows.Count > 0 Then
                    dMny2 = UnMnyC(rsTmp1.Rows(0).Item("tickmny"), 2)
                End If
                CloseRS(rsTmp1)
                dMny1 = 0
                GetSpayMny(S1, S2, aData, rsCnt, TmpID)
                For J As Int32 = 0 To rsCnt
                    dMny1 += UnMnyC(aData(J, 10), 2)
                Next

                dMny3 = 0
                rsTmp1 = SqlqueryW("select sum(tickmny) as tickmny from tickin_bas where compid='" + Replace(TmpID, "'", "''") + "' and mon>='" + Replace(Microsoft.VisualBasic.Left(sMin, 7), "'", "''") + "' and mon<='" + Replace(Microsoft.VisualBasic.Left(sMax, 7), "'", "''") + "'", "lc", True)
                If rsTmp1.Rows.Count > 0 Then
                    dMny3 = UnMnyC(rsTmp1.Rows(0).Item("tickmny"), 2)
                End If
                CloseRS(rsTmp1)
                dMny6 = GetPrMny(TmpID, "0001/01/01", TmpDat)
                dMny5 = GetPrMny(TmpID, S1, S2)
                ' Earlier balance = earlier payments − earlier tickets − earlier GetPrMny. The
                ' period balance = that + period payments − period tickets − period GetPrMny.
                dMny7 = dMny4 - dMny2 - dMny6
                dMny0 = dMny7 + dMny1 - dMny3 - dMny5
                ' dat2 stores the end month's prefix with "/31" appended, not S2, so the row shows
                ' the end month rather than the chosen end day.
                SqlqueryW("insert into b65btmp(dat1,dat2,compid,compname,uptotal,uppay,updif,nowTotal,nowpay,nowDif,usr,prMny,upPrMny) values('" + _
                                Replace(S1, "'", "''") + "','" + Replace(sMax, "'", "''") + "/31','" + Replace(TmpID, "'", "''") + "','" + Replace(TmpName, "'", "''") + "'," + CStr(dMny4) + "," + CStr(dMny2) + "," + CStr(dMny7) + "," + CStr(dMny1) + "," + CStr(dMny3) + "," + CStr(dMny0) + ",'" + Replace(LogUsr, "'", "''") + "'," + CStr(dMny5) + "," + CStr(dMny6) + ")", "tmp", True)
            Next
        End If
        CloseRS(rsTmp)
        Cursor = Cursors.Default
        ' Printing follows the insert loop, so report B65B reads the rows written above.
        PrintReport("B65B")
    End Sub
End Class
