' Collects order lines chosen by one of three radio-button filters, expands each line through
' GetBom into component quantities, and totals them per item number in DGV1, along with balance
' figures taken from blnAry and haveAry. Button6 fills those two arrays and then calls RunData2.
' RunData2 writes the grid rows into c08tmp under LogUsr and calls PrintReport("C08") with a
' caption in TmpAry(0). Load must run first, because rsITEM and rsCUS serve as the in-memory
' lookup tables for names. Button1 exchanges its result with FrmFindTic through the shared tMax
' and TmpAry.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmC08
    ''' <summary>
    ''' rsITEM and rsCUS are loaded once and queried with Select on each run, while rs1 is replaced
    ''' by every run's order query.
    ''' </summary>
    Private rs1 As DataTable, rsCUS As DataTable, rstmp As DataTable, rsITEM As DataTable
    Private dr() As DataRow
    Private ticDat1 As String, ticDat2 As String, tic As String, mainID As String
    Private ticNum As Decimal
    Private okKey As Boolean
    Private num As Decimal, itemNo As String, itemName As String, keyName As String, ticItemNo As String
    Private haveKey As Boolean
    Private txt As String, ticNo As String, ticDat As String, cusID As String, cusName As String
    Private odrTXT As String
    Private bln As Decimal, haveNum As Decimal, haveBln As Decimal
    ''' <summary>
    ''' These are two-dimensional string arrays addressed as (row, column). Each Max field holds the
    ''' last valid row index, so -1 means empty and loops written as For 0 To Max then do nothing.
    ''' </summary>
    Private blnAry(,) As String, blnMax As Long, bomAry(,) As String, bomMax As Long, haveAry(,) As String, haveMax As Long


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New FrmFindTic
        frm.ShowDialog()
        ' The order number is taken from the shared TmpAry only when tMax shows at least one
        ' entry.
        If tMax >= 0 Then TextBox5.Text = TmpAry(0)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cursor = Cursors.WaitCursor


        ' tic must be set before RunData2, because the order-number query uses it.
        tic = Trim(TextBox5.Text)

        ' txt becomes the report caption through TmpAry(0). It stays empty when no radio button is
        ' checked.
        txt = ""
        If RadioButton1.Checked = True Then
            txt = "未出訂單：" & TextBox1.Text & "~" & TextBox2.Text
        ElseIf RadioButton2.Checked = True Then
            txt = "原始訂單：" & TextBox3.Text & "~" & TextBox4.Text
        ElseIf RadioButton3.Checked = True Then
            txt = "訂單號碼：" & TextBox5.Text
        End If

        ' blnAry is filled first because GetForcastBln receives blnAry and blnMax as inputs when
        ' it builds haveAry.
        GetBLN(SysDat, blnAry, blnMax)
        GetForcastBln(SysDat, haveAry, haveMax, Nothing, -1, blnAry, CInt(blnMax), Nothing, -1)

        RunData2()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The pickers write a StDat-formatted date into text boxes that can still be edited by hand,
    ''' so RunData2 checks them again.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = StDat(DateTimePicker1.Value.Date)
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox2.Text = StDat(DateTimePicker2.Value.Date)
    End Sub

    Private Sub DateTimePicker3_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker3.CloseUp
        TextBox3.Text = StDat(DateTimePicker3.Value.Date)
    End Sub

    Private Sub DateTimePicker4_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker4.CloseUp
        TextBox4.Text = StDat(DateTimePicker4.Value.Date)
    End Sub

    ''' <summary>
    ''' Releases the four tables when the form closes.
    ''' </summary>
    Private Sub FrmC01_06_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        CloseRS(rs1)
        CloseRS(rsCUS)
        CloseRS(rstmp)
        CloseRS(rsITEM)
        Me.Dispose()
    End Sub

    Private Sub FrmC01_06_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        rsITEM = SqlqueryW("select id,name,keyname from item_bas", "lc", True)
        rsCUS = SqlqueryW("select id,name from cus_bas", "lc", True)

        TextBox1.Text = SysDat()
        TextBox2.Text = SysDat()
        TextBox3.Text = SysDat()
        TextBox4.Text = SysDat()
    End Sub

    Private Sub RunData2()
        SetDGV1()
        ' Removes this user's earlier rows from c08tmp so the report sees only the current run.
        ' Quotes in LogUsr are doubled.
        SqlqueryW("delete from c08tmp where usr='" & Replace(LogUsr, "'", "''") & "'", "tmp", True)
        If RadioButton1.Checked = True Then
            ticDat1 = StDat(TextBox1.Text)
            ticDat2 = StDat(TextBox2.Text)
            ' An invalid date stops the run before any query, so the grid stays empty and nothing
            ' is printed.
            If ticDat1 = "" Or ticDat2 = "" Then MsgBox("日期格式錯誤", MsgBoxStyle.Exclamation) : Exit Sub
            ' Remaining quantity is num minus outnum. Only lines with something left and an order
            ' whose clos is 0 or null are counted.
            rs1 = SqlqueryW("select tic_item.*,tic_item.num-tic_item.outnum as ticnum1,tic_main.cusid from tic_item,tic_main where tic_item.ticdat>='" & ticDat1 & "' and tic_item.ticdat<='" & ticDat2 & "' and (tic_item.num>tic_item.outnum) and tic_item.id=tic_main.id and (tic_main.clos=0 or tic_main.clos is null)", "lc", True)
        ElseIf RadioButton3.Checked = True Then
            ' Selecting by order id applies no closed or remaining filter, so lines with zero
            ' remaining can be included.
            rs1 = SqlqueryW("select tic_item.*,tic_item.num-tic_item.outnum as ticnum1,tic_main.cusid from tic_item,tic_main where tic_item.id='" & Replace(tic, "'", "''") & "' and tic_item.id=tic_main.id", "lc", True)
        ElseIf RadioButton2.Checked = True Then
            ticDat1 = StDat(TextBox3.Text)
            ticDat2 = StDat(TextBox4.Text)
            If ticDat1 = "" Or ticDat2 = "" Then MsgBox("日期格式錯誤", MsgBoxStyle.Exclamation) : Exit Sub
            ' The original-order mode uses the full ordered num and ignores outnum and clos.
            rs1 = SqlqueryW("select tic_item.*,tic_item.num as ticnum1,tic_main.cusid from tic_item,tic_main where tic_item.ticdat>='" & ticDat1 & "' and tic_item.ticdat<='" & ticDat2 & "' and tic_item.id=tic_main.id", "lc", True)
        End If
        If rs1.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = rs1.Rows.Count
            PB1.Value = 0
            Cursor = Cursors.WaitCursor
            For i = 0 To rs1.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                ticNo = Trim(rs1.Rows(i)("id") & "")
                cusID = Trim(rs1.Rows(i)("cusid") & "")
                cusName = ""
                If rsCUS.Rows.Count > 0 Then
                    dr = rsCUS.Select("id='" & cusID & "'")
                    If dr.Count > 0 Then
                        cusName = Trim(dr(0)("name") & "")
                    End If
                End If
                ticDat = Trim(rs1.Rows(i)("ticdat") & "")

                ticNum = UnMnyC(rs1.Rows(i)("ticnum1"), 2)

                mainID = Trim(rs1.Rows(i)("itemno") & "")

                ' bomMax is reset before each call, so a line with no BOM rows leaves it negative
                ' instead of reusing the previous line's count.
                bomMax = -1
                ' Column 3 of bomAry is added as it stands, without being scaled by ticNum here.
                ' Column 4 supplies the name.
                GetBom(mainID, bomAry, bomMax, "CHILD", True, ticNum, 0)

                ' With no child rows, the ordered item itself is counted at its order quantity.
                If bomMax < 0 Then
                    itemNo = mainID
                    num = ticNum
                    itemName = ""
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & mainID & "'")
                        If dr.Count > 0 Then itemName = Trim(dr(0)("name") & "")
                    End If
                    haveKey = False
                    ' Rows are merged by item number through a linear search. For example, lines
                    ' of 5 and 3 for the same item give one row with num 8.
                    For j = 0 To DGV1.RowCount - 1
                        If DGV1("itemno", j).Value = itemNo Then
                            DGV1("num", j).Value = UnMnyC(DGV1("num", j).Value, 2) + num
                            haveKey = True
                            Exit For
                        End If
                    Next
                    If haveKey = False Then
                        bln = 0
                        ' bln and haveBln are looked up only when a row is first created, using
                        ' the first match in column 0, or 0 when there is none.
                        For j = 0 To blnMax
                            If blnAry(j, 0) = itemNo Then
                                bln = UnMnyC(blnAry(j, 1), 2)
                                Exit For
                            End If
                        Next
                        haveBln = 0
                        For j = 0 To haveMax
                            If haveAry(j, 0) = itemNo Then
                                haveBln = UnMnyC(haveAry(j, 1), 2)
                                Exit For
                            End If
                        Next

                        DGV1.Rows.Add()
                        DGV1("itemno", DGV1.RowCount - 1).Value = itemNo
                        DGV1("itemName", DGV1.RowCount - 1).Value = itemName
                        DGV1("num", DGV1.RowCount - 1).Value = num
                        DGV1("bln", DGV1.RowCount - 1).Value = bln
                        DGV1("havebln", DGV1.RowCount - 1).Value = haveBln
                    End If
                Else
                    ' Each child row merges the same way, so a component used under several
                    ' parents or orders collects into a single total.
                    For j = 0 To bomMax
                        itemNo = bomAry(j, 0)
                        num = UnMnyC(bomAry(j, 3), 2)
                        itemName = bomAry(j, 4)
                        haveKey = False
                        For k = 0 To DGV1.RowCount - 1
                            If DGV1("itemno", k).Value = itemNo Then
                                DGV1("num", k).Value = UnMnyC(DGV1("num", k).Value, 2) + num
                                haveKey = True
                                Exit For
                            End If
                        Next
                        If haveKey = False Then
                            bln = 0
                            For k = 0 To blnMax
                                If blnAry(k, 0) = itemNo Then
                                    bln = UnMnyC(blnAry(k, 1), 2)
                                    Exit For
                                End If
                            Next
                            haveBln = 0
                            For k = 0 To haveMax
                                If haveAry(k, 0) = itemNo Then
                                    haveBln = UnMnyC(haveAry(k, 1), 2)
                                    Exit For
                                End If
                            Next

                            DGV1.Rows.Add()
                            DGV1("itemno", DGV1.RowCount - 1).Value = itemNo
                            DGV1("itemName", DGV1.RowCount - 1).Value = itemName
                            DGV1("num", DGV1.RowCount - 1).Value = num
                            DGV1("bln", DGV1.RowCount - 1).Value = bln
                            DGV1("havebln", DGV1.RowCount - 1).Value = haveBln
                        End If
                    Next

                End If

            Next

            ' The second pass copies the grid into c08tmp and adds keyname from rsITEM for each
            ' item number.
            For i = 0 To DGV1.RowCount - 1
                itemNo = Trim(DGV1("itemno", i).Value)
                itemName = Trim(DGV1("itemName", i).Value)
                keyName = ""
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & itemNo & "'")
                    If dr.Count > 0 Then keyName = Trim(dr(0)("keyname") & "")
                End If
                ' The numeric cells are read back and concatenated into the SQL unquoted, while
                ' the text fields have their quotes doubled.
                num = Trim(DGV1("num", i).Value)
                bln = Trim(DGV1("bln", i).Value)
                haveBln = Trim(DGV1("havebln", i).Value)
                SqlqueryW("insert into C08tmp(itemno,itemname,num,bln,usr,haveBln,keyName) values('" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "'," & num & "," & bln & ",'" & Replace(LogUsr, "'", "''") & "'," & haveBln & ",'" & Replace(keyName, "'", "''") & "')", "tmp", True)
            Next

            Cursor = Cursors.Default

            ' TmpAry is resized to a single element holding the caption before the report runs.
            ' The report is printed only when rs1 has rows.
            tMax = 0
            ReDim TmpAry(tMax)
            TmpAry(0) = txt
            PrintReport("C08")
        End If
    End Sub

    ''' <summary>
    ''' The columns are rebuilt on every run. Their names are the keys RunData2 uses in DGV1(name,
    ''' row).
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        DGV1.Columns.Add("itemno", "料號")
        DGV1.Columns.Add("itemName", "料品名稱")
        DGV1.Columns.Add("num", "需求量")
        DGV1.Columns.Add("bln", "庫存")
        DGV1.Columns.Add("havebln", "可用量")

    End Sub

End Class
