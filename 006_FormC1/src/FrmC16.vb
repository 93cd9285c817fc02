' Builds a two-sided balance report for a month range: the left side covers account group '1' and
' the right side covers groups '2' and '3'. RunData2 walks group, then class, then subject, and
' sums voucher amounts for each subject up to the end month, optionally limited to a device-id
' range. It stages rows in two in-memory arrays, adds sub-account amounts into their parent rows,
' and appends per-class and per-group total rows. It then writes both arrays side by side into
' c16tmp for the logged-in user and calls PrintReport("C16"). The shared TmpAry/tMax pair carries
' both the device pick back from FrmFindDev and the report's header values into PrintReport.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC16
    ''' <summary>
    ''' Result tables from SqlqueryW. They are reassigned on every loop pass in RunData2 and
    ''' released through CloseRS when the form closes.
    ''' </summary>
    Dim dtAcc As DataTable
    Dim dtTmp As DataTable
    Dim dtGrp As DataTable
    Dim dtClass As DataTable

    Dim accID As String
    Dim accName As String
    Dim classID As String
    Dim className As String
    Dim grpID As String
    Dim grpName As String

    Dim devID1 As String
    Dim devID2 As String
    Dim devSTR As String

    ''' <summary>
    ''' Working values reused across RunData2's loops. mny is the current row's amount, and accDC is
    ''' the current subject's normal side, compared against acc_VoucherSub.dc.
    ''' </summary>
    Dim mny As Decimal
    Dim per As Decimal
    Dim dat1_1 As String
    Dim accDC As Integer

    Dim mainID As String

    ''' <summary>
    ''' t1 is the left side's group total and is the divisor for every percentage. t2 is the sum of
    ''' the right side's group totals. Both go to the report through TmpAry.
    ''' </summary>
    Dim t1 As Decimal
    Dim yyy_1 As String
    ''' <summary>
    ''' Amounts returned by Get3318000, which replace the ledger balance of subjects 3318000 and
    ''' 3319000 in the right-hand pass.
    ''' </summary>
    Dim mny3318000 As Decimal
    Dim mny3319000 As Decimal
    Dim t2 As Decimal

    Dim dat1 As String
    Dim dat2 As String

    Dim seq As Long

    Dim mon_1 As String

    Dim classMny As Decimal
    Dim grpMny As Decimal
    Dim sumMny As Decimal

    Dim accID2 As String
    ''' <summary>
    ''' Releases every result table the report run may still hold, then disposes the form.
    ''' </summary>
    Private Sub FrmC12_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CloseRS(dtAcc)
        CloseRS(dtTmp)
        CloseRS(dtGrp)
        CloseRS(dtClass)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both month boxes start at the first seven characters of SysDat. The other handlers expect
    ''' that yyyy/MM form because they append "/01" or "/31" to it.
    ''' </summary>
    Private Sub FrmC12_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Microsoft.VisualBasic.Left(SysDat, 7)
        TextBox2.Text = Microsoft.VisualBasic.Left(SysDat, 7)
    End Sub

    ''' <summary>
    ''' FrmFindDev returns its pick through the shared tMax/TmpAry; tMax below zero means nothing
    ''' was chosen. The id is padded by FixLenW so RunData2 can read it back as the first five
    ''' characters.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmacc As New FrmFindDev
        frmacc.ShowDialog()
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

   
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmacc As New FrmFindDev
        frmacc.ShowDialog()
        If tMax >= 0 Then
            TextBox4.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
         RunData2()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal. Appending "" turns
    ''' Nothing into an empty string first.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value & "", "'", "''")
    End Function
   
    ''' <summary>
    ''' The two staging arrays use four columns: 0 is the subject id or a marker ("隱藏", "合計", "總計"),
    ''' 1 is the display text, 2 is the shown amount including sub-accounts, and 3 is the subject's
    ''' own amount (0 on header and total rows). i and n are the last used row index of each array.
    ''' </summary>
    Private Sub RunData2()
        ' Each array holds at most 10000 rows. Going past index 9999 raises an
        ' IndexOutOfRangeException.
        Dim mData(9999, 3) As String
        Dim mData2(9999, 3) As String

        Me.Cursor = Cursors.WaitCursor

        ' "/31" is appended regardless of month length. In a text comparison, "2024/02/31" still
        ' sorts after every "2024/02/dd" value, provided dat is stored in that same form.
        dat1 = TextBox1.Text & "/01"
        dat2 = TextBox2.Text & "/31"

        ' This is the day before the start month. For example, "2024/03" becomes 2024/03/01 minus
        ' one day, which is 2024/02/29; that date closes the range of the first Get3318000 call.
        dat1_1 = StDat(DateAdd(DateInterval.Day, -1, CDate(TextBox1.Text & "/01")))

        devID1 = Trim(Microsoft.VisualBasic.Left((TextBox3.Text), 5))
        devID2 = Trim(Microsoft.VisualBasic.Left((TextBox4.Text), 5))

        devSTR = ""

        ' With the box checked, devSTR adds an inclusive device-id range to both balance
        ' subqueries. Unchecked, the string stays empty, and Get3318000 receives "" to "ZZZ"
        ' instead of the text box values.
        If CheckBox1.Checked = True Then
            devSTR = " and acc_VoucherSub.devid>='" & SqlStr(devID1) & "' and acc_VoucherSub.devid<='" & SqlStr(devID2) & "'"
        Else
            devID1 = ""
            devID2 = "ZZZ"
        End If

        mon_1 = Microsoft.VisualBasic.Left(dat1_1, 7)

        ' Only this user's staged rows are cleared, so runs by other users keep their rows in
        ' c16tmp.
        SqlqueryW("delete from c16tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)
        
        Dim i As Long = -1
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim h As Long

        dtGrp = SqlqueryW("select * from acc_Group where id='1' order by id", "lc", True) '收入類
        If dtGrp.Rows.Count > 0 Then
            For k = 0 To dtGrp.Rows.Count - 1
                grpID = Trim(dtGrp.Rows(k).Item("id") & "")
                grpName = Trim(dtGrp.Rows(k).Item("name") & "")

                accID = ""
                accName = grpName

                grpMny = 0
                mny = 0
                ' A group header row with no amount. Its "隱藏" marker always passes the insert
                ' filter later.
                i = i + 1
                mData(i, 0) = "隱藏"
                mData(i, 1) = accName
                mData(i, 2) = mny
                mData(i, 3) = 0

                dtClass = SqlqueryW("select * from acc_Class where grpid='" & grpID & "' order by id", "lc", True)
                If dtClass.Rows.Count > 0 Then
                    For j = 0 To dtClass.Rows.Count - 1
                        classID = Trim(dtClass.Rows(j).Item("id") & "")
                        className = Trim(dtClass.Rows(j).Item("name") & "")

                        classMny = 0

                        accID = ""
                        accName = Space(4) & "(" & classID & ")" & className & "："
                        mny = 0
                        i = i + 1
                        mData(i, 0) = "隱藏"
                        mData(i, 1) = accName
                        mData(i, 2) = mny
                        mData(i, 3) = 0

                        ' Subjects come in id order. The rollup below only searches rows already
                        ' added, so a parent row must appear before its sub-accounts. The progress
                        ' bar restarts for every class.
                        dtAcc = SqlqueryW("select * from acc_subject where classid='" & classID & "' order by id", "lc", True)
                        If dtAcc.Rows.Count > 0 Then
                            PB1.Minimum = 0
                            PB1.Maximum = dtAcc.Rows.Count
                            PB1.Value = 0
                            For m = 0 To dtAcc.Rows.Count - 1
                                PB1.Value = PB1.Value + 1
                                accID = Trim(dtAcc.Rows(m).Item("id"))
                                mainID = Trim(dtAcc.Rows(m).Item("mainid") & "")
                                accName = Space(8) & accID & " " & Trim(dtAcc.Rows(m).Item("name"))
                                If mainID <> "" Then
                                    accName = Space(12) & accID & " " & Trim(dtAcc.Rows(m).Item("name"))
                                End If
                                ' UnMnyW turns the subject's dc column into the number that both
                                ' subqueries compare against acc_VoucherSub.dc.
                                accDC = UnMnyW(dtAcc.Rows(m).Item("dc"))

                                mny = 0
                                ' The balance is the sum on the subject's own side minus the sum
                                ' on every other side, over all vouchers up to dat2. For example,
                                ' with dc=1, a total of 500 on side 1 and 200 on other sides gives
                                ' 300. ifnull makes a subject with no vouchers give 0 rather than
                                ' NULL.
                                dtTmp = SqlqueryW("select A.mny-B.mny as mny from (select ifnull(sum(acc_VoucherSub.mny),0) as mny from acc_VoucherSub,acc_Vouchermain where acc_Vouchermain.dat<='" & SqlStr(dat2) & "' and acc_VoucherSub.id=acc_Vouchermain.id and acc_VoucherSub.accid='" & SqlStr(accID) & "' and acc_VoucherSub.dc=" & accDC & devSTR & ") A,(select ifnull(sum(acc_VoucherSub.mny),0) as mny from acc_VoucherSub,acc_Vouchermain where acc_Vouchermain.dat<='" & SqlStr(dat2) & "' and acc_VoucherSub.id=acc_Vouchermain.id and acc_VoucherSub.accid='" & SqlStr(accID) & "' and acc_VoucherSub.dc<>" & accDC & devSTR & ") B", "lc", True)
                                If dtTmp.Rows.Count > 0 Then mny = UnMnyC(dtTmp.Rows(0).Item("mny"), 2)
                                CloseRS(dtTmp)

                                ' For a sub-account, its amount is added to column 2 of the first
                                ' earlier row whose id equals mainID. If no row matches, nothing
                                ' is added. For example, a parent with its own 100 and children of
                                ' 30 and 20 shows 150 in column 2 and keeps 100 in column 3.
                                If mainID <> "" Then
                                    For h = 0 To i
                                        If mData(h, 0) = mainID Then
                                            mData(h, 2) = UnMnyC(mData(h, 2), 2) + mny
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Every subject's own amount counts toward the class and group
                                ' totals, sub-accounts included, so each amount is counted once
                                ' rather than through the parent's rolled-up figure.
                                classMny = classMny + mny
                                grpMny = grpMny + mny

                                ' Zero-amount sub-accounts are never staged. Zero-amount top-level
                                ' subjects are staged but dropped by the insert filter, unless the
                                ' rollup has made their column 2 nonzero.
                                If mainID <> "" And mny = 0 Then Continue For

                                i = i + 1
                                mData(i, 0) = accID
                                mData(i, 1) = accName
                                mData(i, 2) = mny
                                mData(i, 3) = mny
                            Next
                        End If

                        ' After each class come a separator row, a class total row carrying
                        ' classMny, and a blank spacer row.
                        mny = 0
                        accID = "隱藏"
                        accName = "──────────────"
                        i = i + 1
                        mData(i, 0) = accID
                        mData(i, 1) = accName
                        mData(i, 2) = mny
                        mData(i, 3) = 0

                        accID = "合計"
                        accName = Space(4) & "(" & classID & ")" & className & "合計："
                        mny = classMny
                        i = i + 1
                        mData(i, 0) = accID
                        mData(i, 1) = accName
                        mData(i, 2) = mny
                        mData(i, 3) = 0

                        accID = "隱藏"
                        accName = ""
                        mny = 0
                        i = i + 1
                        mData(i, 0) = accID
                        mData(i, 1) = accName
                        mData(i, 2) = mny
                        mData(i, 3) = 0
                    Next
                End If

                accID = "總計"
                accName = grpName & "總計："
                mny = grpMny
                i = i + 1
                mData(i, 0) = accID
                mData(i, 1) = accName
                mData(i, 2) = mny
                mData(i, 3) = 0
            Next
        End If

        ' Group '1' is the only group the first query can return, so its total becomes the
        ' percentage base.
        t1 = grpMny

        Dim n As Long = -1
        t2 = 0
        ' This pass repeats the first pass's structure into mData2. It differs in the progress bar
        ' range, the two overridden subjects, an extra blank row after each group total, and
        ' adding every group total into t2.
        dtGrp = SqlqueryW("select * from acc_Group where (id='2' or id='3') order by id", "lc", True) '資產負債類
        If dtGrp.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = dtGrp.Rows.Count + 20
            PB1.Value = 0

            ' The first call covers everything up to the day before the start month. The second
            ' covers the selected months. Each call advances the progress bar by 10, which the
            ' extra 20 in Maximum reserves.
            mny3318000 = Get3318000("0001/01/01", dat1_1, devID1, devID2)
            PB1.Value = PB1.Value + 10
            mny3319000 = Get3318000(StDat(dat1), dat2, devID1, devID2)
            PB1.Value = PB1.Value + 10

            For k = 0 To dtGrp.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                grpID = Trim(dtGrp.Rows(k).Item("id") & "")
                grpName = Trim(dtGrp.Rows(k).Item("name") & "")

                accID = grpID
                accName = grpName

                grpMny = 0
                mny = 0
                n = n + 1
                mData2(n, 0) = "隱藏"
                mData2(n, 1) = accName
                mData2(n, 2) = mny
                mData2(n, 3) = 0

                dtClass = SqlqueryW("select * from acc_Class where grpid='" & grpID & "' order by id", "lc", True)
                If dtClass.Rows.Count > 0 Then
                    For j = 0 To dtClass.Rows.Count - 1
                        classID = Trim(dtClass.Rows(j).Item("id") & "")
                        className = Trim(dtClass.Rows(j).Item("name") & "")

                        classMny = 0
                        accID = classID
                        accName = Space(4) & "(" & classID & ")" & className & "："
                        mny = 0
                        n = n + 1
                        mData2(n, 0) = "隱藏"
                        mData2(n, 1) = accName
                        mData2(n, 2) = mny
                        mData2(n, 3) = 0

                        dtAcc = SqlqueryW("select * from acc_subject where classid='" & classID & "' order by id", "lc", True)
                        If dtAcc.Rows.Count > 0 Then
                            For m = 0 To dtAcc.Rows.Count - 1
                                accID = Trim(dtAcc.Rows(m).Item("id"))
                                mainID = Trim(dtAcc.Rows(m).Item("mainid") & "")
                                accName = Space(8) & accID & " " & Trim(dtAcc.Rows(m).Item("name"))
                                If mainID <> "" Then
                                    accName = Space(12) & accID & " " & Trim(dtAcc.Rows(m).Item("name"))
                                End If
                                accDC = UnMnyW(dtAcc.Rows(m).Item("dc"))

                                mny = 0
                                dtTmp = SqlqueryW("select A.mny-B.mny as mny from (select ifnull(sum(acc_VoucherSub.mny),0) as mny from acc_VoucherSub,acc_Vouchermain where acc_Vouchermain.dat<='" & SqlStr(dat2) & "' and acc_VoucherSub.id=acc_Vouchermain.id and acc_VoucherSub.accid='" & SqlStr(accID) & "' and acc_VoucherSub.dc=" & accDC & devSTR & ") A,(select ifnull(sum(acc_VoucherSub.mny),0) as mny from acc_VoucherSub,acc_Vouchermain where acc_Vouchermain.dat<='" & SqlStr(dat2) & "' and acc_VoucherSub.id=acc_Vouchermain.id and acc_VoucherSub.accid='" & SqlStr(accID) & "' and acc_VoucherSub.dc<>" & accDC & devSTR & ") B", "lc", True)
                                If dtTmp.Rows.Count > 0 Then mny = UnMnyC(dtTmp.Rows(0).Item("mny"), 2)
                                CloseRS(dtTmp)

                                ' For these two subjects, the Get3318000 figures replace the
                                ' voucher balance. The replaced value is what feeds the parent
                                ' rollup and the totals.
                                If accID = "3318000" Then
                                    mny = mny3318000
                                End If
                                If accID = "3319000" Then
                                    mny = mny3319000
                                End If

                                If mainID <> "" Then
                                    For h = 0 To n
                                        If mData2(h, 0) = mainID Then
                                            mData2(h, 2) = UnMnyC(mData2(h, 2), 2) + mny
                                            Exit For
                                        End If
                                    Next
                                End If
                                classMny = classMny + mny
                                grpMny = grpMny + mny

                                If mainID <> "" And mny = 0 Then Continue For

                                n = n + 1
                                mData2(n, 0) = accID
                                mData2(n, 1) = accName
                                mData2(n, 2) = mny
                                mData2(n, 3) = mny
                            Next
                        End If

                        mny = 0
                        accID = "隱藏"
                        accName = "──────────────"
                        n = n + 1
                        mData2(n, 0) = accID
                        mData2(n, 1) = accName
                        mData2(n, 2) = mny
                        mData2(n, 3) = 0

                        accID = "合計"
                        accName = Space(4) & "(" & classID & ")" & className & "合計："
                        mny = classMny
                        n = n + 1
                        mData2(n, 0) = accID
                        mData2(n, 1) = accName
                        mData2(n, 2) = mny
                        mData2(n, 3) = 0

                        accID = "隱藏"
                        accName = ""
                        mny = 0
                        n = n + 1
                        mData2(n, 0) = accID
                        mData2(n, 1) = accName
                        mData2(n, 2) = mny
                        mData2(n, 3) = 0
                    Next
                End If

                accID = "總計"
                accName = grpName & "總計："
                mny = grpMny
                n = n + 1
                mData2(n, 0) = accID
                mData2(n, 1) = accName
                mData2(n, 2) = mny
                mData2(n, 3) = 0

                accID = "隱藏"
                accName = ""
                mny = 0
                n = n + 1
                mData2(n, 0) = accID
                mData2(n, 1) = accName
                mData2(n, 2) = mny
                mData2(n, 3) = 0

                ' t2 accumulates the totals of groups '2' and '3', unlike t1, which takes one
                ' group's total.
                t2 = t2 + grpMny
            Next
        End If

        ' Left-side rows are kept only if they carry an amount or one of the three markers. seq
        ' numbers the kept rows 1, 2, 3 in order.
        seq = 0
        For m = 0 To i
            accID = mData(m, 0)
            accName = mData(m, 1)
            mny = UnMnyC(mData(m, 2), 2)
            sumMny = UnMnyC(mData(m, 3), 2)

            If mny <> 0 Or accID = "隱藏" Or accID = "合計" Or accID = "總計" Then
                seq = seq + 1
                SqlqueryW("insert into c16tmp(seq,accid,accname,mny,sumMny,per,usr) values(" & seq & ",'" & SqlStr(accID) & "','" & SqlStr(accName) & "'," & mny & "," & sumMny & ",0,'" & SqlStr(LogUsr) & "')", "tmp", True)
            End If
        Next

        ' Kept right-side rows are numbered from 1 again and written into the existing row with
        ' the same seq. This places the n-th kept right-side row beside the n-th left-side row.
        seq = 0
        For m = 0 To n
            accID = mData2(m, 0)
            accName = mData2(m, 1)
            mny = UnMnyC(mData2(m, 2), 2)
            sumMny = UnMnyC(mData2(m, 3), 2)

            If mny <> 0 Or accID = "隱藏" Or accID = "合計" Or accID = "總計" Then
                seq = seq + 1
                SqlqueryW("update c16tmp set accid2='" & SqlStr(accID) & "',accname2='" & SqlStr(accName) & "',mny2=" & mny & ",summny2=" & sumMny & ",per2=0 where usr='" & SqlStr(LogUsr) & "' and seq=" & seq & "", "tmp", True)
            End If
        Next

        ' Both sides are expressed as a percentage of t1. For example, t1 = 2000 and an amount of
        ' 500 give 25. When t1 is zero, the step is skipped to avoid dividing by zero, and
        ' per/per2 keep the 0 written earlier.
        If t1 <> 0 Then
            SqlqueryW("update c16tmp set per=mny/" & t1 & "*100 where usr='" & SqlStr(LogUsr) & "' and mny<>0", "tmp", True)
            SqlqueryW("update c16tmp set per2=mny2/" & t1 & "*100 where usr='" & SqlStr(LogUsr) & "' and mny2<>0", "tmp", True)
        End If

        ' The report reads its header values from TmpAry: the two formatted totals, then the start
        ' and end months.
        tMax = 3
        ReDim TmpAry(tMax)
        TmpAry(0) = ToMnyW(t1)
        TmpAry(1) = ToMnyW(t2)
        TmpAry(2) = TextBox1.Text
        TmpAry(3) = TextBox2.Text

        PrintReport("C16")

        Me.Cursor = Cursors.Default
    End Sub
  
    ''' <summary>
    ''' The scrollbar moves the month by its value and then resets to 0. The reset fires this
    ''' handler again, and the zero check stops it there. For example, "2024/01" with a value of -1
    ''' becomes "2023/12".
    ''' </summary>
    Private Sub HScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        If HScrollBar1.Value <> 0 Then
            TextBox1.Text = Microsoft.VisualBasic.Left(StDat(DateAdd(DateInterval.Month, HScrollBar1.Value, CDate(TextBox1.Text & "/01"))), 7)
            HScrollBar1.Value = 0
        End If
    End Sub
    Private Sub HScrollBar2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar2.ValueChanged
        If HScrollBar2.Value <> 0 Then
            TextBox2.Text = Microsoft.VisualBasic.Left(StDat(DateAdd(DateInterval.Month, HScrollBar2.Value, CDate(TextBox2.Text & "/01"))), 7)
            HScrollBar2.Value = 0
        End If
    End Sub
End Class
