' Fills a per-user staging table, c54tmp, with one row per work record in a date range, then
' prints report "C54". On load the form caches employee, item and process names plus item/process
' routes that have a nonzero pph. The date pickers and search buttons fill the filter boxes.
' Button4 clears this user's staging rows, reads the matching maker_work rows, resolves names and
' pph from the caches, computes hours and efficiency, and inserts each row. A second pass writes
' average efficiency and vacation hours per employee and day.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC54

    Dim rsEMP As DataTable
    Dim rsPROC As DataTable
    Dim rsITEM As DataTable
    Dim rsWAY As DataTable
    Dim rstmp As DataTable
    Dim dr As DataRow()

    Dim sdat1, sdat2 As String
    Dim emID1, emID2, emSTR As String
    Dim makerSTR As String   '製令選擇條件字串
    Dim makerID As String
    Dim emID, emName, procID, procName, dat1, tim1, dat2, tim2 As String
    Dim hh, okNum, badNum, ngNum As Decimal
    Dim itemNo, itemName, wDat As String
    Dim pph, eff As Decimal

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. ab'c
    ''' becomes ab''c; appending "" turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(s & "", "'", "''")
    End Function

    ''' <summary>
    ''' Passes each cached table to CloseRS and then disposes the form.
    ''' </summary>
    Private Sub FrmC54_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseRS(rsEMP)
        Call CloseRS(rsPROC)
        Call CloseRS(rsITEM)
        Call CloseRS(rstmp)
        Call CloseRS(rsWAY)
        Call Me.Dispose()
    End Sub

    Private Sub FrmC54_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Routes with pph 0 are left out here, so such an item/process pair finds no match later
        ' and gets pph 0 and efficiency 0.
        rsWAY = SqlqueryW("select * from item_way where pph<>0", "lc", True)
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        rsITEM = SqlqueryW("select id,name from item_bas", "lc", True)
        rsPROC = SqlqueryW("select id,name from proc_bas", "lc", True)

        ' Both date boxes start at SysDat's value; the CloseUp handlers below replace them with
        ' the picked date run through StDat.
        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(CStr(DateTimePicker1.Value.Date))
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(CStr(DateTimePicker2.Value.Date))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmFind As New FrmFindEmp

        frmFind.ShowDialog()

        ' A tMax of 0 or more is taken as a selection; TmpAry(0) is padded to five characters by
        ' FixLenW so Button4 can cut the id back out with Left(…, 5).
        If tMax >= 0 Then
            TextBox3.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmFind As New FrmFindEmp

        frmFind.ShowDialog()

        If tMax >= 0 Then
            TextBox4.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmFind As New FrmFindMaker

        frmFind.ShowDialog()

        If tMax >= 0 Then
            TextBox5.Text = TmpAry(0)
        End If
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        dat1 = StDat(TextBox1.Text)
        dat2 = StDat(TextBox2.Text)

        ' Takes the first five characters because Button1 and Button2 write the padded id, then a
        ' space and the name; Trim drops the padding.
        emID1 = Trim(Microsoft.VisualBasic.Left(TextBox3.Text, 5))
        emID2 = Trim(Microsoft.VisualBasic.Left(TextBox4.Text, 5))
        makerID = TextBox5.Text

        emSTR = ""
        ' The employee range is inclusive and compares ids as text, so for example '10' sorts
        ' before '9'.
        If CheckBox1.Checked Then emSTR = " and maker_work.emid>='" & SqlStr(emID1) & "' and maker_work.emid<='" & SqlStr(emID2) & "'"

        makerSTR = ""
        If CheckBox2.Checked Then makerSTR = " and maker_work.makerid='" & SqlStr(makerID) & "'"

        ' 清除暫存檔內容
        SqlqueryW("delete from c54tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)

        Dim rs As DataTable
        Dim rsMaker As DataTable
        Dim aveEff As Decimal
        Dim vacWh As Decimal

        '先載入所有該日期以後的相關製令基本資料
        rsMaker = SqlqueryW("select id,itemno from maker_main where id in (select makerid from maker_work where wdat>='" & SqlStr(dat1) & "' and wdat<='" & SqlStr(dat2) & "'" & emSTR & makerSTR & ")", "lc", True)

        ' Uses the same date and filter clauses as the order query above, so each makerid here
        ' that exists in maker_main has a row in rsMaker.
        rs = SqlqueryW("select * from maker_work where wdat>='" & SqlStr(dat1) & "' and wdat<='" & SqlStr(dat2) & "'" & emSTR & makerSTR, "lc", True)
        ' With no matching rows the loop is skipped, but the second pass and the report still run.
        If rs.Rows.Count > 0 Then

            '設定進度列
            PB1.Minimum = 0
            ' Maximum equals the row count, so one increment per row ends exactly at Maximum.
            PB1.Maximum = rs.Rows.Count
            PB1.Value = 0
            Me.Cursor = Cursors.WaitCursor

            For i As Integer = 0 To rs.Rows.Count - 1
                PB1.Value = PB1.Value + 1

                emID = Trim(rs.Rows(i).Item("emid") & "")
                emName = ""
                If rsEMP.Rows.Count > 0 Then
                    ' Each lookup takes the first matching row; an id missing from the cache
                    ' leaves the name empty instead of failing.
                    dr = rsEMP.Select("id='" & emID & "'")
                    If dr.Count > 0 Then
                        emName = Trim(dr(0).Item("name") & "")
                    End If

                End If
                makerID = Trim(rs.Rows(i).Item("makerid") & "")

                '查製令的品號
                itemNo = ""
                itemName = ""
                If rsMaker.Rows.Count > 0 Then
                    dr = rsMaker.Select("id='" & makerID & "'")
                    If dr.Count > 0 Then
                        itemNo = Trim(dr(0).Item("itemno") & "")
                    End If
                End If
                ' The item name is looked up only when the order yielded an item number.
                If itemNo <> "" Then
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & itemNo & "'")
                        If dr.Count > 0 Then
                            itemName = Trim(dr(0).Item("name") & "")
                        End If
                    End If
                End If

                procID = Trim(rs.Rows(i).Item("procid") & "")
                procName = ""
                If rsPROC.Rows.Count > 0 Then
                    dr = rsPROC.Select("id='" & procID & "'")
                    If dr.Count > 0 Then
                        procName = Trim(dr(0).Item("name") & "")
                    End If
                End If

                wDat = Trim(rs.Rows(i).Item("wDat") & "")
                ' dat1 and dat2 held the query range above; from here they hold each row's start
                ' and end dates, and the range is not read again.
                dat1 = Trim(rs.Rows(i).Item("dat1") & "")
                tim1 = Trim(rs.Rows(i).Item("tim1") & "")
                dat2 = Trim(rs.Rows(i).Item("dat2") & "")
                tim2 = Trim(rs.Rows(i).Item("tim2") & "")
                okNum = UnMnyC(rs.Rows(i).Item("oknum"), 2)
                badNum = UnMnyC(rs.Rows(i).Item("badnum"), 2)
                ngNum = UnMnyC(rs.Rows(i).Item("ngnum"), 2)

                '計算工時
                hh = GetDifMin2(emID, wDat, dat1, tim1, dat2, tim2, "H")

                '查每人工時
                pph = 0
                If rsWAY.Rows.Count > 0 Then
                    ' pph must match both the item number and the process; without a match pph
                    ' stays 0.
                    dr = rsWAY.Select("itemno='" & itemNo & "' and procid='" & procID & "'")
                    If dr.Count > 0 Then
                        pph = UnMnyC(dr(0).Item("pph"), 2)
                    End If
                End If

                ' 計算效率%
                eff = 0
                ' Efficiency is good quantity over expected quantity, e.g. okNum 300, hh 8, pph 50
                ' gives 300 / 400 × 100 = 75. The guard avoids dividing by zero hours or zero pph.
                If hh * pph <> 0 And okNum <> 0 Then eff = UnMnyC(okNum / (hh * pph) * 100, 2)

                ' 新增欄位之內容
                SqlqueryW("insert into c54tmp(emid,emname,makerid,itemno,itemname,procid,procname,wdat,dat1,tim1,dat2,tim2," & _
                "hh,oknum,badnum,ngnum,usr,pph,eff) values('" & SqlStr(emID) & "','" & SqlStr(emName) & "','" & SqlStr(makerID) & "','" & SqlStr(itemNo) & "','" & SqlStr(itemName) & "','" & _
                SqlStr(procID) & "','" & SqlStr(procName) & "','" & SqlStr(wDat) & "','" & SqlStr(dat1) & "','" & SqlStr(tim1) & "','" & SqlStr(dat2) & "','" & SqlStr(tim2) & "'," & _
                hh & "," & okNum & "," & badNum & "," & ngNum & ",'" & SqlStr(LogUsr) & "'," & pph & "," & eff & ")", "tmp", True)
            Next
        End If

        ' DISTINCT applies to the emid/wdat pair, so each employee-day comes back once, and the
        ' update sets aveEff and vacWh on all of that pair's rows for this user.
        rs = SqlqueryW("select distinct(emid) as emid,wdat from c54tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1
                emID = Trim(rs.Rows(i).Item("emID") & "")
                wDat = Trim(rs.Rows(i).Item("wdat") & "")
                ' Passes the same rsWAY cache, so the average uses the pph values used above.
                aveEff = GetEmpAveEff(emID, wDat, rsWAY)
                vacWh = GetEmpVacHH(emID, wDat)
                ' 儲存欄位之內容
                SqlqueryW("update c54tmp set aveEff=" & aveEff & ",vacWh=" & vacWh & " where emid='" & SqlStr(emID) & "' and wdat='" & SqlStr(wDat) & "' and usr='" & SqlStr(LogUsr) & "'", "tmp", True)

            Next
        End If

        ' Restores the cursor whether or not the loop set it to wait.
        Me.Cursor = Cursors.Default

        ' Printing comes last, after every staging row for this user has been inserted and
        ' updated.
        Call PrintReport("C54")
    End Sub

End Class
