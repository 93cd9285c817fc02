' Maintains two parallel kinds of document, each with a header taken from text boxes and detail
' rows taken from a grid: one is stored in pr_main/pr_item against a vendor, the other in
' sa_main/sa_item against a customer. DataSave1 and DataSave2 check every grid row first and stop
' with a message at the first problem. Only then do they insert or update the header according to
' saveKey/saveKey2, delete the document's old detail rows and reinsert them. The approve and
' unapprove routines set or clear the enable flag of the document selected in the list box, stamp
' date, time and user, and reload it. All routines share the class-level scratch fields, and oID
' ties each header write to its detail rows and to the list selection afterward.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar.Button
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar.SplitButton
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar.DropDownButton
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports LCDLL.Class1
Partial Public Class FrmB49
    Inherits System.Windows.Forms.Form


#Region " Windows 表單設計工具產生的程式碼 "


    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents 核准 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The save and approval routines in this class read only the last item of this list, treating
    ''' it as the approved state of the selected pr document.
    ''' </summary>
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents DGV2 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
#End Region

    ''' <summary>
    ''' In-memory lookup tables used to validate typed ids before saving: vendors for DataSave1,
    ''' customers for DataSave2, and items for both grids.
    ''' </summary>
    Dim rsCOMP, rsCUS, rsITEM As DataTable
