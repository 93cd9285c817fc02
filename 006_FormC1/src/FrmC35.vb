''' <summary>
''' Shows material availability for one item and runs a shortage calculation across all items.
''' Choosing an item from the toolbar loads its stock, work in progress, forecast balance and
''' purchases not yet received into text boxes, then fills its open orders (DGV1), open purchase
''' lines (DGV2) and a date-sorted running balance (DGV3), in that order, because the balance reads
''' the first two grids. RunData4 computes available quantity per item in DGV4 and then walks open
''' order lines by ship date. It allocates each line against that quantity, records allocations in
''' DGVTIC, and passes shortfalls through RunBOM, which expands bills of materials recursively.
''' Entering a DGV4 cell builds a per-item running balance in DGV5 from that row, DGVTIC and live
''' purchase data. The module-level fields are shared scratch state: RunBOM relies on ticNo, ticOrd
''' and ticDat set by RunData4's loop, and LoadData5 overwrites the quantities LoadData3 reads.
''' </summary>
Public Class FrmC35
    ''' <summary>
    ''' rsItem and rsCUS are loaded once when the form loads and released when it closes; rsCUS
    ''' supplies customer names for DGV1 without a query per row.
    ''' </summary>
    Dim bomDT, rsItem, rsCUS As DataTable
    ''' <summary>
    ''' Scratch result of DataTable.Select, reused by LoadData1, LoadData2 and LoadData5; only
    ''' element 0 is ever read.
    ''' </summary>
    Dim dr() As DataRow
    ''' <summary>
    ''' Each array is paired with the last valid row index, and every loop runs 0 To that index
    ''' inclusive, so -1 means empty and skips the loop. Column 0 is compared with the item number
    ''' and column 1 is read as its quantity.
    ''' </summary>
    Dim blnAry(,) As String, blnMax As Integer
    Dim actAry(,) As String, actMax As Integer
    Dim fBlnAry(,) As String, fBlnMax As Integer
    Dim cpAry(,) As String, cpMax As Integer
    Dim BomAry(,) As String, bomMax As Integer
    ''' <summary>
    ''' ticAry rows are read as column 0 order number, 1 line sequence, 2 item number and 3 demand
    ''' quantity; it is passed to GetForcastBln before LoadData1 iterates it.
    ''' </summary>
    Dim ticAry(,) As String, ticMax As Integer

    ''' <summary>
    ''' Quantities for the item currently being processed. LoadData, RunData4 and LoadData5 all
    ''' overwrite them, so whichever ran last decides what LoadData3 shows.
    ''' </summary>
    Dim itemNo As String, act, bln, cpNotIn, fBln, safeNum As Decimal
    ''' <summary>
    ''' Set while scanning a DGV4 row; True means some column from safenum onward holds a non-zero
    ''' value, so the row stays visible.
    ''' </summary>
    Dim haveKey As Boolean
    Dim itemName As String

    ''' <summary>
    ''' Per-row scratch values overwritten on each loop pass. RunBOM and DGVTicAdd read ticNo,
    ''' ticOrd and ticDat as left by the current RunData4 iteration.
    ''' </summary>
    Dim ticNo As String, ticOrd As Integer, mainID As String, ticDat As String, ticNum As Decimal, mainName As String
    Dim total, num As Decimal, cpNo As String, cpSeq As Integer, cpNum As Decimal, cpDat, unit, cusID, cusName, ticNotes As String
    Dim okNum, notNum, inNum As Decimal

    ''' <summary>
    ''' Only the "..." button acts. It opens the item picker and, when a choice comes back, takes
    ''' element 0 as the item number and element 10 as safety stock before reloading everything.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim s As String
        Dim otmp As LCDLL.FrmFindID
        s = e.ClickedItem.Text
        Select Case s
            Case "..."
                otmp = New LCDLL.FrmFindID
                otmp.ShowDialog()
                ' tMax at or above 0 is the only sign that a row was picked; otherwise the current
                ' item and grids are left unchanged.
                If LCDLL.Class1.tMax >= 0 Then
                    ToolStripTextBox1.Text = LCDLL.Class1.TmpAry(0)
                    safeNum = LCDLL.Class1.UnMnyC(LCDLL.Class1.TmpAry(10), 2)

                    TextBox4.Text = safeNum

                    ' LoadData reads the item number from ToolStripTextBox1, so the text must be
                    ' assigned before this call.
                    LoadData()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Refreshes the four quantity arrays as of SysDat, picks this item's values out of them, shows
    ''' them, and then rebuilds DGV1, DGV2 and DGV3.
    ''' </summary>
    Private Sub LoadData()
        Dim I, J, K, L As Integer
        Dim Dat As DataTable
        Me.Cursor = Cursors.WaitCursor

        ' Lookups below are exact string comparisons, so leading or trailing spaces would
        ' otherwise prevent any match.
        itemNo = Trim(ToolStripTextBox1.Text)
        ' Each call refetches the arrays; nothing is cached between item selections.
        LCDLL.Class1.GetBLN(LCDLL.Class1.SysDat, blnAry, blnMax) '期初庫存
        LCDLL.Class1.GetAct(LCDLL.Class1.SysDat, actAry, actMax) '在製
        LCDLL.Class1.GetForcastBln(LCDLL.Class1.SysDat, fBlnAry, fBlnMax, ticAry, ticMax, blnAry, blnMax, actAry, actMax) '預估庫存
        ' Open purchases are requested with the latest possible date as the cutoff.
        LCDLL.Class1.GetCpNotIN("9999/12/31", cpAry, cpMax) '採購未入

        ' Linear search in which the first matching row wins; an item missing from the array keeps
        ' 0. For example, with blnAry row ("A01","120"), item A01 gives bln = 120.
        bln = 0
        For I = 0 To blnMax
            If blnAry(I, 0) = itemNo Then
                bln = LCDLL.Class1.UnMnyC(blnAry(I, 1), 2)
                Exit For
            End If
        Next

        act = 0
        For I = 0 To actMax
            If actAry(I, 0) = itemNo Then
                act = LCDLL.Class1.UnMnyC(actAry(I, 1), 2)
                Exit For
            End If
        Next

        fBln = 0
        For I = 0 To fBlnMax
            If fBlnAry(I, 0) = itemNo Then
                fBln = LCDLL.Class1.UnMnyC(fBlnAry(I, 1), 2)
                Exit For
            End If
        Next

        cpNotIn = 0
        For I = 0 To cpMax
            If cpAry(I, 0) = itemNo Then
                cpNotIn = LCDLL.Class1.UnMnyC(cpAry(I, 1), 2)
                Exit For
            End If
        Next

        ' The decimals are shown through implicit conversion to text; TextBox4 was already set
        ' from the picker.
        TextBox1.Text = act
        TextBox2.Text = bln
        TextBox3.Text = cpNotIn

        TextBox5.Text = fBln

        ' Order matters: LoadData3 reads the rows that LoadData1 and LoadData2 have just put into
        ' DGV1 and DGV2.
        LoadData1()
        LoadData2()
        LoadData3()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a running balance for the selected item. Fixed rows for WIP, stock, consumption and
    ''' safety stock come first, then one row per DGV1 order and DGV2 purchase line, sorted by date
    ''' and summed by sign. It also runs on every TextBox6 edit and re-reads only the grids, not the
    ''' database.
    ''' </summary>
    Private Sub LoadData3()
        ' TextBox6 holds the consumption quantity typed by the user; num is reused later as the
        ' loop value.
        num = LCDLL.Class1.UnMnyC(TextBox6.Text, 2)
        SetDGV3()

        DGV3.Rows.Add()
        DGV3.Item("kind", DGV3.RowCount - 1).Value = "在製 +"
        DGV3.Item("unit", DGV3.RowCount - 1).Value = "+"
        ' The fixed rows have an empty date, which sorts before any dated text under the ascending
        ' sort below.
        DGV3.Item("dat", DGV3.RowCount - 1).Value = ""
        DGV3.Item("num", DGV3.RowCount - 1).Value = act

        DGV3.Rows.Add()
        DGV3.Item("kind", DGV3.RowCount - 1).Value = "庫存 +"
        DGV3.Item("unit", DGV3.RowCount - 1).Value = "+"
        DGV3.Item("dat", DGV3.RowCount - 1).Value = ""
        DGV3.Item("num", DGV3.RowCount - 1).Value = bln

        DGV3.Rows.Add()
        DGV3.Item("kind", DGV3.RowCount - 1).Value = "領用 -"
        DGV3.Item("unit", DGV3.RowCount - 1).Value = "-"
        DGV3.Item("dat", DGV3.RowCount - 1).Value = ""
        DGV3.Item("num", DGV3.RowCount - 1).Value = num

        DGV3.Rows.Add()
        DGV3.Item("kind", DGV3.RowCount - 1).Value = "安存 -"
        DGV3.Item("unit", DGV3.RowCount - 1).Value = "-"
        DGV3.Item("dat", DGV3.RowCount - 1).Value = ""
        DGV3.Item("num", DGV3.RowCount - 1).Value = safeNum

        ' Uses DGV1's "num" column, which holds the demand quantity from ticAry, not the
        ' outstanding order quantity in "ticnum".
        For I As Integer = 0 To DGV1.RowCount - 1
            ticNum = LCDLL.Class1.UnMnyC(DGV1.Item("num", I).Value, 2)
            ticDat = Trim(DGV1.Item("ticdat", I).Value)
            DGV3.Rows.Add()
            DGV3.Item("kind", DGV3.RowCount - 1).Value = "訂單 -"
            DGV3.Item("unit", DGV3.RowCount - 1).Value = "-"
            DGV3.Item("dat", DGV3.RowCount - 1).Value = ticDat
            DGV3.Item("num", DGV3.RowCount - 1).Value = ticNum
        Next

        For J As Integer = 0 To DGV2.RowCount - 1
            cpNum = LCDLL.Class1.UnMnyC(DGV2.Item("cpnum", J).Value, 2)
            cpDat = Trim(DGV2.Item("cpdat", J).Value)
            DGV3.Rows.Add()
            DGV3.Item("kind", DGV3.RowCount - 1).Value = "採購 +"
            DGV3.Item("unit", DGV3.RowCount - 1).Value = "+"
            DGV3.Item("dat", DGV3.RowCount - 1).Value = cpDat
            DGV3.Item("num", DGV3.RowCount - 1).Value = cpNum
        Next

        ' Dates are compared as text, so the balance is chronological only if the date strings
        ' sort lexically.
        DGV3.Sort(DGV3.Columns("dat"), System.ComponentModel.ListSortDirection.Ascending)

        ' Worked example: WIP 20, stock 100, consumption 30 and safety 10 leave 80; an order of 50
        ' then gives 30, and a later purchase of 40 gives 70. Any row whose total falls below zero
        ' turns red.
        total = 0
        For K As Integer = 0 To DGV3.RowCount - 1
            num = LCDLL.Class1.UnMnyC(DGV3.Item("num", K).Value, 2)
            unit = Trim(DGV3.Item("unit", K).Value)
            ' The hidden unit column sets the sign; any other value leaves the total unchanged for
            ' that row.
            Select Case unit
                Case "+" : total = total + num
                Case "-" : total = total - num
            End Select
            DGV3.Item("total", K).Value = total
            If total < 0 Then
                DGV3.Item("total", K).Style.ForeColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the columns as well as the rows, so each call rebuilds the layout. The unit column is
    ''' hidden but still read by the balance loop.
    ''' </summary>
    Private Sub SetDGV3()
        DGV3.Rows.Clear()
        DGV3.Columns.Clear()

        DGV3.Columns.Add("kind", "類型")
        DGV3.Columns.Add("unit", "運算元")
        DGV3.Columns.Add("dat", "日期")

        DGV3.Columns.Add("num", "數量")
        DGV3.Columns.Add("total", "結餘")

        DGV3.Columns("kind").Width = 60

        DGV3.Columns("dat").Width = 70
        DGV3.Columns("num").Width = 50
        DGV3.Columns("total").Width = 50

        DGV3.Columns("unit").Visible = False
    End Sub

    ''' <summary>
    ''' Lists the open purchase lines for itemNo, each reduced by what has already been received,
    ''' ordered by delivery date.
    ''' </summary>
    Private Sub LoadData2()
        Dim I As Integer, X As DataTable, T As DataTable
        SetDGV2()
        ' Received totals per purchase number and line sequence, fetched for all purchases and
        ' matched in memory below.
        T = LCDLL.Class1.SqlqueryW("select id,seq,sum(innum) as innum from cp_initem group by id,seq", "lc", True)

        ' Only enabled purchase headers that are not closed (0 or NULL) qualify; single quotes in
        ' the item number are doubled for the SQL literal.
        X = LCDLL.Class1.SqlqueryW("select cp_item.*,cp_main.ticnotes from cp_item,cp_main where cp_main.enable=1 and cp_main.id=cp_item.id and cp_item.itemno='" & Replace(itemNo, "'", "''") & "' and (cp_main.clos=0 or cp_main.clos is null) order by cp_item.cpdat", "lc", True)
        If X.Rows.Count > 0 Then
            For I = 0 To X.Rows.Count - 1

                DGV2.Rows.Add()
                cpNo = Trim(X.Rows(I).Item("id") & "")
                cpSeq = LCDLL.Class1.UnMnyW(X.Rows(I).Item("seq"))
                cpDat = Trim(X.Rows(I).Item("cpDat") & "")
                cpNum = LCDLL.Class1.UnMnyC(X.Rows(I).Item("num"), 2)

                inNum = 0
                If T.Rows.Count > 0 Then
                    ' Finds the received total for this purchase line; with no receipts inNum
                    ' stays 0.
                    dr = T.Select("id='" & cpNo & "' and seq=" & cpSeq & "")
                    If dr.Count Then
                        inNum = LCDLL.Class1.UnMnyC(dr(0).Item("innum"), 2)
                    End If
                End If

                ' Example: ordered 100 with 60 received leaves 40 outstanding; lines at 0 or below
                ' are not filled in.
                cpNum = cpNum - inNum

                ticNotes = Trim(X.Rows(I).Item("ticNotes") & "")

                If cpNum > 0 Then
                    DGV2.Item("cpno", DGV2.RowCount - 1).Value = cpNo
                    DGV2.Item("cpseq", DGV2.RowCount - 1).Value = cpSeq
                    DGV2.Item("cpdat", DGV2.RowCount - 1).Value = cpDat
                    DGV2.Item("cpnum", DGV2.RowCount - 1).Value = cpNum
                    DGV2.Item("ticnotes", DGV2.RowCount - 1).Value = ticNotes
                End If
            Next
        End If
        LCDLL.Class1.CloseRS(X)
    End Sub

    Private Sub SetDGV2()
        DGV2.Rows.Clear()
        DGV2.Columns.Clear()

        DGV2.Columns.Add("cpno", "採購單")
        DGV2.Columns.Add("cpseq", "序")
        DGV2.Columns.Add("cpdat", "交貨日")
        DGV2.Columns.Add("cpnum", "數量")
        DGV2.Columns.Add("ticnotes", "訂單備註")

        DGV2.Columns("cpno").Width = 80
        DGV2.Columns("cpseq").Width = 40
        DGV2.Columns("cpdat").Width = 70
        DGV2.Columns("cpnum").Width = 50
        DGV2.Columns("ticnotes").Width = 200
    End Sub

    ''' <summary>
    ''' For each ticAry entry whose item column matches itemNo, looks up the order line details and
    ''' the customer name and adds a DGV1 row.
    ''' </summary>
    Private Sub LoadData1()
        Dim I, J As Integer, X As DataTable
        SetDGV1()

        For I = 0 To ticMax
            ticNo = ticAry(I, 0)
            ticOrd = LCDLL.Class1.UnMnyW(ticAry(I, 1))
            ' num takes the demand quantity before the item test; it lands in the "num" column,
            ' which LoadData3 uses.
            num = LCDLL.Class1.UnMnyC(ticAry(I, 3), 2)
            If ticAry(I, 2) = itemNo Then
                ' Reset so that a failed lookup shows blanks and 0 rather than values from the
                ' previous row.
                mainID = ""
                mainName = ""
                ticDat = ""
                ticNum = 0
                cusID = ""
                cusName = ""

                ' First tries regular orders, matched by order number and sequence; the order
                ' quantity shown is num minus outnum, the amount still outstanding.
                X = LCDLL.Class1.SqlqueryW("select tic_main.cusid,item_bas.id,item_bas.name,tic_item.ticdat,tic_item.num,tic_item.outnum from tic_item,item_bas,tic_main where tic_item.id='" & Replace(ticNo, "'", "''") & "' and seq=" & ticOrd & " and tic_item.id=tic_main.id and tic_item.itemno=item_bas.id", "lc", True)
                If X.Rows.Count > 0 Then
                    mainID = Trim(X.Rows(0).Item("id") & "")
                    mainName = Trim(X.Rows(0).Item("name") & "")
                    ticDat = Trim(X.Rows(0).Item("ticdat") & "")
                    ticNum = LCDLL.Class1.UnMnyC(X.Rows(0).Item("num"), 2) - LCDLL.Class1.UnMnyC(X.Rows(0).Item("outnum"), 2)
                    cusID = Trim(X.Rows(0).Item("cusid") & "")
                Else
                    ' Fallback to the pos_nettic tables, matched by order number only with no
                    ' sequence. Here num is taken whole, with no shipped amount subtracted, and
                    ' only the first row is used.
                    X = LCDLL.Class1.SqlqueryW("select pos_nettic_item.*,item_bas.name as itemname,pos_nettic_main.dat,pos_nettic_main.cusid from pos_nettic_main,pos_nettic_item,item_bas where pos_nettic_item.id='" & Replace(ticNo, "'", "''") & "' and pos_nettic_main.id=pos_nettic_item.id and pos_nettic_item.itemno=item_bas.id", "lc", True)
                    If X.Rows.Count > 0 Then
                        mainID = Trim(X.Rows(0).Item("id") & "")
                        mainName = Trim(X.Rows(0).Item("itemname") & "")
                        ticDat = Trim(X.Rows(0).Item("dat") & "")
                        ticNum = LCDLL.Class1.UnMnyC(X.Rows(0).Item("num"), 2)
                        cusID = Trim(X.Rows(0).Item("cusid") & "")
                    End If
                    LCDLL.Class1.CloseRS(X)
                End If
                LCDLL.Class1.CloseRS(X)

                ' The customer name comes from the cached rsCUS table; an unknown customer id
                ' leaves the name blank.
                If rsCUS.Rows.Count > 0 Then
                    dr = rsCUS.Select("id='" & cusID & "'")
                    If dr.Count Then
                        cusName = Trim(dr(0).Item("name") & "")
                    End If
                End If

                DGV1.Rows.Add()
                DGV1.Item("ticno", DGV1.RowCount - 1).Value = ticNo
                DGV1.Item("ticord", DGV1.RowCount - 1).Value = ticOrd
                DGV1.Item("itemno", DGV1.RowCount - 1).Value = mainID
                DGV1.Item("itemname", DGV1.RowCount - 1).Value = mainName
                DGV1.Item("ticdat", DGV1.RowCount - 1).Value = ticDat
                DGV1.Item("ticnum", DGV1.RowCount - 1).Value = ticNum
                DGV1.Item("num", DGV1.RowCount - 1).Value = num
                DGV1.Item("cusid", DGV1.RowCount - 1).Value = cusID
                DGV1.Item("cusname", DGV1.RowCount - 1).Value = cusName
            End If
        Next
    End Sub

    ''' <summary>
    ''' The cusid column is hidden and kept only as data; LoadData3 reads "num" and "ticdat" from
    ''' this grid.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()

        DGV1.Columns.Add("cusid", "客戶")
        DGV1.Columns.Add("cusname", "客戶")
        DGV1.Columns.Add("ticno", "訂單")
        DGV1.Columns.Add("ticord", "項次")
        DGV1.Columns.Add("itemno", "料號")
        DGV1.Columns.Add("itemname", "料品名稱")
        DGV1.Columns.Add("ticdat", "出貨日")

        DGV1.Columns.Add("ticnum", "訂單量")
        DGV1.Columns.Add("num", "需求量")

        DGV1.Columns("cusname").Width = 80
        DGV1.Columns("ticno").Width = 80
        DGV1.Columns("ticord").Width = 40
        DGV1.Columns("itemno").Width = 120
        DGV1.Columns("itemname").Width = 200
        DGV1.Columns("ticdat").Width = 70
        DGV1.Columns("ticnum").Width = 50
        DGV1.Columns("num").Width = 50

        DGV1.Columns("cusid").Visible = False
    End Sub

    ''' <summary>
    ''' Saves the hide-zero-rows preference and releases the cached tables before the form is
    ''' disposed.
    ''' </summary>
    Private Sub FrmC35_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.C35_Checkbox1 = CheckBox1.Checked

        LCDLL.Class1.CloseRS(rsItem)
        LCDLL.Class1.CloseRS(bomDT)
        LCDLL.Class1.CloseRS(rsCUS)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Caches the item and customer masters for the life of the form and restores the saved
    ''' checkbox state.
    ''' </summary>
    Private Sub FrmC35_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        rsItem = LCDLL.Class1.SqlqueryW("select id,name from item_bas", "lc", True)
        rsCUS = LCDLL.Class1.SqlqueryW("select id,name from cus_bas", "lc", True)

        CheckBox1.Checked = My.Settings.C35_Checkbox1
    End Sub

    ''' <summary>
    ''' Recomputes the DGV3 balance on every keystroke, using the shared quantities as they
    ''' currently stand.
    ''' </summary>
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        LoadData3()
    End Sub

    ''' <summary>
    ''' Shortage run. Fills DGV4 with one row per item holding available quantity, then allocates
    ''' every open order line in ship-date order. It adds one column per line, holds the allocations
    ''' in DGVTIC, and hands shortfalls to RunBOM. enableKey 0 includes orders that are not enabled;
    ''' any other value restricts to tic_main.enable = 1.
    ''' </summary>
    Private Sub RunData4(ByVal enableKey As Integer)
        Dim i, j As Integer, DAT As DataTable
        If MsgBox("開始計算？", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' All three grids are rebuilt, so allocations from an earlier run never carry over.
        SetDGV4()
        SetDGV5()
        SetDGVtic()
        LCDLL.Class1.AppDoEvents(0)
        LCDLL.Class1.GetBLN(LCDLL.Class1.SysDat, blnAry, blnMax) '期初庫存
        LCDLL.Class1.AppDoEvents(0)
        LCDLL.Class1.GetAct(LCDLL.Class1.SysDat, actAry, actMax) '在製
        LCDLL.Class1.AppDoEvents(0)
        LCDLL.Class1.GetCpNotIN("9999/12/31", cpAry, cpMax)
        LCDLL.Class1.AppDoEvents(0)
        ' Safety stock comes from the item master here, not from the picker as in LoadData; the
        ' forecast balance is not used in this calculation.
        DAT = LCDLL.Class1.SqlqueryW("select id,name,safenum from item_bas order by id", "lc", True) '全部料品
        If DAT.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = DAT.Rows.Count
            PB1.Value = 0

            For i = 0 To DAT.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                LCDLL.Class1.AppDoEvents(0)

                DGV4.Rows.Add()
                itemNo = Trim(DAT.Rows(i).Item("id") & "")
                itemName = Trim(DAT.Rows(i).Item("name") & "")
                safeNum = LCDLL.Class1.UnMnyC(DAT.Rows(i).Item("safenum"), 2)
                bln = 0
                For j = 0 To blnMax
                    If blnAry(j, 0) = itemNo Then
                        bln = LCDLL.Class1.UnMnyC(blnAry(j, 1), 2)
                        Exit For
                    End If
                Next
                act = 0
                For j = 0 To actMax
                    If actAry(j, 0) = itemNo Then
                        act = LCDLL.Class1.UnMnyC(actAry(j, 1), 2)
                        Exit For
                    End If
                Next
                cpNotIn = 0
                For j = 0 To cpMax
                    If cpAry(j, 0) = itemNo Then
                        cpNotIn = LCDLL.Class1.UnMnyC(cpAry(j, 1), 2)
                        Exit For
                    End If
                Next

                ' Available = WIP + stock + purchases not received − safety stock. For example, 20
                ' + 100 + 30 − 50 = 100.
                okNum = act + bln + cpNotIn - safeNum

                DGV4.Item("itemno", DGV4.RowCount - 1).Value = itemNo
                DGV4.Item("itemname", DGV4.RowCount - 1).Value = itemName
                DGV4.Item("safenum", DGV4.RowCount - 1).Value = safeNum
                DGV4.Item("act", DGV4.RowCount - 1).Value = act
                DGV4.Item("bln", DGV4.RowCount - 1).Value = bln
                DGV4.Item("cpnotin", DGV4.RowCount - 1).Value = cpNotIn
                DGV4.Item("oknum", DGV4.RowCount - 1).Value = okNum
            Next
        End If
        ' Turns NULL outnum into 0 before the queries below, since a SQL comparison with NULL is
        ' never true and such lines would be dropped by num > outnum.
        LCDLL.Class1.SqlqueryW("update tic_item set outnum=0 where outnum is null", "lc", True)

        If enableKey = 0 Then
            ' Ordering by ship date, then order and sequence, lets earlier deliveries claim
            ' available quantity first.
            DAT = LCDLL.Class1.SqlqueryW("select tic_item.*,tic_main.cusid from tic_main,tic_item where tic_item.num>tic_item.outnum and tic_item.id=tic_main.id and (tic_main.clos=0 or tic_main.clos is null) order by tic_item.ticdat,tic_item.id,tic_item.seq", "lc", True)
        Else
            DAT = LCDLL.Class1.SqlqueryW("select tic_item.*,tic_main.cusid from tic_main,tic_item where tic_item.num>tic_item.outnum and tic_item.id=tic_main.id and tic_main.enable=1 and (tic_main.clos=0 or tic_main.clos is null) order by tic_item.ticdat,tic_item.id,tic_item.seq", "lc", True) '全部訂單
        End If
        If DAT.Rows.Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = DAT.Rows.Count
            PB1.Value = 0

            For i = 0 To DAT.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                ticNo = Trim(DAT.Rows(i).Item("id") & "")
                ticOrd = LCDLL.Class1.UnMnyW(DAT.Rows(i).Item("seq"))
                ticDat = Trim(DAT.Rows(i).Item("ticdat") & "")
                ' Outstanding quantity = ordered minus shipped; lines at 0 or below are skipped.
                ticNum = LCDLL.Class1.UnMnyC(DAT.Rows(i).Item("num"), 2) - LCDLL.Class1.UnMnyC(DAT.Rows(i).Item("outnum"), 2)
                itemNo = Trim(DAT.Rows(i).Item("itemno") & "")
                If ticNum > 0 Then
                    ' Each order line gets its own column headed with order-seq, date and
                    ' quantity. Past 600 columns the last column is relabelled, and every later
                    ' line adds into it.
                    If DGV4.ColumnCount > 600 Then
                        DGV4.Columns(DGV4.ColumnCount - 1).HeaderText = "未顯示訂單" & vbCrLf & "合併計算"
                    Else
                        DGV4.Columns.Add("ticno" & i, ticNo & "-" & ticOrd & vbCrLf & ticDat & vbCrLf & ticNum)
                    End If
                    DGV4.Columns(DGV4.ColumnCount - 1).Width = 60
                    haveKey = False
                    ' The loop does not stop at the first match, so every DGV4 row carrying this
                    ' item number is allocated.
                    For j = 0 To DGV4.RowCount - 1
                        If DGV4.Item("itemno", j).Value = itemNo Then
                            okNum = LCDLL.Class1.UnMnyC(DGV4.Item("oknum", j).Value, 2)
                            ' Full cover: the order takes its whole quantity from available, and
                            ' the amount is added to this line's column.
                            If okNum >= ticNum Then
                                DGVTicAdd(ticNo, ticOrd, ticDat, ticNum, itemNo)
                                okNum = okNum - ticNum
                                DGV4.Item("oknum", j).Value = okNum
                                DGV4.Item(DGV4.ColumnCount - 1, j).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, j).Value, 2) + ticNum
                            Else
                                ' Partial cover: only what is left is allocated and the remainder
                                ' goes to RunBOM. Example: okNum 30 and ticNum 50 allocate 30, set
                                ' okNum to 0 and expand a shortfall of 20.
                                If okNum >= 0 Then
                                    DGVTicAdd(ticNo, ticOrd, ticDat, okNum, itemNo)
                                    notNum = ticNum - okNum
                                    ticNum = okNum
                                    okNum = 0
                                Else
                                    notNum = ticNum
                                    ticNum = 0
                                End If
                                DGV4.Item("oknum", j).Value = okNum
                                DGV4.Item(DGV4.ColumnCount - 1, j).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, j).Value, 2) + ticNum
                                ' RunBOM writes into the last DGV4 column, which is this order
                                ' line's column, and reads ticNo, ticOrd and ticDat from the
                                ' fields set above.
                                RunBOM(itemNo, notNum)
                            End If
                        End If
                    Next
                End If
            Next
        End If
        LCDLL.Class1.CloseRS(DAT)

        ' Final pass: with the checkbox ticked, a row is hidden when safenum and every column
        ' after it are zero; a negative available quantity turns red.
        For i = 0 To DGV4.RowCount - 1
            If CheckBox1.Checked = True Then '先檢查其他欄位是否有數值，如有則quit
                haveKey = False
                For j = DGV4.Columns("safenum").Index To DGV4.ColumnCount - 1
                    If Not LCDLL.Class1.UnMnyC(DGV4.Item(j, i).Value, 2) = 0 Then
                        haveKey = True
                        Exit For
                    End If
                Next
                If haveKey = False Then
                    DGV4.Rows(i).Visible = False
                End If
            End If
            okNum = LCDLL.Class1.UnMnyC(DGV4.Item("oknum", i).Value, 2)
            If okNum < 0 Then
                DGV4.Item("oknum", i).Style.ForeColor = Color.Red
            End If
        Next

        Me.Cursor = Cursors.Default
        MsgBox("計算完成", vbInformation + vbOKOnly)
    End Sub

    ''' <summary>
    ''' Holds one row per order line and item with the quantity allocated to it; LoadData5 reads it
    ''' by item number.
    ''' </summary>
    Private Sub SetDGVtic()
        DGVTIC.Rows.Clear()
        DGVTIC.Columns.Clear()

        DGVTIC.Columns.Add("ticno", "訂單")
        DGVTIC.Columns.Add("ticord", "項次")
        DGVTIC.Columns.Add("ticdat", "出貨日")
        DGVTIC.Columns.Add("neednum", "需求量")
        DGVTIC.Columns.Add("itemno", "料號")
    End Sub

    ''' <summary>
    ''' Adds xNeedNum to the last DGVTIC row when that row has the same order, sequence and item,
    ''' otherwise to a new row. Consecutive allocations for one order line therefore merge; for
    ''' example, 30 then 20 for A-1 and item X give a single row of 50.
    ''' </summary>
    Private Sub DGVTicAdd(xTicno As String, xTicord As Integer, xTicDat As String, xNeedNum As Decimal, xItemNo As String)
        Dim tmpRow As Integer = -1
        ' Merging is only tried when the grid holds more than one row; with zero or one row a new
        ' row is always added.
        If DGVTIC.Rows.Count > 1 Then
            If DGVTIC.Item("ticno", DGVTIC.RowCount - 1).Value = xTicno And DGVTIC.Item("ticord", DGVTIC.RowCount - 1).Value = xTicord And DGVTIC.Item("itemno", DGVTIC.RowCount - 1).Value = xItemNo Then
            Else
                DGVTIC.Rows.Add()
            End If
        Else
            DGVTIC.Rows.Add()
        End If
        DGVTIC.Item("ticno", DGVTIC.RowCount - 1).Value = xTicno
        DGVTIC.Item("ticord", DGVTIC.RowCount - 1).Value = xTicord
        DGVTIC.Item("ticdat", DGVTIC.RowCount - 1).Value = xTicDat
        ' Adds to the value already in the cell, so merged calls accumulate instead of
        ' overwriting.
        DGVTIC.Item("neednum", DGVTIC.RowCount - 1).Value = LCDLL.Class1.UnMnyC(DGVTIC.Item("neednum", DGVTIC.RowCount - 1).Value, 2) + xNeedNum
        DGVTIC.Item("itemno", DGVTIC.RowCount - 1).Value = xItemNo
    End Sub

    ''' <summary>
    ''' Allocates a shortfall of xNum for xMainID. Without a bill of materials, the item's own
    ''' available quantity is charged. Otherwise each child row from GetBom is allocated, and any
    ''' child shortfall recurses until an item with no children absorbs it.
    ''' </summary>
    Private Sub RunBOM(xMainID As String, xNum As Decimal)
        Dim tmpary(,) As String = Nothing, tmpmax As Long = -1, tmpid As String, tmpnum, notNum, okNum As Decimal

        ' Children come back in tmpary with column 0 as the child item number and column 3 as the
        ' quantity; tmpmax stays -1 when there are none.
        LCDLL.Class1.GetBom(bomDT, xMainID, tmpary, tmpmax, "CHILD", False, xNum, 0) '取得子料號及量

        ' The item's own row is charged the full amount even if it goes negative. Example: okNum 5
        ' and a shortfall of 20 leave -15, and the order-column cell turns red.
        If tmpmax < 0 Then  '如果未設定BOM則計入4
            tmpnum = xNum
            For i As Integer = 0 To DGV4.RowCount - 1
                ' An item number with no DGV4 row has nothing charged and no DGVTIC row recorded.
                If DGV4.Item("itemno", i).Value = xMainID Then '如果有該料號
                    okNum = LCDLL.Class1.UnMnyC(DGV4.Item("oknum", i).Value, 2)
                    If okNum >= tmpnum Then
                        DGVTicAdd(ticNo, ticOrd, ticDat, tmpnum, xMainID)
                        okNum = okNum - tmpnum
                        DGV4.Item("oknum", i).Value = okNum
                        DGV4.Item(DGV4.ColumnCount - 1, i).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, i).Value, 2) + tmpnum
                        Exit For
                    Else
                        DGVTicAdd(ticNo, ticOrd, ticDat, tmpnum, xMainID)
                        okNum = okNum - tmpnum
                        DGV4.Item("oknum", i).Value = okNum
                        DGV4.Item(DGV4.ColumnCount - 1, i).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, i).Value, 2) + tmpnum
                        DGV4.Item(DGV4.ColumnCount - 1, i).Style.ForeColor = Color.Red
                        Exit For
                    End If
                End If
            Next
        Else

            ' Each child is handled independently; a child missing from DGV4 is skipped without
            ' recording anything.
            For j As Long = 0 To tmpmax '有設定bom則依次展出其下層的子料號
                tmpid = Trim(tmpary(j, 0))
                tmpnum = LCDLL.Class1.UnMnyC(tmpary(j, 3), 2)
                For i As Integer = 0 To DGV4.RowCount - 1
                    If DGV4.Item("itemno", i).Value = tmpid Then   '如果有該料號
                        okNum = LCDLL.Class1.UnMnyC(DGV4.Item("oknum", i).Value, 2)
                        If okNum >= tmpnum Then
                            DGVTicAdd(ticNo, ticOrd, ticDat, tmpnum, tmpid)
                            okNum = okNum - tmpnum
                            DGV4.Item("oknum", i).Value = okNum
                            DGV4.Item(DGV4.ColumnCount - 1, i).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, i).Value, 2) + tmpnum
                            Exit For
                        Else
                            '先加入可用量
                            If okNum >= 0 Then
                                DGVTicAdd(ticNo, ticOrd, ticDat, okNum, tmpid)
                                notNum = tmpnum - okNum
                                tmpnum = okNum
                                okNum = 0
                            Else
                                notNum = tmpnum
                                tmpnum = 0
                            End If
                            DGV4.Item("oknum", i).Value = okNum
                            DGV4.Item(DGV4.ColumnCount - 1, i).Value = LCDLL.Class1.UnMnyC(DGV4.Item(DGV4.ColumnCount - 1, i).Value, 2) + tmpnum
                            ' Recursion continues until it reaches children that have no bill of
                            ' materials, where the negative charge above ends it.
                            RunBOM(tmpid, notNum)
                            Exit For
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Column order matters: the zero-check loops scan from safenum to the last column, and the
    ''' per-order columns are appended after oknum.
    ''' </summary>
    Private Sub SetDGV4()
        DGV4.Rows.Clear()
        DGV4.Columns.Clear()
        DGV4.Columns.Add("itemno", "料號")
        DGV4.Columns.Add("itemname", "料品名稱")
        DGV4.Columns.Add("safenum", "安存")
        DGV4.Columns.Add("act", "在製")
        DGV4.Columns.Add("bln", "庫存")
        DGV4.Columns.Add("cpnotin", "採未")
        DGV4.Columns.Add("oknum", "可用量")

        DGV4.Columns("itemno").Width = 120
        DGV4.Columns("itemname").Width = 150
        DGV4.Columns("safenum").Width = 50
        DGV4.Columns("act").Width = 50
        DGV4.Columns("bln").Width = 50
        DGV4.Columns("cpnotin").Width = 50
        DGV4.Columns("oknum").Width = 50
        ' Freezing oknum keeps it and every column to its left in place while the order columns
        ' scroll.
        DGV4.Columns("oknum").Frozen = True
    End Sub

    ''' <summary>
    ''' Jumps to the first visible DGV4 row whose item number starts with the typed text, ignoring
    ''' case and surrounding spaces; empty text matches the first visible row.
    ''' </summary>
    Private Sub ToolStripTextBox2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripTextBox2.TextChanged
        Dim I As Integer, L As Integer
        L = Len(ToolStripTextBox2.Text)
        For I = 0 To DGV4.RowCount - 1
            If UCase(Trim(Strings.Left(DGV4.Item("itemno", I).Value, L))) = UCase(Trim(ToolStripTextBox2.Text)) And DGV4.Rows(I).Visible = True Then
                DGV4.CurrentCell = DGV4.Item("itemno", I)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same layout as DGV3 plus a document-number column; the unit column is hidden but drives the
    ''' sign of each row.
    ''' </summary>
    Private Sub SetDGV5()
        DGV5.Rows.Clear()
        DGV5.Columns.Clear()

        DGV5.Columns.Add("id", "單號")
        DGV5.Columns.Add("kind", "類型")
        DGV5.Columns.Add("unit", "運算元")
        DGV5.Columns.Add("dat", "日期")

        DGV5.Columns.Add("num", "數量")
        DGV5.Columns.Add("total", "結餘")

        DGV5.Columns("id").Width = 60
        DGV5.Columns("kind").Width = 50
        DGV5.Columns("dat").Width = 70
        DGV5.Columns("num").Width = 50
        DGV5.Columns("total").Width = 50

        DGV5.Columns("unit").Visible = False
    End Sub

    ''' <summary>
    ''' Every cell entry rebuilds DGV5 for the current row, so moving within one row repeats the
    ''' same work.
    ''' </summary>
    Private Sub DGV4_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGV4.CellEnter
        LoadData5()
    End Sub

    ''' <summary>
    ''' Builds the running balance for the current DGV4 row from that row's quantities, the DGVTIC
    ''' allocations and a live open-purchase query. It overwrites the shared act, bln, cpNotIn and
    ''' safeNum that LoadData3 also reads.
    ''' </summary>
    Private Sub LoadData5()
        Dim I As Integer, X As DataTable, T As DataTable

        SetDGV5()

        mainID = DGV4.Item("itemno", DGV4.CurrentCell.RowIndex).Value
        safeNum = LCDLL.Class1.UnMnyC(DGV4.Item("safenum", DGV4.CurrentCell.RowIndex).Value, 2)
        act = LCDLL.Class1.UnMnyC(DGV4.Item("act", DGV4.CurrentCell.RowIndex).Value, 2)
        bln = LCDLL.Class1.UnMnyC(DGV4.Item("bln", DGV4.CurrentCell.RowIndex).Value, 2)
        cpNotIn = LCDLL.Class1.UnMnyC(DGV4.Item("cpnotin", DGV4.CurrentCell.RowIndex).Value, 2)

        Dim tmpid, tmpDat, tmpkind As String

        tmpid = ""
        tmpkind = "庫存"
        ' The two-digit codes 01 to 04 in the date column give the fixed rows a set order under
        ' the ascending text sort.
        tmpDat = "01"
        unit = "+"
        num = bln
        DGV5.Rows.Add() '本月結餘
        DGV5.Item("id", DGV5.RowCount - 1).Value = tmpid
        DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
        DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
        DGV5.Item("dat", DGV5.RowCount - 1).Value = tmpDat
        DGV5.Item("num", DGV5.RowCount - 1).Value = num


        tmpid = ""
        tmpkind = "在製"
        tmpDat = "02"
        unit = "+"
        num = act
        DGV5.Rows.Add()
        DGV5.Item("id", DGV5.RowCount - 1).Value = tmpid
        DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
        DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
        DGV5.Item("dat", DGV5.RowCount - 1).Value = tmpDat
        DGV5.Item("num", DGV5.RowCount - 1).Value = num

        tmpid = ""
        tmpkind = "安存量"
        tmpDat = "03"
        unit = "-"
        num = safeNum
        DGV5.Rows.Add()
        DGV5.Item("id", DGV5.RowCount - 1).Value = tmpid
        DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
        DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
        DGV5.Item("dat", DGV5.RowCount - 1).Value = tmpDat
        DGV5.Item("num", DGV5.RowCount - 1).Value = num

        '領用
        tmpid = ""
        ' The consumption row starts at 0; ToolStripTextBox3 later finds it by the code "04" and
        ' sets its quantity.
        tmpkind = "領用數"
        tmpDat = "04"
        unit = "-"
        num = 0
        DGV5.Rows.Add() '領用
        DGV5.Item("id", DGV5.RowCount - 1).Value = tmpid
        DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
        DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
        DGV5.Item("dat", DGV5.RowCount - 1).Value = tmpDat
        DGV5.Item("num", DGV5.RowCount - 1).Value = num


        tmpkind = "訂單"
        unit = "-"
        ' Includes allocations made through BOM expansion, listed under the parent order number.
        For I = 0 To DGVTIC.RowCount - 1
            If DGVTIC.Item("itemno", I).Value = mainID Then
                tmpid = Trim(DGVTIC.Item("ticno", I).Value)
                tmpDat = Trim(DGVTIC.Item("ticdat", I).Value)
                num = LCDLL.Class1.UnMnyC(DGVTIC.Item("neednum", I).Value, 2)
                DGV5.Rows.Add()
                DGV5.Item("id", DGV5.RowCount - 1).Value = tmpid
                DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
                DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
                DGV5.Item("dat", DGV5.RowCount - 1).Value = tmpDat
                DGV5.Item("num", DGV5.RowCount - 1).Value = num
            End If
        Next

        tmpkind = "採購未入"
        unit = "+"
        Dim J As Integer, TT As DataTable
        ' Same received-minus-ordered calculation as LoadData2, without ORDER BY, since the grid
        ' is sorted afterwards.
        TT = LCDLL.Class1.SqlqueryW("select id,seq,sum(innum) as innum from cp_initem group by id,seq", "lc", True)
        X = LCDLL.Class1.SqlqueryW("select cp_item.*,cp_main.ticnotes from cp_item,cp_main where cp_main.enable=1 and cp_main.id=cp_item.id and cp_item.itemno='" & Replace(mainID, "'", "''") & "' and (cp_main.clos=0 or cp_main.clos is null)", "lc", True)
        If X.Rows.Count > 0 Then
            For I = 0 To X.Rows.Count - 1

                DGV5.Rows.Add()
                cpNo = Trim(X.Rows(I).Item("id") & "")
                cpSeq = LCDLL.Class1.UnMnyW(X.Rows(I).Item("seq"))
                cpDat = Trim(X.Rows(I).Item("cpDat") & "")
                cpNum = LCDLL.Class1.UnMnyC(X.Rows(I).Item("num"), 2)

                inNum = 0
                If TT.Rows.Count > 0 Then
                    dr = TT.Select("id='" & cpNo & "' and seq=" & cpSeq & "")
                    If dr.Count Then
                        inNum = LCDLL.Class1.UnMnyC(dr(0).Item("innum"), 2)
                    End If
                End If

                cpNum = cpNum - inNum

                If cpNum > 0 Then
                    DGV5.Item("id", DGV5.RowCount - 1).Value = cpNo
                    DGV5.Item("kind", DGV5.RowCount - 1).Value = tmpkind
                    DGV5.Item("unit", DGV5.RowCount - 1).Value = unit
                    DGV5.Item("dat", DGV5.RowCount - 1).Value = cpDat
                    DGV5.Item("num", DGV5.RowCount - 1).Value = cpNum
                End If
            Next
        End If
        LCDLL.Class1.CloseRS(X)

        DGV5.Sort(DGV5.Columns("dat"), System.ComponentModel.ListSortDirection.Ascending)

        ' Same signed running total as LoadData3; any total below zero turns red.
        total = 0
        For J = 0 To DGV5.RowCount - 1
            num = LCDLL.Class1.UnMnyC(DGV5.Item("num", J).Value, 2)
            unit = Trim(DGV5.Item("unit", J).Value)
            Select Case unit
                Case "+" : total = total + num
                Case "-" : total = total - num
            End Select
            DGV5.Item("total", J).Value = total
            If total < 0 Then
                DGV5.Item("total", J).Style.ForeColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the shortage calculation over all open orders, whether enabled or not.
    ''' </summary>
    Private Sub 全部訂單含未核准ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全部訂單含未核准ToolStripMenuItem.Click
        RunData4(0)
    End Sub

    ''' <summary>
    ''' Runs the shortage calculation over enabled open orders only.
    ''' </summary>
    Private Sub 已核准的訂單ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 已核准的訂單ToolStripMenuItem.Click
        RunData4(1)
    End Sub

    ''' <summary>
    ''' Puts the typed consumption quantity into the "04" row of DGV5 and recomputes the running
    ''' balance. An empty grid is left unchanged.
    ''' </summary>
    Private Sub ToolStripTextBox3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripTextBox3.TextChanged
        Dim I As Integer, J As Integer, i1 As Decimal

        If DGV5.RowCount <= 0 Then
            Exit Sub
        End If

        i1 = LCDLL.Class1.UnMnyC(ToolStripTextBox3.Text, 2)
        For I = 0 To DGV5.RowCount - 1
            If DGV5.Item("dat", I).Value = "04" Then
                DGV5.Item("num", I).Value = i1
                Exit For
            End If
        Next
        ' Re-sorting keeps the balance in date order after the change, and the totals below are
        ' recalculated from the first row.
        DGV5.Sort(DGV5.Columns("dat"), System.ComponentModel.ListSortDirection.Ascending)

        total = 0
        For J = 0 To DGV5.RowCount - 1
            num = LCDLL.Class1.UnMnyC(DGV5.Item("num", J).Value, 2)
            unit = Trim(DGV5.Item("unit", J).Value)
            Select Case unit
                Case "+" : total = total + num
                Case "-" : total = total - num
            End Select
            DGV5.Item("total", J).Value = total
            If total < 0 Then
                DGV5.Item("total", J).Style.ForeColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' First unhides every DGV4 row; then, if the box is checked, hides rows where safenum and
    ''' every later column are zero. The item number and name columns sit left of safenum and are
    ''' not tested.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        Dim I, J As Integer
        Dim rowCur As Integer
        Me.Cursor = Cursors.WaitCursor
        For I = 0 To DGV4.RowCount - 1
            If DGV4.Rows(I).Visible = False Then
                DGV4.Rows(I).Visible = True
            End If
        Next
        If CheckBox1.Checked = True Then
            For I = 0 To DGV4.RowCount - 1
                haveKey = False
                For J = DGV4.Columns("safenum").Index To DGV4.ColumnCount - 1
                    If Not LCDLL.Class1.UnMnyC(DGV4.Item(J, I).Value, 2) = 0 Then
                        haveKey = True
                        Exit For
                    End If
                Next
                If haveKey = False Then
                    DGV4.Rows(I).Visible = False
                End If
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
