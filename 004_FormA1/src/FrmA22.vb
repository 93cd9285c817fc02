' Browses customers, their cars and each car's work orders in three linked grids, with toolstrip
' actions that open other forms or run SQL on the "lc" connection. LoadList fills DGV1 and calls
' LoadData, which fills DGV2 with the selected customer's cars and calls LoadData3 to fill DGV3
' with the selected car's work orders. The CellEnter handlers of DGV1 and DGV2 repeat the same
' downward refresh whenever the selection moves. The class fields are scratch values overwritten
' by whichever loader ran last, and rstmp is shared by every per-row lookup. Dialogs receive their
' arguments through the shared TmpAry and tMax pair, with slot 0 carrying a mode word and later
' slots carrying ids, and the grids are reloaded after each dialog closes.
Imports LCDLL.Class1

Public Class FrmA22
    ''' <summary>
    ''' Shared table for the one-row name lookups inside the loaders; each lookup closes it before
    ''' the next reuse, and FormClosed closes whatever it holds last.
    ''' </summary>
    Dim rstmp As DataTable
    ''' <summary>
    ''' Row scratch fields that LoadList, LoadData, LoadData3, DataDel and DataFind all overwrite,
    ''' so a value read here reflects the most recent loader or action rather than the on-screen
    ''' selection.
    ''' </summary>
    Dim cusID, cusName, cardID, carID, pductID, master, carColor As String
    Dim saveKey As String
    Dim cc As Decimal
    Dim carNumber, engNumber As String
    Dim serviceKM As Decimal
    Dim oil, insur1, insur2, notes As String
    Dim modifyDat, modifyTim, modifyUsr As String
    Dim oCarID, pductName, oCusID, cwID As String

    Private Sub FrmA22_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rstmp) : Me.Dispose()
    End Sub

    Private Sub FrmA22_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadList()
    End Sub

    ''' <summary>
    ''' Rebuilds DGV1 from scratch; cusid is hidden so rows show only name and card number while the
    ''' id stays available for lookups.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear() : DGV1.Columns.Clear()
        DGV1.Columns.Add("cusid", "客戶") : DGV1.Columns.Add("cusname", "客戶") : DGV1.Columns.Add("cardid", "會員卡號")
        DGV1.Columns("cusid").Visible = False
        DGV1.Columns("cusname").Width = 100 : DGV1.Columns("cardid").Width = 120
    End Sub

    Private Sub LoadList()
        Me.Cursor = Cursors.WaitCursor
        SetDGV1()
        ' The first row is a sentinel with an empty cusid and the all-cars label; LoadData treats
        ' an empty id plus exactly this label as "list every car", so the text here and the check
        ' in LoadData must stay identical.
        DGV1.Rows.Add()
        DGV1.Item("cusid", DGV1.RowCount - 1).Value = ""
        DGV1.Item("cusname", DGV1.RowCount - 1).Value = "全部車輛"
        DGV1.Item("cardid", DGV1.RowCount - 1).Value = ""
        DGV1.Rows(DGV1.RowCount - 1).DefaultCellStyle.ForeColor = Color.Blue
        ' Freezing row 0 keeps the sentinel pinned at the top while the customer list scrolls.
        DGV1.Rows(0).Frozen = True
        Dim rs As DataTable = SqlqueryW("select id,name,cardid from cus_bas order by name", "lc", True)
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1
                DGV1.Rows.Add()
                ' Concatenating with "" turns a DBNull column into an empty string before Trim.
                cusID = Trim(rs.Rows(i).Item("id") & "")
                cusName = Trim(rs.Rows(i).Item("name") & "")
                cardID = Trim(rs.Rows(i).Item("cardid") & "")
                DGV1.Item("cusid", DGV1.RowCount - 1).Value = cusID
                DGV1.Item("cusname", DGV1.RowCount - 1).Value = cusName
                DGV1.Item("cardid", DGV1.RowCount - 1).Value = cardID
            Next i
            ' Selects the last customer in name order; assigning CurrentCell also raises
            ' DGV1_CellEnter, which itself calls LoadData. When cus_bas returns no rows, this
            ' block is skipped and LoadData is not called from here.
            DGV1.CurrentCell = DGV1.Item("cusname", DGV1.RowCount - 1)
            LoadData()
        End If
        CloseRS(rs) : Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Freezing pductName also freezes the columns to its left (carid and pductID), so plate and
    ''' model stay visible when scrolling right.
    ''' </summary>
    Private Sub SetDGV2()
        DGV2.Rows.Clear() : DGV2.Columns.Clear()
        DGV2.Columns.Add("carid", "車牌號碼") : DGV2.Columns.Add("pductID", "車型") : DGV2.Columns.Add("pductName", "車型")
        DGV2.Columns.Add("master", "車主") : DGV2.Columns.Add("carcolor", "顏色") : DGV2.Columns.Add("cc", "排氣量cc")
        DGV2.Columns.Add("carNumber", "車身號碼") : DGV2.Columns.Add("engNumber", "引擎號碼") : DGV2.Columns.Add("servicekm", "保養里程")
        DGV2.Columns.Add("oil", "機油") : DGV2.Columns.Add("insur1", "強制險號") : DGV2.Columns.Add("insur2", "車險號碼")
        DGV2.Columns.Add("notes", "備註") : DGV2.Columns.Add("modifyDat", "異動日") : DGV2.Columns.Add("modifyTim", "異動時")
        DGV2.Columns.Add("modifyUsr", "異動者")
        DGV2.Columns("carid").Width = 80 : DGV2.Columns("pductID").Width = 80 : DGV2.Columns("pductName").Width = 100
        DGV2.Columns("master").Width = 80 : DGV2.Columns("carcolor").Width = 60 : DGV2.Columns("cc").Width = 60
        DGV2.Columns("carNumber").Width = 100 : DGV2.Columns("engNumber").Width = 100 : DGV2.Columns("servicekm").Width = 60
        DGV2.Columns("oil").Width = 80 : DGV2.Columns("insur1").Width = 100 : DGV2.Columns("insur2").Width = 100
        DGV2.Columns("notes").Width = 150 : DGV2.Columns("modifyDat").Width = 80 : DGV2.Columns("modifyTim").Width = 60
        DGV2.Columns("modifyUsr").Width = 80
        DGV2.Columns("pductName").Frozen = True
    End Sub

    ''' <summary>
    ''' Clears both the car and work-order grids first, then reads the customer id and name from
    ''' DGV1's current row to decide which cars to list.
    ''' </summary>
    Private Sub LoadData()
        Me.Cursor = Cursors.WaitCursor
        SetDGV2() : SetDGV3()
        cusID = DGV1.Item("cusid", DGV1.CurrentRow.Index).Value : cusName = DGV1.Item("cusname", DGV1.CurrentRow.Index).Value
        Dim rs As DataTable
        ' An empty id with the sentinel label loads all cars; an empty id with any other label
        ' returns, leaving both lower grids empty.
        If cusID = "" Then
            If cusName <> "全部車輛" Then Exit Sub
            rs = SqlqueryW("select * from cus_car order by carID", "lc", True)
        Else
            ' Single quotes in the id are doubled before it is spliced into the SQL literal.
            rs = SqlqueryW("select * from cus_car where cusid='" & Replace(cusID, "'", "''") & "' order by carID", "lc", True)
        End If
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1
                DGV2.Rows.Add()
                carID = Trim(rs.Rows(i).Item("carID") & "") : pductID = Trim(rs.Rows(i).Item("pductID") & "")
                pductName = ""
                ' One pduct_bas lookup per car for the model name; when no row matches, pductName
                ' stays empty.
                rstmp = SqlqueryW("select name from pduct_bas where id='" & Replace(pductID, "'", "''") & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    pductName = Trim(rstmp.Rows(0).Item("name") & "")
                End If
                CloseRS(rstmp)
                master = Trim(rs.Rows(i).Item("master") & "") : carColor = Trim(rs.Rows(i).Item("carcolor") & "")
                ' cc and serviceKM go through UnMnyC with argument 2 to become decimals; the other
                ' fields are trimmed strings.
                cc = UnMnyC(rs.Rows(i).Item("cc"), 2) : carNumber = Trim(rs.Rows(i).Item("carNumber") & "")
                engNumber = Trim(rs.Rows(i).Item("engNumber") & "") : serviceKM = UnMnyC(rs.Rows(i).Item("serviceKM"), 2)
                oil = Trim(rs.Rows(i).Item("oil") & "") : insur1 = Trim(rs.Rows(i).Item("insur1") & "")
                insur2 = Trim(rs.Rows(i).Item("insur2") & "") : notes = Trim(rs.Rows(i).Item("notes") & "")
                modifyDat = Trim(rs.Rows(i).Item("modifyDat") & "") : modifyTim = Trim(rs.Rows(i).Item("modifyTim") & "")
                ' The modifying user is read from the usr column, not from a modifyUsr column.
                modifyUsr = Trim(rs.Rows(i).Item("usr") & "")
                DGV2.Item("carid", DGV2.RowCount - 1).Value = carID : DGV2.Item("pductID", DGV2.RowCount - 1).Value = pductID
                DGV2.Item("pductName", DGV2.RowCount - 1).Value = pductName : DGV2.Item("master", DGV2.RowCount - 1).Value = master
                DGV2.Item("carcolor", DGV2.RowCount - 1).Value = carColor : DGV2.Item("cc", DGV2.RowCount - 1).Value = cc
                DGV2.Item("carNumber", DGV2.RowCount - 1).Value = carNumber : DGV2.Item("engNumber", DGV2.RowCount - 1).Value = engNumber
                DGV2.Item("servicekm", DGV2.RowCount - 1).Value = serviceKM : DGV2.Item("oil", DGV2.RowCount - 1).Value = oil
                DGV2.Item("insur1", DGV2.RowCount - 1).Value = insur1 : DGV2.Item("insur2", DGV2.RowCount - 1).Value = insur2
                DGV2.Item("notes", DGV2.RowCount - 1).Value = notes : DGV2.Item("modifyDat", DGV2.RowCount - 1).Value = modifyDat
                DGV2.Item("modifyTim", DGV2.RowCount - 1).Value = modifyTim : DGV2.Item("modifyUsr", DGV2.RowCount - 1).Value = modifyUsr
            Next i
            ' Selects the last car in carID order; the CurrentCell assignment also raises
            ' DGV2_CellEnter, which calls LoadData3 as well.
            DGV2.CurrentCell = DGV2.Item("carid", DGV2.RowCount - 1)
            LoadData3()
        End If
        CloseRS(rs) : Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any cell entry in DGV1, including a move within the same row, reloads both lower grids.
    ''' </summary>
    Private Sub DGV1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellEnter
        LoadData()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' One guard for all five actions; after LoadList, DGV1 holds at least the sentinel row, so
        ' this passes once the list has loaded.
        If DGV1.RowCount <= 0 Then Exit Sub
        Select Case e.ClickedItem.Text
            Case "新增" : DataAdd()
            Case "修改" : DataEdit()
            Case "刪除" : DataDel()
            Case "尋找" : DataFind()
            Case "監理資料" : DataMVD()
        End Select
    End Sub

    ''' <summary>
    ''' Both the account name and the password must be non-empty. The plate from DGV2's current row
    ''' is upper-cased into TmpSTR1 before FrmCarMVD opens, and only after the user answers Yes.
    ''' </summary>
    Private Sub DataMVD()
        If hinetUser = "" Or hinetPW = "" Then
            MsgBox("尚未設定 公路監理加值服務 帳號或密碼，請於參數檔進行設定", MsgBoxStyle.Exclamation) : Exit Sub
        End If
        If DGV1.RowCount <= 0 Then Exit Sub
        TmpSTR1 = UCase(DGV2.Item("carid", DGV2.CurrentRow.Index).Value)
        If TmpSTR1 = "" Then
            MsgBox("尚未輸入車牌號碼", MsgBoxStyle.Exclamation) : Exit Sub
        End If
        If MsgBox("確定查詢車牌：" & TmpSTR1 & " 的監理資料嗎？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) _
            = MsgBoxResult.Yes Then
            Dim cls As New LCDLL.FrmCarMVD
            cls.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' After FrmFindCar closes, tMax &gt;= 0 is read as a hit, with TmpAry(0) holding the car id
    ''' and TmpAry(1) its customer id. For example, a hit on car X owned by customer C moves DGV1 to
    ''' C's row, reloads C's cars into DGV2, then selects X's row there.
    ''' </summary>
    Private Sub DataFind()
        Dim cls As New LCDLL.FrmFindCar
        cls.ShowDialog()
        If tMax >= 0 Then
            oCarID = TmpAry(0) : oCusID = TmpAry(1)
            ' There is no Exit For, so every DGV1 row whose cusid matches is selected and reloaded
            ' in turn before the car search starts.
            For i = 0 To DGV1.RowCount - 1
                If DGV1.Item("cusid", i).Value = oCusID Then
                    DGV1.CurrentCell = DGV1.Item("cusname", i) : LoadData()
                End If
            Next i
            ' This search runs over DGV2 as loaded for the matched customer; selecting the
            ' matching row raises DGV2_CellEnter and refreshes DGV3. If no customer matched, DGV2
            ' still holds the previous customer's cars.
            For i = 0 To DGV2.RowCount - 1
                If DGV2.Item("carid", i).Value = oCarID Then
                    DGV2.CurrentCell = DGV2.Item("carid", i)
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Passes "ADD", the current customer id (empty when the sentinel is selected) and a blank car
    ''' id to FrmA22B, then reloads the current customer's cars.
    ''' </summary>
    Private Sub DataAdd()
        If DGV1.RowCount <= 0 Then Exit Sub
        tMax = 2 : ReDim TmpAry(tMax) : TmpAry(0) = "ADD"
        TmpAry(1) = DGV1.Item("cusid", DGV1.CurrentRow.Index).Value : TmpAry(2) = ""
        Dim cls As New FrmA22B : cls.ShowDialog() : LoadData()
    End Sub

    ''' <summary>
    ''' The edited car id is kept before the dialog opens because LoadData rebuilds DGV2 and moves
    ''' the selection to the last car; the loop afterwards restores the selection to the edited car.
    ''' </summary>
    Private Sub DataEdit()
        If DGV1.RowCount <= 0 Then Exit Sub
        If DGV2.RowCount <= 0 Then Exit Sub
        oCarID = DGV2.Item("carid", DGV2.CurrentRow.Index).Value
        tMax = 2 : ReDim TmpAry(tMax) : TmpAry(0) = "EDIT"
        TmpAry(1) = DGV1.Item("cusid", DGV1.CurrentRow.Index).Value : TmpAry(2) = oCarID
        Dim cls As New FrmA22B : cls.ShowDialog() : LoadData()
        For i = 0 To DGV2.RowCount - 1
            If DGV2.Item("carid", i).Value = oCarID Then
                DGV2.CurrentCell = DGV2.Item("carid", i) : Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes with a match on carid only and reloads the current
    ''' customer's cars.
    ''' </summary>
    Private Sub DataDel()
        If DGV1.RowCount <= 0 Then Exit Sub
        If DGV2.RowCount <= 0 Then Exit Sub
        cusID = DGV1.Item("cusid", DGV1.CurrentRow.Index).Value : carID = DGV2.Item("carid", DGV2.CurrentRow.Index).Value
        If MsgBox("確定刪除車牌號碼：" & carID & " 嗎？", MsgBoxStyle.YesNo + +MsgBoxStyle.Question) _
            = MsgBoxResult.Yes Then
            SqlqueryW("delete from cus_car where carid='" & Replace(carID, "'", "''") & "'", "lc", True) : LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Customer add and edit both go through FrmA01B with tMax = 1. Add is not guarded on DGV1's
    ''' row count. LoadList afterwards reselects the last customer, so the edit branch searches DGV1
    ''' by the saved id to put the selection back on the edited customer and reload its cars.
    ''' </summary>
    Private Sub ToolStrip2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Text
            Case "新增客戶"
                tMax = 1 : ReDim TmpAry(tMax) : TmpAry(0) = "ADD"
                Dim cls As New FrmA01B : cls.ShowDialog() : LoadList()
            Case "修改客戶"
                If DGV1.RowCount <= 0 Then Exit Sub
                tMax = 1 : ReDim TmpAry(tMax) : Dim editCusID As String = DGV1.Item("cusid", DGV1.CurrentRow.Index).Value
                TmpAry(0) = "EDIT" : TmpAry(1) = editCusID
                Dim cls As New FrmA01B : cls.ShowDialog() : LoadList()
                For i = 0 To DGV1.RowCount - 1
                    If DGV1.Item("cusid", i).Value = editCusID Then
                        DGV1.CurrentCell = DGV1.Item("cusname", i) : LoadData() : Exit For
                    End If
                Next i
        End Select
    End Sub

    ''' <summary>
    ''' Work-order columns are visible; the car and customer detail columns are filled by LoadData3
    ''' but hidden.
    ''' </summary>
    Private Sub SetDGV3()
        DGV3.Rows.Clear() : DGV3.Columns.Clear()
        DGV3.Columns.Add("cwid", "單號")
        DGV3.Columns.Add("carid", "車牌號碼")
        DGV3.Columns.Add("dat3", "完工日") : DGV3.Columns.Add("tim3", "完工時") : DGV3.Columns.Add("notes3", "完工說明")
        DGV3.Columns.Add("emid3", "帳務員") : DGV3.Columns.Add("emname3", "帳務員")
        DGV3.Columns.Add("per", "加收%") : DGV3.Columns.Add("othermny", "其它費")
        DGV3.Columns.Add("total", "總費用") : DGV3.Columns.Add("total2", "實際收款") : DGV3.Columns.Add("cuspscd", "客戶統編")
        DGV3.Columns.Add("cusid", "客戶") : DGV3.Columns.Add("cusname", "客戶") : DGV3.Columns.Add("pductID", "車型")
        DGV3.Columns.Add("pductName", "車型") : DGV3.Columns.Add("master", "車主") : DGV3.Columns.Add("carcolor", "顏色")
        DGV3.Columns.Add("cc", "排氣量cc") : DGV3.Columns.Add("carNumber", "車身號碼") : DGV3.Columns.Add("engNumber", "引擎號碼")
        DGV3.Columns.Add("servicekm", "保養里程") : DGV3.Columns.Add("km", "本次里程") : DGV3.Columns.Add("oil", "機油")
        DGV3.Columns.Add("insur1", "強制險號") : DGV3.Columns.Add("insur2", "車險號碼") : DGV3.Columns.Add("notes", "備註")

        DGV3.Columns("carid").Visible = False : DGV3.Columns("cusid").Visible = False : DGV3.Columns("cusname").Visible = False
        DGV3.Columns("pductID").Visible = False : DGV3.Columns("pductName").Visible = False : DGV3.Columns("master").Visible = False
        DGV3.Columns("carcolor").Visible = False : DGV3.Columns("cc").Visible = False : DGV3.Columns("carNumber").Visible = False
        DGV3.Columns("engNumber").Visible = False : DGV3.Columns("servicekm").Visible = False : DGV3.Columns("oil").Visible = False
        DGV3.Columns("insur1").Visible = False : DGV3.Columns("insur2").Visible = False : DGV3.Columns("notes").Visible = False

        DGV3.Columns("cwid").Width = 80 : DGV3.Columns("carid").Width = 80 : DGV3.Columns("dat3").Width = 80
        DGV3.Columns("tim3").Width = 60 : DGV3.Columns("notes3").Width = 150 : DGV3.Columns("emid3").Width = 50
        DGV3.Columns("emname3").Width = 50 : DGV3.Columns("per").Width = 60
        DGV3.Columns("othermny").Width = 60 : DGV3.Columns("total").Width = 60 : DGV3.Columns("total2").Width = 60
        DGV3.Columns("cusid").Width = 50 : DGV3.Columns("pductID").Width = 80 : DGV3.Columns("pductName").Width = 100
        DGV3.Columns("master").Width = 80 : DGV3.Columns("carcolor").Width = 60 : DGV3.Columns("cc").Width = 60
        DGV3.Columns("carNumber").Width = 100 : DGV3.Columns("engNumber").Width = 100 : DGV3.Columns("servicekm").Width = 60
        DGV3.Columns("km").Width = 60
        DGV3.Columns("oil").Width = 80 : DGV3.Columns("insur1").Width = 100 : DGV3.Columns("insur2").Width = 100
        DGV3.Columns("notes").Width = 150 : DGV3.Columns("cwid").Frozen = True
    End Sub

    ''' <summary>
    ''' For each work order of DGV2's current car, looks up the accounting employee's name, the car
    ''' record, the customer name and the model name, and computes the total with GetCarSumTotal
    ''' before filling the row.
    ''' </summary>
    Private Sub LoadData3()
        Me.Cursor = Cursors.WaitCursor
        SetDGV3()
        If DGV2.RowCount <= 0 Then Exit Sub
        carID = DGV2.Item("carid", DGV2.CurrentRow.Index).Value
        Dim rs As DataTable = Nothing
        ' Ordered by accdat then acctim, so the last row, which is selected at the end, is the
        ' latest order.
        rs = SqlqueryW("select * from car_work_main where carid='" & Replace(carID, "'", "''") & "' order by accdat,acctim", "lc", True)
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1
                DGV3.Rows.Add()
                cwID = Trim(rs.Rows(i).Item("id") & "") : carID = Trim(rs.Rows(i).Item("carid") & "")
                Dim dat3 = Trim(rs.Rows(i).Item("dat3") & "") : Dim tim3 = Trim(rs.Rows(i).Item("tim3") & "")
                ' total2 takes the order's own total column, while the total grid column is filled
                ' from GetCarSumTotal(cwID).
                Dim notes3 = Trim(rs.Rows(i).Item("notes3") & "") : Dim total2 = UnMnyC(rs.Rows(i).Item("total"), 2)
                Dim cuspscd = Trim(rs.Rows(i).Item("cuspscd") & "")
                Dim km As Decimal = UnMnyC(rs.Rows(i).Item("km"), 2)
                Dim per As Decimal = UnMnyC(rs.Rows(i).Item("per"), 2)
                Dim othermny As Decimal = UnMnyC(rs.Rows(i).Item("otherMny"), 2)
                Dim emid3 = Trim(rs.Rows(i).Item("emID3") & "") : Dim emname3 = ""
                ' When no employee matches, emname3 stays empty.
                rstmp = SqlqueryW("select name from emp_bas where id='" & Replace(emid3, "'", "''") & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    emname3 = Trim(rstmp.Rows(0).Item("name") & "")
                End If
                CloseRS(rstmp)

                ' The car fields are reset for each order so that an order whose car is missing
                ' from cus_car shows blanks instead of the previous row's values; in that case the
                ' customer lookup then runs with an empty id.
                cusID = "" : cusName = "" : pductID = "" : pductName = "" : master = "" : carColor = "" : cc = 0 : carNumber = ""
                engNumber = "" : serviceKM = 0 : oil = "" : insur1 = "" : insur2 = "" : notes = ""
                ' The car details are re-read from cus_car per order rather than taken from DGV2,
                ' and cusID comes from that car record.
                rstmp = SqlqueryW("select * from cus_car where carid='" & Replace(carID, "'", "''") & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    cusID = Trim(rstmp.Rows(0).Item("cusid") & "")
                    pductID = Trim(rstmp.Rows(0).Item("pductID") & "")
                    master = Trim(rstmp.Rows(0).Item("master") & "")
                    carColor = Trim(rstmp.Rows(0).Item("carcolor") & "")
                    cc = UnMnyC(rstmp.Rows(0).Item("cc"), 2) : carNumber = Trim(rstmp.Rows(0).Item("carNumber") & "")
                    engNumber = Trim(rstmp.Rows(0).Item("engNumber") & "") : serviceKM = UnMnyC(rstmp.Rows(0).Item("serviceKM"), 2)
                    oil = Trim(rstmp.Rows(0).Item("oil") & "")
                    insur1 = Trim(rstmp.Rows(0).Item("insur1") & "") : insur2 = Trim(rstmp.Rows(0).Item("insur2") & "")
                    notes = Trim(rstmp.Rows(0).Item("notes") & "")
                End If
                CloseRS(rstmp)
                rstmp = SqlqueryW("select name from cus_bas where id='" & Replace(cusID, "'", "''") & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    cusName = Trim(rstmp.Rows(0).Item("name") & "")
                End If
                CloseRS(rstmp)
                rstmp = SqlqueryW("select name from pduct_bas where id='" & Replace(pductID, "'", "''") & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    pductName = Trim(rstmp.Rows(0).Item("name") & "")
                End If
                CloseRS(rstmp)
                Dim total As Decimal = GetCarSumTotal(cwID)

                DGV3.Item("cwid", DGV3.RowCount - 1).Value = cwID : DGV3.Item("carid", DGV3.RowCount - 1).Value = carID
                DGV3.Item("dat3", DGV3.RowCount - 1).Value = dat3 : DGV3.Item("tim3", DGV3.RowCount - 1).Value = tim3
                DGV3.Item("notes3", DGV3.RowCount - 1).Value = notes3 : DGV3.Item("emid3", DGV3.RowCount - 1).Value = emid3
                DGV3.Item("emname3", DGV3.RowCount - 1).Value = emname3 : DGV3.Item("per", DGV3.RowCount - 1).Value = per
                DGV3.Item("othermny", DGV3.RowCount - 1).Value = othermny : DGV3.Item("total", DGV3.RowCount - 1).Value = total
                DGV3.Item("total2", DGV3.RowCount - 1).Value = total2 : DGV3.Item("cuspscd", DGV3.RowCount - 1).Value = cuspscd
                DGV3.Item("cusid", DGV3.RowCount - 1).Value = cusID : DGV3.Item("cusname", DGV3.RowCount - 1).Value = cusName
                DGV3.Item("pductID", DGV3.RowCount - 1).Value = pductID : DGV3.Item("pductName", DGV3.RowCount - 1).Value = pductName
                DGV3.Item("master", DGV3.RowCount - 1).Value = master : DGV3.Item("carcolor", DGV3.RowCount - 1).Value = carColor
                DGV3.Item("cc", DGV3.RowCount - 1).Value = cc : DGV3.Item("carNumber", DGV3.RowCount - 1).Value = carNumber
                DGV3.Item("engNumber", DGV3.RowCount - 1).Value = engNumber : DGV3.Item("servicekm", DGV3.RowCount - 1).Value = serviceKM
                DGV3.Item("km", DGV3.RowCount - 1).Value = km
                DGV3.Item("oil", DGV3.RowCount - 1).Value = oil : DGV3.Item("insur1", DGV3.RowCount - 1).Value = insur1
                DGV3.Item("insur2", DGV3.RowCount - 1).Value = insur2 : DGV3.Item("notes", DGV3.RowCount - 1).Value = notes
            Next i
            ' Leaves the latest work order selected.
            DGV3.CurrentCell = DGV3.Item("cwid", DGV3.RowCount - 1)
        End If
        CloseRS(rs) : Me.Cursor = Cursors.Default
    End Sub

    Private Sub DGV2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV2.CellEnter
        LoadData3()
    End Sub

    Private Sub ToolStrip3_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        Select Case e.ClickedItem.Text
            Case "列印" : DataPrint3()
        End Select
    End Sub

    ''' <summary>
    ''' Prints the selected work order: InsertIntoCarReport is called with its id first, then
    ''' TmpAry(0) carries the report title with tMax = 0, and PrintReport is called last.
    ''' </summary>
    Private Sub DataPrint3()
        If DGV3.RowCount <= 0 Then Exit Sub
        cwID = DGV3.Item("cwid", DGV3.CurrentRow.Index).Value
        InsertIntoCarReport(cwID)
        tMax = 0 : ReDim TmpAry(tMax) : TmpAry(0) = "維修保養完工單"
        PrintReport("B38")
    End Sub

End Class
