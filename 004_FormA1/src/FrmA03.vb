' Shows the company master table comp_bas in DGV1 and the contacts of the selected company from
' comp_cont_bas in DGV2. On load it first inserts three reserved rows whose ids start with "_",
' then LoadData rebuilds DGV1 from scratch. Entering a DGV1 cell runs GetDatas, which rebuilds
' DGV2 for the current row's id. Toolbar buttons dispatch by caption to add, edit, delete, find,
' print and id-change routines, and each one reloads the grid afterwards. Add and edit pass their
' mode to FrmA03B through the shared tMax/TmpAry, and the form-level string fields are reused
' scratch values that only reflect the last loop or command that set them.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmA03
    ''' <summary>
    ''' Holds the latest comp_bas result from LoadData. FormClosed hands it to CloseRS.
    ''' </summary>
    Dim rs1 As DataTable
    ''' <summary>
    ''' These three checkbox column objects are created once per form. SetDGV1 clears the columns
    ''' and re-adds these same instances on every reload.
    ''' </summary>
    Dim bHides As New DataGridViewCheckBoxColumn
    Dim bRunAct As New DataGridViewCheckBoxColumn
    Dim bQC As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' Per-row scratch values shared by LoadData, DataPrint, DataChange, DataDEL and GetDatas. They
    ''' hold no state between calls that the code depends on.
    ''' </summary>
    Dim id As String
    Dim names As String
    Dim pscd As String
    Dim tel As String
    Dim fax As String
    Dim web As String
    Dim zip As String
    Dim job As String
    Dim tel2 As String
    Dim notes As String
    Dim tick As String
    Dim addr As String
    Dim pscdName As String
    Dim oID As String
    Dim hides As Integer
    Dim zip2 As String
    Dim addr2 As String

    Dim cont_Name As String
    Dim cont_Pro As String
    Dim cont_tel As String
    Dim cont_Mtel As String
    Dim cont_eMail As String
    Dim cont_birthdat As String

    Dim runAct As Integer

    Dim inoutAll As String
    Dim inoutAllName As String
    Dim qc As Integer

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Appending "" turns a Nothing argument into an empty string before Replace.
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String
        Return Replace(s & "", "'", "''")
    End Function

    ''' <summary>
    ''' Passes the last company result to CloseRS and disposes the form when it closes.
    ''' </summary>
    Private Sub FrmA03_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        CloseRS(rs1)
        Me.Dispose()
    End Sub

    Private Sub FrmA03_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each reserved row is inserted only when a lookup by its id returns no rows, so repeated
        ' loads never add duplicates. The three rows carry inoutall values IN, OUT and ALL, and
        ' their "_" prefix is what DataEDIT and DataDEL test for.
        If SqlqueryW("select id from comp_bas where id='_IN'", "lc", True).Rows.Count <= 0 Then
            SqlqueryW("insert into comp_bas(id,name,runact,inoutall) values('_IN','入庫',0,'IN')", "lc", True)
        End If

        If SqlqueryW("select id from comp_bas where id='_OUT'", "lc", True).Rows.Count <= 0 Then
            SqlqueryW("insert into comp_bas(id,name,runact,inoutall) values('_OUT','發料',0,'OUT')", "lc", True)
        End If

        If SqlqueryW("select id from comp_bas where id='_REW'", "lc", True).Rows.Count <= 0 Then
            SqlqueryW("insert into comp_bas(id,name,runact,inoutall) values('_REW','重工',0,'ALL')", "lc", True)
        End If

        LoadData()
    End Sub
    ''' <summary>
    ''' Rebuilds DGV1 completely: it resets the columns, then adds one grid row per comp_bas row in
    ''' id order, reading each field into the scratch variables before writing it to the new last
    ''' row.
    ''' </summary>
    Private Sub LoadData()
        SetDGV1()

        rs1 = SqlqueryW("select * from comp_bas order by id", "lc", True)
        If rs1.Rows.Count > 0 Then
            For I As Integer = 0 To rs1.Rows.Count - 1
                DGV1.Rows.Add()

                id = Trim(rs1.Rows(I).Item("id") & "")
                names = Trim(rs1.Rows(I).Item("name") & "")
                pscd = Trim(rs1.Rows(I).Item("pscd") & "")
                tel = Trim(rs1.Rows(I).Item("tel") & "")
                tel2 = Trim(rs1.Rows(I).Item("tel2") & "")
                fax = Trim(rs1.Rows(I).Item("fax") & "")
                web = Trim(rs1.Rows(I).Item("web") & "")
                notes = Trim(rs1.Rows(I).Item("notes") & "")
                tick = Trim(rs1.Rows(I).Item("tick") & "")
                zip = Trim(rs1.Rows(I).Item("zip") & "")
                addr = Trim(rs1.Rows(I).Item("addr") & "")
                zip2 = Trim(rs1.Rows(I).Item("zip2") & "")
                addr2 = Trim(rs1.Rows(I).Item("addr2") & "")
                pscdName = Trim(rs1.Rows(I).Item("pscdName") & "")

                job = Trim(rs1.Rows(I).Item("job") & "")

                ' hides, runact and qc are converted with UnMnyW. Only a value exactly equal to 1
                ' ticks the matching checkbox; any other value leaves it unticked.
                hides = UnMnyW(rs1.Rows(I).Item("hides"))

                runAct = UnMnyW(rs1.Rows(I).Item("runact"))

                inoutAll = Trim(rs1.Rows(I).Item("inoutAll") & "")
                inoutAllName = GetFlowInOutAllName(inoutAll)

                qc = UnMnyW(rs1.Rows(I).Item("qc"))

                DGV1("id", DGV1.RowCount - 1).Value = id
                DGV1("names", DGV1.RowCount - 1).Value = names
                DGV1("pscd", DGV1.RowCount - 1).Value = pscd
                ' Both phone numbers go into one cell separated by a line break. DataPrint later
                ' reads this combined text back as tel.
                DGV1("tel", DGV1.RowCount - 1).Value = tel & vbNewLine & tel2
                DGV1("fax", DGV1.RowCount - 1).Value = fax
                DGV1("web", DGV1.RowCount - 1).Value = web
                DGV1("notes", DGV1.RowCount - 1).Value = notes
                DGV1("tick", DGV1.RowCount - 1).Value = tick
                DGV1("zip", DGV1.RowCount - 1).Value = zip
                DGV1("addr", DGV1.RowCount - 1).Value = addr
                DGV1("zip2", DGV1.RowCount - 1).Value = zip2
                DGV1("addr2", DGV1.RowCount - 1).Value = addr2
                DGV1("pscdname", DGV1.RowCount - 1).Value = pscdName
                DGV1("job", DGV1.RowCount - 1).Value = job
                DGV1("inoutall", DGV1.RowCount - 1).Value = inoutAll
                DGV1("inoutallname", DGV1.RowCount - 1).Value = inoutAllName

                ' Hidden companies are still listed. The only difference is the ticked box and a
                ' red id.
                If hides = 1 Then
                    DGV1("hides", DGV1.RowCount - 1).Value = True
                    DGV1("id", DGV1.RowCount - 1).Style.ForeColor = Color.Red
                End If

                If runAct = 1 Then
                    DGV1("runact", DGV1.RowCount - 1).Value = True
                End If

                If qc = 1 Then
                    DGV1("qc", DGV1.RowCount - 1).Value = True
                End If
            Next

            ' Moves to the last row's id cell. This raises CellEnter, so GetDatas loads that
            ' company's contacts. When the table is empty this step is skipped and DGV2 keeps
            ' whatever it showed before.
            DGV1.CurrentCell = DGV1("id", DGV1.RowCount - 1)
        End If
    End Sub
    ''' <summary>
    ''' Column names set here are the keys used by every other method, e.g. DGV1("pscdname", ...),
    ''' so renaming one means renaming it everywhere.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        DGV1.Columns.Add("id", "編號")
        DGV1.Columns.Add("names", "名稱")
        DGV1.Columns.Add("notes", "備註")
        DGV1.Columns.Add("tick", "票期、付款方式")
        DGV1.Columns.Add("job", "營業項目")
        DGV1.Columns.Add("tel", "電話")
        DGV1.Columns.Add("fax", "傳真")
        DGV1.Columns.Add("zip", "區碼")
        DGV1.Columns.Add("addr", "地址")
        DGV1.Columns.Add("zip2", "區碼2")
        DGV1.Columns.Add("addr2", "地址2")
        DGV1.Columns.Add("web", "網址")
        DGV1.Columns.Add("pscd", "統編/證號")
        DGV1.Columns.Add("pscdname", "發票名稱")
        ' Columns.Add with a column object takes no name, so the newly added last column is named
        ' afterwards and then looked up by that name.
        DGV1.Columns.Add(bHides)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "hides"
        DGV1.Columns("hides").HeaderText = "隱藏"

        DGV1.Columns.Add(bRunAct)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "runact"
        DGV1.Columns("runact").HeaderText = "運算在製"
        DGV1.Columns.Add("inoutall", "移轉限定")
        DGV1.Columns.Add("inoutallname", "移轉限定名")

        DGV1.Columns.Add(bQC)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "qc"
        DGV1.Columns("qc").HeaderText = "需品檢"

        DGV1.RowTemplate.Height = 30

        ' The web, addr and addr2 columns are styled like links because double-clicking them opens
        ' a browser or map instead of the edit dialog.
        DGV1.Columns("web").DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)
        DGV1.Columns("web").DefaultCellStyle.ForeColor = Color.Blue

        DGV1.Columns("addr").DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)
        DGV1.Columns("addr").DefaultCellStyle.ForeColor = Color.Blue

        DGV1.Columns("addr2").DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)
        DGV1.Columns("addr2").DefaultCellStyle.ForeColor = Color.Blue

        DGV1.Columns("id").Width = 50
        DGV1.Columns("zip").Width = 50
        DGV1.Columns("zip2").Width = 50
        DGV1.Columns("names").Width = 100
        DGV1.Columns("pscd").Width = 100
        DGV1.Columns("tel").Width = 100
        DGV1.Columns("fax").Width = 100
        DGV1.Columns("addr").Width = 200

        DGV1.Columns("web").Width = 150
        DGV1.Columns("notes").Width = 200
        DGV1.Columns("tick").Width = 150
        DGV1.Columns("pscdname").Width = 100
        DGV1.Columns("job").Width = 150
        DGV1.Columns("hides").Width = 40
        DGV1.Columns("runact").Width = 40

        DGV1.Columns("inoutall").Width = 50


        DGV1.Columns("qc").Width = 40
        ' Freezing names also keeps id, the column left of it, fixed while scrolling horizontally.
        DGV1.Columns("names").Frozen = True
    End Sub
    ''' <summary>
    ''' Commands are chosen by the clicked item's display text. Changing a button caption without
    ''' changing these cases silently disables that command.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim CmdIndex As String = e.ClickedItem.Text

        Select Case CmdIndex
            Case "新增" : DataAdd()
            Case "修改" : DataEDIT()
            Case "刪除" : DataDEL()
            Case "尋找" : DataFind()
            Case "列印" : DataPrint()
            Case "變更" : DataChange()
        End Select
    End Sub
    ''' <summary>
    ''' Renames a company id. It updates comp_bas first, then calls ChangeFieldValue for compid,
    ''' incompid and outcompid with the old and new id, and finally reloads. Unlike edit and delete,
    ''' it does not block reserved "_" ids.
    ''' </summary>
    Private Sub DataChange()
        If DGV1.RowCount <= 0 Then Exit Sub

        id = DGV1("id", DGV1.CurrentRow.Index).Value

        If MsgBox("此動作為整個資料庫作變動，若中途發生問題將導致資料錯誤，確定變更代號嗎？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' The prompt is prefilled with the current id. Cancelling the prompt returns an empty
        ' string, which the length check below rejects.
        Dim tID As String = Trim(InputBox("請輸入新的編號", , id))

        ' Accepts new ids of 1 to 10 units as measured by LenW. For example, an empty string or an
        ' 11-character string stops here before any update runs.
        If LenW(tID) <= 0 Or LenW(tID) > 10 Then
            MsgBox("編號不可空白、超過 10 碼", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        SqlqueryW("update comp_bas set id='" & SqlText(tID) & "' where id='" & SqlText(id) & "'", "lc", True)

        ChangeFieldValue("compid", "lc", id, tID)
        ChangeFieldValue("incompid", "lc", id, tID)
        ChangeFieldValue("outcompid", "lc", id, tID)

        MsgBox("變更完成", MsgBoxStyle.Information)

        LoadData()
    End Sub
    ''' <summary>
    ''' Fills a03tmp with the rows as they currently appear in DGV1, in grid order, then calls
    ''' PrintReport("A03"). Rows left from this user's earlier print are deleted first so they do
    ''' not appear in the new report.
    ''' </summary>
    Private Sub DataPrint()
        Me.Cursor = Cursors.WaitCursor

        SqlqueryW("delete from a03tmp where usr='" & SqlText(LogUsr) & "'", "tmp", True)

        For I As Integer = 0 To DGV1.RowCount - 1
            id = DGV1("id", I).Value
            names = DGV1("names", I).Value
            pscd = DGV1("pscd", I).Value
            ' This is the combined tel/tel2 text built in LoadData. zip, zip2 and addr2 are not
            ' copied into a03tmp.
            tel = DGV1("tel", I).Value
            fax = DGV1("fax", I).Value

            web = DGV1("web", I).Value
            notes = DGV1("notes", I).Value
            tick = DGV1("tick", I).Value
            addr = DGV1("addr", I).Value
            pscdName = DGV1("pscdname", I).Value
            job = DGV1("job", I).Value

            SqlqueryW("insert into a03tmp(id,name,pscd,tel,fax,web,notes,tick,addr,usr,pscdname,job) values('" & SqlText(id) & "','" & SqlText(names) & "','" & SqlText(pscd) & "','" & SqlText(tel) & "','" & SqlText(fax) & "','" & SqlText(web) & "','" & SqlText(notes) & "','" & SqlText(tick) & "','" & SqlText(addr) & "','" & SqlText(LogUsr) & "','" & SqlText(pscdName) & "','" & SqlText(job) & "')", "tmp", True)
        Next

        PrintReport("A03")

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens FrmFindComp modally, then uses the shared tMax/TmpAry to jump. If tMax is at least 0
    ''' it selects the first row whose id equals TmpAry(0); if no row matches, the selection does
    ''' not change.
    ''' </summary>
    Private Sub DataFind()
        Dim FORMID As New FrmFindComp
        FORMID.ShowDialog()

        If tMax >= 0 Then
            For I As Integer = 0 To DGV1.RowCount - 1
                If DGV1("id", I).Value = TmpAry(0) Then
                    DGV1.CurrentCell = DGV1("id", I)
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets TmpAry to "COMP", the mode "ADD" and an empty id before FrmA03B opens. The grid reloads
    ''' after the dialog closes, whatever the outcome.
    ''' </summary>
    Private Sub DataAdd()
        tMax = 2
        ReDim TmpAry(tMax)
        TmpAry(0) = "COMP"
        TmpAry(1) = "ADD"
        TmpAry(2) = ""

        Dim ADDF As New FrmA03B
        ADDF.ShowDialog()

        LoadData()
    End Sub
    ''' <summary>
    ''' Same TmpAry layout as DataAdd, but with mode "EDIT" and the selected id. After the reload it
    ''' reselects the row with that id so the user stays on the company they edited.
    ''' </summary>
    Private Sub DataEDIT()
        If DGV1.RowCount <= 0 Then Exit Sub

        tMax = 2
        ReDim TmpAry(tMax)

        oID = DGV1("id", DGV1.CurrentRow.Index).Value

        ' Ids beginning with "_", such as the seeded _IN, _OUT and _REW, are refused here and in
        ' DataDEL.
        If Microsoft.VisualBasic.Left(oID, 1) = "_" Then
            MsgBox("系統內定，無法變動", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        TmpAry(0) = "COMP"
        TmpAry(1) = "EDIT"
        TmpAry(2) = oID
        Dim EDITF As New FrmA03B
        EDITF.ShowDialog()

        LoadData()

        For I As Integer = 0 To DGV1.RowCount - 1
            If DGV1("id", I).Value = oID Then
                DGV1.CurrentCell = DGV1("id", I)
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the selected comp_bas row after a Yes confirmation. Nothing in this routine touches
    ''' comp_cont_bas.
    ''' </summary>
    Private Sub DataDEL()
        If DGV1.RowCount <= 0 Then Exit Sub

        id = DGV1("id", DGV1.CurrentRow.Index).Value

        If Microsoft.VisualBasic.Left(id, 1) = "_" Then
            MsgBox("系統內定，無法變動", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If MsgBox("確定刪除編號：" & id & " 嗎？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            SqlqueryW("delete from comp_bas where id='" & SqlText(id) & "'", "lc", True)
            LoadData()
        End If
    End Sub
    ''' <summary>
    ''' CellEnter fires on every cell change, including moves within the same row, so contacts are
    ''' re-queried each time.
    ''' </summary>
    Private Sub DGV1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellEnter
        GetDatas()
    End Sub
    ''' <summary>
    ''' Clears and rebuilds DGV2, then fills it with the current DGV1 row's contacts ordered by
    ''' name. A company with no contacts leaves DGV2 with headers only.
    ''' </summary>
    Private Sub GetDatas()
        SetDGV2()

        id = DGV1("id", DGV1.CurrentRow.Index).Value
        Dim rs2 As DataTable = SqlqueryW("select * from comp_cont_bas where compid='" & SqlText(id) & "' order by name", "lc", True)
        If rs2.Rows.Count > 0 Then
            For I As Integer = 0 To rs2.Rows.Count - 1
                DGV2.Rows.Add()

                cont_Name = Trim(rs2.Rows(I).Item("name") & "")
                cont_Pro = Trim(rs2.Rows(I).Item("proname") & "")
                cont_tel = Trim(rs2.Rows(I).Item("tel") & "")
                cont_Mtel = Trim(rs2.Rows(I).Item("mtel") & "")
                cont_eMail = Trim(rs2.Rows(I).Item("email") & "")
                cont_birthdat = Trim(rs2.Rows(I).Item("birthdat") & "")

                DGV2("names", DGV2.RowCount - 1).Value = cont_Name
                DGV2("proname", DGV2.RowCount - 1).Value = cont_Pro
                DGV2("tel", DGV2.RowCount - 1).Value = cont_tel
                DGV2("mtel", DGV2.RowCount - 1).Value = cont_Mtel
                DGV2("email", DGV2.RowCount - 1).Value = cont_eMail
                DGV2("birthdat", DGV2.RowCount - 1).Value = cont_birthdat
            Next
        End If
        CloseRS(rs2)
    End Sub
    Private Sub SetDGV2()
        DGV2.Rows.Clear()
        DGV2.Columns.Clear()
        DGV2.Columns.Add("names", "名稱")
        DGV2.Columns.Add("proname", "職稱")
        DGV2.Columns.Add("tel", "電話")
        DGV2.Columns.Add("mtel", "手機")
        DGV2.Columns.Add("birthdat", "生日")
        DGV2.Columns.Add("email", "E-Mail")
        DGV2.Columns("names").Width = 100
        DGV2.Columns("proname").Width = 100
        DGV2.Columns("tel").Width = 100
        DGV2.Columns("birthdat").Width = 80
        DGV2.Columns("mtel").Width = 100
        DGV2.Columns("email").Width = 200
        DGV2.Columns("email").DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)
        DGV2.Columns("email").DefaultCellStyle.ForeColor = Color.Blue
    End Sub


    ''' <summary>
    ''' Chooses the action by the name of the double-clicked column. Header cells (index -1) are
    ''' ignored.
    ''' </summary>
    Private Sub DGV1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV1.CellMouseDoubleClick
        If DGV1.RowCount <= 0 Then Exit Sub
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        Dim CmdIndex As String = DGV1.Columns(e.ColumnIndex).Name
        Dim Str As String

        Select Case CmdIndex
            Case "web"

                Str = LCase(Trim(DGV1(e.ColumnIndex, e.RowIndex).Value))
                If Str = "" Then Exit Sub

                If Microsoft.VisualBasic.Left(Str, 7) = "http://" OrElse Microsoft.VisualBasic.Left(Str, 8) = "https://" Then
                    Process.Start(DGV1(e.ColumnIndex, e.RowIndex).Value)
                Else
                    Process.Start("http://" & DGV1(e.ColumnIndex, e.RowIndex).Value)
                End If

            Case "addr", "addr2"

                Str = Trim(DGV1(e.ColumnIndex, e.RowIndex).Value)
                If Str = "" Then Exit Sub


                ' The trimmed address text is appended directly as the map search query.
                Process.Start("https://maps.google.com.tw/maps?hl=zh-TW&tab=wl&q=" & Str)

            ' Double-clicking any other column opens the edit dialog. That dialog still refuses
            ' reserved "_" ids.
            Case Else
                DataEDIT()
        End Select
    End Sub
    Private Sub DGV2_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV2.CellMouseDoubleClick
        If DGV2.RowCount <= 0 Then Exit Sub
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        Dim CmdIndex As String = DGV2.Columns(e.ColumnIndex).Name
        Dim Str As String

        Select Case CmdIndex
            Case "email"

                ' A non-empty email cell is opened as a mailto: link through Process.Start.
                Str = Trim(DGV2(e.ColumnIndex, e.RowIndex).Value)
                If Str = "" Then Exit Sub

                Process.Start("mailto:" & Str)

        End Select
    End Sub

    ''' <summary>
    ''' Opens the import dialog FrmA03C modally, then reloads the grid so any imported rows appear.
    ''' </summary>
    Private Sub 匯入ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 匯入ToolStripMenuItem.Click
        Dim FMID As New FrmA03C
        FMID.ShowDialog()

        LoadData()
    End Sub

    ''' <summary>
    ''' Opens FrmA03D modally and then reloads DGV1, just as import does.
    ''' </summary>
    Private Sub 匯出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 匯出ToolStripMenuItem.Click
        Dim FMID As New FrmA03D
        FMID.ShowDialog()

        LoadData()
    End Sub
End Class