#Region "存檔"
    ''' <summary>
    ''' Scratch fields shared by every routine below; each save overwrites them row by row, so their
    ''' values only mean something during the current call.
    ''' </summary>
    Dim id, dat, cusID, compID As String
    Dim seq, enable As Integer
    Dim itemNo As String
    Dim num, price, say As Decimal
    Dim tickNo, tickDat, tickKind As String
    Dim sayKind1, sayKind2, sayKind3 As Integer
    ''' <summary>
    ''' Save modes "ADD" or "EDIT", kept separately for the pr document and the sa document.
    ''' </summary>
    Dim saveKey, saveKey2 As String
    Dim notes As String
    Dim total As Decimal
    ''' <summary>
    ''' oID is the id whose detail rows get replaced; ADD sets it from the new id, while EDIT
    ''' expects it to hold the loaded document's id already.
    ''' </summary>
    Dim oID, itemNotes As String

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal or a
    ''' DataTable.Select filter, e.g. A'B becomes A''B.
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' Saves the pr document: header from TextBox2/3/4 plus the rows of DGV1, checked completely
    ''' before anything is written.
    ''' </summary>
    Private Sub DataSave1()
        ' An empty result from StDat is treated as an invalid date, and the check below stops the
        ' save on it.
        dat = StDat(TextBox2.Text)
        ' Only the first 10 characters, trimmed, are used as the vendor id, so any text after them
        ' in the box is ignored.
        compID = Trim(Strings.Left(TextBox3.Text, 10))

        notes = Trim(TextBox4.Text)

        If dat = "" Then
            MsgBox("日期格式錯誤", vbExclamation)
            Exit Sub
        End If

        If rsCOMP.Select("id='" & SqlText(compID) & "'").Count <= 0 Then
            MsgBox("廠商輸入錯誤", vbExclamation)
            Exit Sub
        End If

        If LenW(notes) > 100 Then
            MsgBox("備註不可超過 100 碼", vbExclamation)
            Exit Sub
        End If

        If DGV1.RowCount <= 0 Then
            MsgBox("明細尚未輸入", vbExclamation)
            Exit Sub
        End If

        ' Moving the current cell ends any edit in progress, so the value still being typed is
        ' committed to the grid before the rows are read.
        DGV1.CurrentCell = DGV1("seq", 0)
        AppDoEvents(0)

        Dim i, k As Integer
        ' Validation pass: every row is checked before the database is touched, so one bad row
        ' aborts the whole save and leaves the stored document unchanged.
        For i = 0 To DGV1.RowCount - 1
            itemNo = Trim(DGV1("itemno", i).Value)
            num = UnMnyC(DGV1("num", i).Value, 2)
            price = UnMnyC(DGV1("price", i).Value, 2)
            say = UnMnyC(DGV1("say", i).Value, 2)
            tickNo = Trim(DGV1("tickNo", i).Value)
            tickDat = StDat(Trim(DGV1("tickdat", i).Value))
            tickKind = Trim(DGV1("tickKind", i).Value)
            itemNotes = Trim(DGV1("itemNotes", i).Value)

            sayKind1 = 0
            sayKind2 = 0
            sayKind3 = 0
            ' Each checkbox is turned into a 0/1 flag so the one-and-only-one rule below can be
            ' tested with simple comparisons.
            If DGV1("sayKind1", i).Value = True Then sayKind1 = 1
            If DGV1("sayKind2", i).Value = True Then sayKind2 = 1
            If DGV1("sayKind3", i).Value = True Then sayKind3 = 1

            ' The invoice kind must be non-empty and no longer than 5 as measured by LenW; the
            ' message asks for 3 for a three-part invoice.
            If tickKind = "" Or LenW(tickKind) > 5 Then
                MsgBox("第 " & i + 1 & " 列 聯式不可空白或超過 5 碼，三聯式發票請輸入 3", vbExclamation)
                Exit Sub
            End If

            ' An empty item number is accepted; only a non-empty one must exist in rsITEM.
            If itemNo <> "" Then
                If rsITEM.Select("id='" & SqlText(itemNo) & "'").Count <= 0 Then
                    MsgBox("第 " & i + 1 & " 列料號輸入錯誤", vbExclamation)
                    Exit Sub
                End If
            End If

            ' Exactly one of the three tax kinds is required: this rejects any pair being set, and
            ' the next check rejects none being set.
            If (sayKind1 = 1 And sayKind2 = 1) Or _
                (sayKind1 = 1 And sayKind3 = 1) Or _
                (sayKind2 = 1 And sayKind3 = 1) Then
                MsgBox("第 " & i + 1 & " 列 只能選取一種課稅別", vbExclamation)
                Exit Sub
            End If

            If sayKind1 = 0 And sayKind2 = 0 And sayKind3 = 0 Then
                MsgBox("第 " & i + 1 & " 列 必需選取一種課稅別", vbExclamation)
                Exit Sub
            End If

            ' Zero is allowed for quantity, price and tax; only negative values are refused.
            If num < 0 Then
                MsgBox("第 " & i + 1 & " 列 數量不可 < 0", vbExclamation)
                Exit Sub
            End If

            If price < 0 Then
                MsgBox("第 " & i + 1 & " 列 單價不可 < 0", vbExclamation)
                Exit Sub
            End If


            If say < 0 Then
                MsgBox("第 " & i + 1 & " 列 稅額不可 < 0", vbExclamation)
                Exit Sub
            End If

            If LenW(itemNotes) > 100 Then
                MsgBox("第 " & i + 1 & " 列 備註不可超過 100 碼", vbExclamation)
                Exit Sub
            End If

        Next

        ' ADD takes a new id from GetPRID for the date and inserts the header; EDIT rewrites the
        ' header under oID. Both record the logged-in user and the current date and time.
        Dim ss As String = saveKey
        Select Case ss
            Case "ADD"
                id = GetPRID(dat)
                SqlqueryW("insert into pr_main(id,dat,compid,notes,usr,modifydat,modifytim) values('" & _
                            SqlText(id) & "','" & _
                            SqlText(dat) & "','" & _
                            SqlText(compID) & "','" & _
                            SqlText(notes) & "','" & _
                            SqlText(LogUsr) & "','" & _
                            SysDat() & "','" & _
                            SysTim(6) & "')", "lc", True)
                oID = id
            Case "EDIT"
                SqlqueryW("update pr_main set " & _
                            "dat='" & SqlText(dat) & "'," & _
                            "compid='" & SqlText(compID) & "'," & _
                            "notes='" & SqlText(notes) & "'," & _
                            "usr='" & SqlText(LogUsr) & "'," & _
                            "modifydat='" & SysDat() & "'," & _
                            "modifytim='" & SysTim(6) & "'" & _
                            " where id='" & SqlText(oID) & "'", "lc", True)
        End Select

        ' Detail rows are replaced rather than merged: all existing rows for oID are deleted, then
        ' every grid row is inserted again.
        SqlqueryW("delete from pr_item where id='" & SqlText(oID) & "'", "lc", True)

        ' Write pass: the cells are read again because the validation loop left only the last
        ' row's values in the fields.
        For i = 0 To DGV1.RowCount - 1
            itemNo = Trim(DGV1("itemno", i).Value)
            num = UnMnyC(DGV1("num", i).Value, 2)
            price = UnMnyC(DGV1("price", i).Value, 2)
            say = UnMnyC(DGV1("say", i).Value, 2)
            tickNo = Trim(DGV1("tickNo", i).Value)
            tickDat = StDat(Trim(DGV1("tickdat", i).Value))
            tickKind = Trim(DGV1("tickKind", i).Value)
            itemNotes = Trim(DGV1("itemNotes", i).Value)
            ' Line total, used only to derive a missing tax amount.
            total = UnMnyC(num * price, 2)

            sayKind1 = 0
            sayKind2 = 0
            sayKind3 = 0
            If DGV1("sayKind1", i).Value = True Then sayKind1 = 1
            If DGV1("sayKind2", i).Value = True Then sayKind2 = 1
            If DGV1("sayKind3", i).Value = True Then sayKind3 = 1

            ' Tax kind 1 with a zero tax gets 5% of the line total, e.g. num 10 × price 12.5 =
            ' 125, so 6.25 is passed to UnMnyW; a tax amount that was entered is kept as it is.
            If sayKind1 = 1 And say = 0 Then say = UnMnyW(total * 0.05)

            ' seq is renumbered from the grid order as i + 1, so it ends up 1..n no matter what
            ' the seq column showed; the tax flags are written as quoted '0'/'1' strings.
            SqlqueryW("insert into pr_item(id,seq,itemno,num,price,say,tickno,tickkind,tickdat,saykind1,saykind2,saykind3,notes) values('" & _
                        SqlText(oID) & "'," & _
                        i + 1 & ",'" & _
                        SqlText(itemNo) & "'," & _
                        num & "," & _
                        price & "," & _
                        say & ",'" & _
                        SqlText(tickNo) & "','" & _
                        SqlText(tickKind) & "','" & _
                        SqlText(tickDat) & "','" & _
                        sayKind1 & "','" & _
                        sayKind2 & "','" & _
                        sayKind3 & "','" & _
                        SqlText(itemNotes) & "')", "lc", True)
        Next
        ' After the refresh, the saved document is reselected by its id; if FindString finds no
        ' match it returns -1, which leaves nothing selected.
        CMD1A()
        LoadList1()
        ListBox1.SelectedIndex = ListBox1.FindString(oID)


    End Sub

    ''' <summary>
    ''' Same flow as DataSave1 for the sa document: date from TextBox8, customer id from TextBox7
    ''' checked against rsCUS, notes from TextBox6, rows from DGV2.
    ''' </summary>
    Private Sub DataSave2()
        dat = StDat(TextBox8.Text)
        cusID = Trim(Strings.Left(TextBox7.Text, 10))

        notes = Trim(TextBox6.Text)

        If dat = "" Then
            MsgBox("日期格式錯誤", vbExclamation)
            Exit Sub
        End If

        If rsCUS.Select("id='" & SqlText(cusID) & "'").Count <= 0 Then
            MsgBox("客戶輸入錯誤", vbExclamation)
            Exit Sub
        End If

        If LenW(notes) > 100 Then
            MsgBox("備註不可超過 100 碼", vbExclamation)
            Exit Sub
        End If

        If DGV2.RowCount <= 0 Then
            MsgBox("明細尚未輸入", vbExclamation)
            Exit Sub
        End If

        DGV2.CurrentCell = DGV2("seq", 0)
        AppDoEvents(0)

        Dim i, k As Integer
        ' The row rules are the same as in DataSave1, including the item lookup against rsITEM.
        For i = 0 To DGV2.RowCount - 1
            itemNo = Trim(DGV2("itemno", i).Value)
            num = UnMnyC(DGV2("num", i).Value, 2)
            price = UnMnyC(DGV2("price", i).Value, 2)
            say = UnMnyC(DGV2("say", i).Value, 2)
            tickNo = Trim(DGV2("tickNo", i).Value)
            tickDat = StDat(Trim(DGV2("tickdat", i).Value))
            tickKind = Trim(DGV2("tickKind", i).Value)
            itemNotes = Trim(DGV2("itemNotes", i).Value)

            sayKind1 = 0
            sayKind2 = 0
            sayKind3 = 0
            If DGV2("sayKind1", i).Value = True Then sayKind1 = 1
            If DGV2("sayKind2", i).Value = True Then sayKind2 = 1
            If DGV2("sayKind3", i).Value = True Then sayKind3 = 1

            If tickKind = "" Or LenW(tickKind) > 5 Then
                MsgBox("第 " & i + 1 & " 列 聯式不可空白或超過 5 碼，三聯式發票請輸入 3", vbExclamation)
                Exit Sub
            End If

            If itemNo <> "" Then
                If rsITEM.Select("id='" & SqlText(itemNo) & "'").Count <= 0 Then
                    MsgBox("第 " & i + 1 & " 列料號輸入錯誤", vbExclamation)
                    Exit Sub
                End If
            End If

            If (sayKind1 = 1 And sayKind2 = 1) Or _
                (sayKind1 = 1 And sayKind3 = 1) Or _
                (sayKind2 = 1 And sayKind3 = 1) Then
                MsgBox("第 " & i + 1 & " 列 只能選取一種課稅別", vbExclamation)
                Exit Sub
            End If

            If sayKind1 = 0 And sayKind2 = 0 And sayKind3 = 0 Then
                MsgBox("第 " & i + 1 & " 列 必需選取一種課稅別", vbExclamation)
                Exit Sub
            End If

            If num < 0 Then
                MsgBox("第 " & i + 1 & " 列 數量不可 < 0", vbExclamation)
                Exit Sub
            End If

            If price < 0 Then
                MsgBox("第 " & i + 1 & " 列 單價不可 < 0", vbExclamation)
                Exit Sub
            End If

            If say < 0 Then
                MsgBox("第 " & i + 1 & " 列 稅額不可 < 0", vbExclamation)
                Exit Sub
            End If

            If LenW(itemNotes) > 100 Then
                MsgBox("第 " & i + 1 & " 列 備註不可超過 100 碼", vbExclamation)
                Exit Sub
            End If

        Next

        ' A new id comes from GetSAID; oID is shared with DataSave1, so for EDIT it must already
        ' hold the sa document's id.
        Dim ss As String = saveKey2
        Select Case ss
            Case "ADD"
                id = GetSAID(dat)
                SqlqueryW("insert into sa_main(id,dat,cusid,notes,usr,modifydat,modifytim) values('" & _
                            SqlText(id) & "','" & _
                            SqlText(dat) & "','" & _
                            SqlText(cusID) & "','" & _
                            SqlText(notes) & "','" & _
                            SqlText(LogUsr) & "','" & _
                            SysDat() & "','" & _
                            SysTim(6) & "')", "lc", True)
                oID = id
            Case "EDIT"
                SqlqueryW("update sa_main set " & _
                            "dat='" & SqlText(dat) & "'," & _
                            "cusid='" & SqlText(cusID) & "'," & _
                            "notes='" & SqlText(notes) & "'," & _
                            "usr='" & SqlText(LogUsr) & "'," & _
                            "modifydat='" & SysDat() & "'," & _
                            "modifytim='" & SysTim(6) & "'" & _
                            " where id='" & SqlText(oID) & "'", "lc", True)
        End Select

        ' Deletes and reinserts the detail rows, as DataSave1 does for pr_item.
        SqlqueryW("delete from sa_item where id='" & SqlText(oID) & "'", "lc", True)

        For i = 0 To DGV2.RowCount - 1
            itemNo = Trim(DGV2("itemno", i).Value)
            num = UnMnyC(DGV2("num", i).Value, 2)
            price = UnMnyC(DGV2("price", i).Value, 2)
            say = UnMnyC(DGV2("say", i).Value, 2)
            tickNo = Trim(DGV2("tickNo", i).Value)
            tickDat = StDat(Trim(DGV2("tickdat", i).Value))
            tickKind = Trim(DGV2("tickKind", i).Value)
            itemNotes = Trim(DGV2("itemNotes", i).Value)
            total = UnMnyC(num * price, 2)

            sayKind1 = 0
            sayKind2 = 0
            sayKind3 = 0
            If DGV2("sayKind1", i).Value = True Then sayKind1 = 1
            If DGV2("sayKind2", i).Value = True Then sayKind2 = 1
            If DGV2("sayKind3", i).Value = True Then sayKind3 = 1

            ' Same 5% fill-in as in DataSave1 for tax kind 1 when no tax was entered.
            If sayKind1 = 1 And say = 0 Then say = UnMnyW(total * 0.05)

            SqlqueryW("insert into sa_item(id,seq,itemno,num,price,say,tickno,tickkind,tickdat,saykind1,saykind2,saykind3,Notes) values('" & _
                        SqlText(oID) & "'," & _
                        i + 1 & ",'" & _
                        SqlText(itemNo) & "'," & _
                        num & "," & _
                        price & "," & _
                        say & ",'" & _
                        SqlText(tickNo) & "','" & _
                        SqlText(tickKind) & "','" & _
                        SqlText(tickDat) & "','" & _
                        sayKind1 & "','" & _
                        sayKind2 & "','" & _
                        sayKind3 & "','" & _
                        SqlText(itemNotes) & "')", "lc", True)
        Next
        ' Refreshes through CMD1B and LoadList2, then reselects the saved id in ListBox2.
        CMD1B()
        LoadList2()
        ListBox2.SelectedIndex = ListBox2.FindString(oID)

    End Sub
#End Region

#Region "核准"
    ''' <summary>
    ''' Approves the pr document selected in ListBox1 after the user confirms, then reloads it
    ''' through LoadData1.
    ''' </summary>
    Private Sub DataEnable1()
        If ListBox1.Items.Count <= 0 Then Exit Sub

        id = ListBox1.SelectedItem
        ' If the last item of CheckedListBox1 is checked, the document counts as already approved
        ' and nothing is done.
        If CheckedListBox1.GetItemChecked(CheckedListBox1.Items.Count - 1) = True Then Exit Sub
        If MsgBox("確定﹝核准﹞單據號碼：" & id & " 嗎？", vbYesNo + vbQuestion) = vbNo Then Exit Sub

        ' Sets enable to 1 and records who approved it and when.
        SqlqueryW("update pr_main set " & _
                "enable=1," & _
                "enabledat='" & SysDat() & "'," & _
                "enabletim='" & SysTim(6) & "'," & _
                "enableusr='" & SqlText(LogUsr) & "' " & _
                "where id='" & SqlText(id) & "'", "lc", True)
        LoadData1()

    End Sub

    ''' <summary>
    ''' Sa counterpart of DataEnable1, gated by the last item of CheckedListBox2 and reloaded
    ''' through LoadData2.
    ''' </summary>
    Private Sub DataEnable2()
        If ListBox2.Items.Count <= 0 Then Exit Sub

        id = ListBox2.SelectedItem
        If CheckedListBox2.GetItemChecked(CheckedListBox2.Items.Count - 1) = True Then Exit Sub
        If MsgBox("確定﹝核准﹞單據號碼：" & id & " 嗎？", vbYesNo + vbQuestion) = vbNo Then Exit Sub

        SqlqueryW("update sa_main set " & _
                "enable=1," & _
                "enabledat='" & SysDat() & "'," & _
                "enabletim='" & SysTim(6) & "'," & _
                "enableusr='" & SqlText(LogUsr) & "' " & _
                "where id='" & SqlText(id) & "'", "lc", True)
        LoadData2()

    End Sub
#End Region

#Region "反核准"
    ''' <summary>
    ''' Reverses approval; it runs only when the last item of CheckedListBox1 is checked, the mirror
    ''' of DataEnable1's gate.
    ''' </summary>
    Private Sub DataUnEnable1()
        If ListBox1.Items.Count <= 0 Then Exit Sub

        id = ListBox1.SelectedItem
        If CheckedListBox1.GetItemChecked(CheckedListBox1.Items.Count - 1) = False Then Exit Sub
        If MsgBox("確定﹝反核准﹞單據號碼：" & id & " 嗎？", vbYesNo + vbQuestion) = vbNo Then Exit Sub

        ' Clearing enable overwrites enabledat, enabletim and enableusr with this action, so the
        ' earlier approval stamp is not kept.
        SqlqueryW("update pr_main set " & _
                "enable=0," & _
                "enabledat='" & SysDat() & "'," & _
                "enabletim='" & SysTim(6) & "'," & _
                "enableusr='" & SqlText(LogUsr) & "' " & _
                "where id='" & SqlText(id) & "'", "lc", True)
        LoadData1()


    End Sub

    ''' <summary>
    ''' Sa counterpart of DataUnEnable1: it runs only when CheckedListBox2's last item is checked
    ''' and reloads through LoadData2.
    ''' </summary>
    Private Sub DataUnEnable2()
        If ListBox2.Items.Count <= 0 Then Exit Sub

        id = ListBox2.SelectedItem
        If CheckedListBox2.GetItemChecked(CheckedListBox2.Items.Count - 1) = False Then Exit Sub
        If MsgBox("確定﹝反核准﹞單據號碼：" & id & " 嗎？", vbYesNo + vbQuestion) = vbNo Then Exit Sub


        ' The same stamp fields are overwritten here, so they record the most recent approve or
        ' unapprove action.
        SqlqueryW("update sa_main set " & _
                "enable=0," & _
                "enabledat='" & SysDat() & "'," & _
                "enabletim='" & SysTim(6) & "'," & _
                "enableusr='" & SqlText(LogUsr) & "' " & _
                "where id='" & SqlText(id) & "'", "lc", True)
        LoadData2()


    End Sub
#End Region


End Class
