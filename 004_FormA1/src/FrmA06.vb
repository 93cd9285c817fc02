' Maintains bill-of-materials rows in the item_bom table: it shows them, lets the user add, edit,
' delete and copy them, and prints an expanded BOM. The 全部顯示 tab lists every parent/child row in
' DGV1. The 母件導向 tab lists distinct parents in DGV2 and the selected parent's children in DGV3,
' and TV1 shows the selected parent's tree in both cases. Dialogs FrmA06B, FrmA06C and FrmFindID
' exchange data with this form through the shared TmpAry/tMax pair. After every change the visible
' tab's grids are rebuilt from the database. The form-level fields mainID, childID and the rest
' are scratch values that many methods overwrite.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmA06
    ''' <summary>
    ''' rsITEM holds id, name and skip for every item_bas row; it is loaded once in FrmA06_Load and
    ''' serves as an in-memory lookup, so names appear without SQL joins.
    ''' </summary>
    Dim rs1, rsITEM As DataTable
    Dim dr() As DataRow
    ''' <summary>
    ''' These are shared scratch fields that many methods overwrite, so a value is only meaningful
    ''' right after the code sets it. For example, GetBOMDatas sets mainID and mainName just before
    ''' handing them to TreeViewLoadBOM.
    ''' </summary>
    Dim mainID, mainName, childID, childName As String
    Dim num As Decimal
    Dim notes As String
    Dim seq As Integer

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal; for example A'B
    ''' becomes A''B.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds DGV1 from scratch. Ordering by mainid, seq, childid keeps each parent's children
    ''' together and in seq order. Names are looked up in rsITEM, so rsITEM must already be loaded,
    ''' which FrmA06_Load does before calling this.
    ''' </summary>
    Private Sub LoadData()
        SetDGV1()

        rs1 = SqlqueryW("select * from item_bom order by mainid,seq,childid", "lc", True)
        If rs1.Rows.Count > 0 Then
            For i = 0 To rs1.Rows.Count - 1
                DGV1.Rows.Add()

                mainID = Trim(rs1.Rows(i)("mainid") & "")
                mainName = ""
                ' An id with no item_bas row keeps an empty name instead of failing.
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & mainID & "'")
                    If dr.Count > 0 Then mainName = Trim(dr(0)("name") & "")
                End If

                childID = Trim(rs1.Rows(i)("childid") & "")
                childName = ""
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & childID & "'")
                    If dr.Count > 0 Then childName = Trim(dr(0)("name") & "")
                End If

                num = UnMnyC(rs1.Rows(i)("num"), 10)
                notes = Trim(rs1.Rows(i)("notes") & "")
                seq = UnMnyW(rs1.Rows(i)("seq"))

                ' Each value goes into the row just added, which is always the last one (RowCount
                ' - 1).
                DGV1("mainid", DGV1.RowCount - 1).Value = mainID
                DGV1("mainname", DGV1.RowCount - 1).Value = mainName
                DGV1("childid", DGV1.RowCount - 1).Value = childID
                DGV1("childname", DGV1.RowCount - 1).Value = childName
                DGV1("num", DGV1.RowCount - 1).Value = num
                DGV1("notes", DGV1.RowCount - 1).Value = notes
                DGV1("seq", DGV1.RowCount - 1).Value = seq
            Next
            ' Selects the first row and loads its tree into TV1. When item_bom is empty the grid
            ' stays empty and TV1 is not refreshed.
            DGV1.CurrentCell = DGV1("mainid", 0)
            GetBOMDatas()
        End If
    End Sub

    ''' <summary>
    ''' Clears both rows and columns, so every load recreates the columns. Every DGV1 lookup in this
    ''' form uses these column names as keys.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()

        DGV1.Columns.Add("mainid", "母件")
        DGV1.Columns.Add("mainname", "母件名稱")
        DGV1.Columns.Add("seq", "排序")
        DGV1.Columns.Add("childid", "子件")
        DGV1.Columns.Add("childname", "子件名稱")
        DGV1.Columns.Add("num", "用料量")
        DGV1.Columns.Add("notes", "備註")

        DGV1.Columns("mainid").Width = 150
        DGV1.Columns("mainname").Width = 250
        DGV1.Columns("childid").Width = 150
        DGV1.Columns("childname").Width = 250
        DGV1.Columns("num").Width = 70
        DGV1.Columns("notes").Width = 150
        DGV1.Columns("seq").Width = 40
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's caption text, so renaming a caption disconnects its
    ''' action. Adding rows is reached only through the menu items further down.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Text
            Case "修改"
                DataEdit()
            Case "刪除"
                DataDel()
            Case "複製"
                DataCopy()
            Case "列印"
                DataPrint()
        End Select
    End Sub

    ''' <summary>
    ''' Chooses the parent from the visible tab and clears this user's a06tmp rows. GetBom then
    ''' expands the BOM into Ary3, with bomMax as the last index. One a06tmp row is written per
    ''' entry, and report A06 is printed from them.
    ''' </summary>
    Private Sub DataPrint()
        If DGV1.RowCount <= 0 Then Exit Sub
        Dim Ary3(,) As String = Nothing
        Dim bomMax As Long
        Dim seq As Integer
        Dim txtHead As String = ""
        Dim txt As String
        Dim skip As String

        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                mainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                mainName = DGV1("mainname", DGV1.CurrentRow.Index).Value
                txtHead = ""
            Case "母件導向"
                mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                mainName = DGV2("mainname", DGV2.CurrentRow.Index).Value
                txtHead = ""
        End Select
        ' Starting at -1 makes the loop below run zero times if GetBom adds no entries.
        bomMax = -1

        ' The delete is limited to LogUsr's rows, so other users' pending print rows are left
        ' alone.
        SqlqueryW("delete from a06tmp where usr='" & SqlText(LogUsr) & "'", "tmp", True)

        GetBom(mainID, Ary3, bomMax, "CHILD", True, 1, 0)
        For x = 0 To bomMax
            childID = Ary3(x, 0)

            ' Column 6 of Ary3 becomes the indent width in txt below. Columns 0, 3, 4 and 7 supply
            ' the child id, quantity, name and notes.
            seq = UnMnyW(Ary3(x, 6))

            childName = Ary3(x, 4)
            num = UnMnyC(Ary3(x, 3), 10)

            notes = Ary3(x, 7)

            skip = ""
            If rsITEM.Rows.Count > 0 Then
                dr = rsITEM.Select("id='" & childID & "'")
                If dr.Count > 0 Then skip = Trim(dr(0)("skip") & "")
            End If

            ' Builds the indented line. With seq 2, name Bolt and notes X, txt becomes "  Bolt
            ' [X]". The bracketed notes text is also what goes into the notes column.
            If notes <> "" Then notes = " [" & notes & "]"
            txt = Space(seq) & childName & notes

            ' The loop counter x is stored as seq, so the report can keep GetBom's order. num is
            ' concatenated unquoted as a numeric literal.
            SqlqueryW("insert into A06tmp(mainid,mainname,mainnotes,seq,txt,num,usr,notes,skip,childID) values('" & SqlText(mainID) & "','" & SqlText(mainName) & "','" & SqlText(txtHead) & "'," & x & ",'" & SqlText(txt) & "'," & num & ",'" & SqlText(LogUsr) & "','" & SqlText(notes) & "','" & SqlText(skip) & "','" & SqlText(childID) & "')", "tmp", True)
        Next

        PrintReport("A06")
    End Sub

    ''' <summary>
    ''' Copies the current parent's whole BOM onto another item id picked in FrmFindID. The two tab
    ''' branches differ only in which grid supplies the source and which reload follows.
    ''' </summary>
    Private Sub DataCopy()
        If DGV1.RowCount <= 0 Then Exit Sub

        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                mainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                If MsgBox("確定複製母件：" & mainID & " 的所屬 BOM 到另一個料號嗎？", vbQuestion + vbYesNo) = vbYes Then
                    Dim f As FrmFindID = New FrmFindID()
                    f.ShowDialog()
                    ' The code treats tMax >= 0 as meaning the dialog left a chosen id in
                    ' TmpAry(0).
                    If tMax >= 0 Then
                        childID = TmpAry(0)
                        If MsgBox("複製到 " & childID & " 嗎？(原 " & childID & " 若有 BOM 將被覆蓋)", vbQuestion + vbYesNo) = vbYes Then
                            ' The target's existing rows are deleted before the insert-select
                            ' copies every source row under the target id. Reversing the order
                            ' would delete the rows just copied.
                            SqlqueryW("delete from item_bom where mainid='" & SqlText(childID) & "'", "lc", True)
                            SqlqueryW("insert into item_bom(mainid,childid,num,usr,modifydat,modifytim,notes,seq) select '" & SqlText(childID) & "',childid,num,usr,modifydat,modifytim,notes,seq from item_bom where mainid='" & SqlText(mainID) & "'", "lc", True)
                            LoadData()
                        End If
                    End If
                End If
            Case "母件導向"
                mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                If MsgBox("確定複製母件：" & mainID & " 的所屬 BOM 到另一個料號嗎？", vbQuestion + vbYesNo) = vbYes Then
                    Dim g As FrmFindID = New FrmFindID()
                    g.ShowDialog()
                    If tMax >= 0 Then
                        childID = TmpAry(0)
                        If MsgBox("複製到 " & childID & " 嗎？(原 " & childID & " 若有 BOM 將被覆蓋)", vbQuestion + vbYesNo) = vbYes Then
                            SqlqueryW("delete from item_bom where mainid='" & SqlText(childID) & "'", "lc", True)
                            SqlqueryW("insert into item_bom(mainid,childid,num,usr,modifydat,modifytim,notes,seq) select '" & SqlText(childID) & "',childid,num,usr,modifydat,modifytim,notes,seq from item_bom where mainid='" & SqlText(mainID) & "'", "lc", True)
                            LoadList2()
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills the six TmpAry slots for FrmA06B. Slot 0 holds the mode ("ADD") and slot 1 the preset
    ''' parent id, left blank here so no parent is preset.
    ''' </summary>
    Private Sub DataAdd()
        tMax = 5
        ReDim TmpAry(0 To tMax)
        TmpAry(0) = "ADD"
        TmpAry(1) = ""
        TmpAry(2) = ""
        TmpAry(3) = ""
        TmpAry(4) = ""
        TmpAry(5) = ""

        Dim f As FrmA06B = New FrmA06B
        f.ShowDialog()

        ' Reloads whichever tab is visible, whatever the dialog did.
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                LoadData()
            Case "母件導向"
                LoadList2()
        End Select
    End Sub

    ''' <summary>
    ''' Same as DataAdd, except slot 1 is preset to the parent of the current row in the visible
    ''' tab's parent grid.
    ''' </summary>
    Private Sub DataAdd2()
        If DGV1.RowCount <= 0 Then Exit Sub
        tMax = 5
        ReDim TmpAry(0 To tMax)

        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                TmpAry(0) = "ADD"
                TmpAry(1) = DGV1("mainid", DGV1.CurrentRow.Index).Value
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()

                LoadData()
            Case "母件導向"
                TmpAry(0) = "ADD"
                TmpAry(1) = DGV2("mainid", DGV2.CurrentRow.Index).Value
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()

                LoadList2()
        End Select
    End Sub

    ''' <summary>
    ''' Presets the parent to the Name of TV1's selected node, so a child can be added under any
    ''' node shown in the tree, not just the top parent.
    ''' </summary>
    Private Sub DataAdd3()
        tMax = 5
        ReDim TmpAry(0 To tMax)

        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                TmpAry(0) = "ADD"
                TmpAry(1) = TV1.SelectedNode.Name
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()

                LoadData()
            Case "母件導向"
                TmpAry(0) = "ADD"
                TmpAry(1) = TV1.SelectedNode.Name
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()

                LoadList2()
        End Select
    End Sub

    ''' <summary>
    ''' Passes the current row to FrmA06B in EDIT mode, with slots 1 to 5 holding parent, child,
    ''' num, notes and seq. If tMax &gt;= 0 afterwards, TmpAry(0) and TmpAry(1) are read back as the
    ''' parent and child ids, so the same row can be reselected after the reload.
    ''' </summary>
    Private Sub DataEdit()
        If DGV1.RowCount <= 0 Then Exit Sub
        tMax = 5
        ReDim TmpAry(0 To tMax)
        Dim editChildID, editMainID As String
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                editMainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                editChildID = DGV1("childid", DGV1.CurrentRow.Index).Value

                TmpAry(0) = "EDIT"
                TmpAry(1) = editMainID
                TmpAry(2) = editChildID
                TmpAry(3) = DGV1("num", DGV1.CurrentRow.Index).Value
                TmpAry(4) = DGV1("notes", DGV1.CurrentRow.Index).Value
                TmpAry(5) = DGV1("seq", DGV1.CurrentRow.Index).Value

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()
                If tMax >= 0 Then
                    editMainID = TmpAry(0)
                    editChildID = TmpAry(1)
                    LoadData()
                    For i = 0 To DGV1.RowCount - 1
                        ' Both ids must match because a parent appears on as many rows as it has
                        ' children.
                        If DGV1("mainid", i).Value = editMainID And DGV1("childid", i).Value = editChildID Then
                            DGV1.CurrentCell = DGV1("mainid", i)
                            Exit For
                        End If
                    Next
                End If
            Case "母件導向"
                editMainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                editChildID = DGV3("childid", DGV3.CurrentRow.Index).Value

                TmpAry(0) = "EDIT"
                TmpAry(1) = editMainID
                TmpAry(2) = editChildID
                TmpAry(3) = DGV3("num", DGV3.CurrentRow.Index).Value
                TmpAry(4) = DGV3("notes", DGV3.CurrentRow.Index).Value
                TmpAry(5) = DGV3("seq", DGV3.CurrentRow.Index).Value

                Dim f As FrmA06B = New FrmA06B
                f.ShowDialog()
                If tMax >= 0 Then
                    editMainID = TmpAry(0)
                    editChildID = TmpAry(1)
                    LoadList2()
                    ' DGV2 is repositioned first: entering a DGV2 cell runs LoadData3, which
                    ' rebuilds DGV3. DGV3 can only be searched after that rebuild.
                    For i = 0 To DGV2.RowCount - 1
                        If DGV2("mainid", i).Value = editMainID Then
                            DGV2.CurrentCell = DGV2("mainid", i)
                            Exit For
                        End If
                    Next
                    For i = 0 To DGV3.RowCount - 1
                        If DGV3("childid", i).Value = editChildID Then
                            DGV3.CurrentCell = DGV3("childid", i)
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Deletes every item_bom row with the selected parent/child pair after confirmation, then
    ''' reloads the visible tab.
    ''' </summary>
    Private Sub DataDel()
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                If DGV1.RowCount <= 0 Then Exit Sub
                mainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                childID = DGV1("childid", DGV1.CurrentRow.Index).Value
                num = UnMnyC(DGV1("num", DGV1.CurrentRow.Index).Value, 10)

                If MsgBox("確定刪除母件：" & mainID & " 子件：" & childID & " 此結構嗎？", vbQuestion + vbYesNo) = vbYes Then
                    SqlqueryW("delete from item_bom where mainid='" & SqlText(mainID) & "' and childid='" & SqlText(childID) & "'", "lc", True)
                    LoadData()
                End If
            Case "母件導向"
                If DGV2.RowCount <= 0 Then Exit Sub
                mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                childID = DGV3("childid", DGV3.CurrentRow.Index).Value
                num = UnMnyC(DGV3("num", DGV3.CurrentRow.Index).Value, 10)

                If MsgBox("確定刪除母件：" & mainID & " 子件：" & childID & " 此結構嗎？", vbQuestion + vbYesNo) = vbYes Then
                    SqlqueryW("delete from item_bom where mainid='" & SqlText(mainID) & "' and childid='" & SqlText(childID) & "'", "lc", True)
                    LoadList2()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Closes both form-level tables before disposing the form.
    ''' </summary>
    Private Sub FrmA06_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rs1)
        CloseRS(rsITEM)
        Dispose()
    End Sub

    Private Sub FrmA06_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' rsITEM must be filled before LoadData runs, because every name lookup in this form reads
        ' it.
        rsITEM = SqlqueryW("select id,name,skip from item_bas", "lc", True)
        SetItemKid(ToolStripComboBox2)
        ' 全部 at index 0 is the no-filter entry; LoadList2 checks for exactly that text.
        ToolStripComboBox2.Items.Insert(0, "全部")
        ToolStripComboBox2.SelectedIndex = 0

        ' This combo chooses whether the search box below matches parent ids or child ids.
        ToolStripComboBox1.Items.Clear()
        ToolStripComboBox1.Items.Add("母件")
        ToolStripComboBox1.Items.Add("子件")
        ToolStripComboBox1.SelectedIndex = 0

        LoadData()
    End Sub

    ''' <summary>
    ''' Incremental search: the leading keyLen characters of each id are compared with the
    ''' upper-cased search text. The loop does not stop at a match, so the selection ends on the
    ''' last matching row. With rows AB01 and AB02 and search text ab, AB02 ends up selected.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim keyLen As Integer

        keyLen = LenW(ToolStripTextBox1.Text)
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                Select Case ToolStripComboBox1.Text
                    Case "母件"
                        For i = 0 To DGV1.RowCount - 1
                            If Trim(Strings.Left(DGV1("mainid", i).Value, keyLen)) = UCase(ToolStripTextBox1.Text) Then
                                DGV1.CurrentCell = DGV1("mainid", i)
                                DGV1.FirstDisplayedScrollingRowIndex = i
                                AppDoEvents(0)
                            End If
                        Next
                    Case "子件"
                        For i = 0 To DGV1.RowCount - 1
                            If Trim(Strings.Left(DGV1("childid", i).Value, keyLen)) = UCase(ToolStripTextBox1.Text) Then
                                DGV1.CurrentCell = DGV1("childid", i)
                                DGV1.FirstDisplayedScrollingRowIndex = i
                                AppDoEvents(0)
                            End If
                        Next
                End Select
            Case "母件導向"
                Select Case ToolStripComboBox1.Text
                    Case "母件"
                        For i = 0 To DGV2.RowCount - 1
                            If Trim(Strings.Left(DGV2("mainid", i).Value, keyLen)) = UCase(ToolStripTextBox1.Text) Then
                                DGV2.CurrentCell = DGV2("mainid", i)
                                DGV2.FirstDisplayedScrollingRowIndex = i
                                AppDoEvents(0)
                            End If
                        Next
                    Case "子件"
                        For i = 0 To DGV3.RowCount - 1
                            If Trim(Strings.Left(DGV3("childid", i).Value, keyLen)) = UCase(ToolStripTextBox1.Text) Then
                                DGV3.CurrentCell = DGV3("childid", i)
                                DGV3.FirstDisplayedScrollingRowIndex = i
                                AppDoEvents(0)
                            End If
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Every cell entry in DGV1 reloads TV1 for that row's parent.
    ''' </summary>
    Private Sub DGV1_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellEnter
        GetBOMDatas()
    End Sub

    ''' <summary>
    ''' Takes the parent from the visible tab's parent grid and rebuilds TV1 from it. It does
    ''' nothing when that grid is empty.
    ''' </summary>
    Private Sub GetBOMDatas()
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                If DGV1.RowCount <= 0 Then Exit Sub
                mainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                mainName = DGV1("mainname", DGV1.CurrentRow.Index).Value
            Case "母件導向"
                If DGV2.RowCount <= 0 Then Exit Sub
                mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                mainName = DGV2("mainname", DGV2.CurrentRow.Index).Value
        End Select

        TreeViewLoadBOM(mainID, mainName, TV1, True, True)
    End Sub

    Private Sub 新的母件ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 新的母件ToolStripMenuItem.Click
        DataAdd()
    End Sub

    Private Sub 增加子件ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 增加子件ToolStripMenuItem.Click
        DataAdd2()
    End Sub

    Private Sub 增加子件ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles 增加子件ToolStripMenuItem1.Click
        DataAdd3()
    End Sub

    ''' <summary>
    ''' Opens FrmA06C in ADD2 mode, with slot 1 set to the current parent, or empty when the parent
    ''' grid has no rows.
    ''' </summary>
    Private Sub 新增多子件ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 新增多子件ToolStripMenuItem.Click
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                mainID = ""
                If DGV1.RowCount > 0 Then mainID = DGV1("mainid", DGV1.CurrentRow.Index).Value
                tMax = 5
                ReDim TmpAry(0 To tMax)
                TmpAry(0) = "ADD2"
                TmpAry(1) = mainID
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06C = New FrmA06C
                f.ShowDialog()

                LoadData()
            Case "母件導向"
                mainID = ""
                If DGV2.RowCount > 0 Then mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
                tMax = 5
                ReDim TmpAry(0 To tMax)
                TmpAry(0) = "ADD2"
                TmpAry(1) = mainID
                TmpAry(2) = ""
                TmpAry(3) = ""
                TmpAry(4) = ""
                TmpAry(5) = ""

                Dim f As FrmA06C = New FrmA06C
                f.ShowDialog()

                LoadList2()
        End Select
    End Sub

    ''' <summary>
    ''' Switching tabs rebuilds that tab's grids, so data never carries over stale from the other
    ''' tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedTab.Text
            Case "全部顯示"
                LoadData()
            Case "母件導向"
                LoadList2()
        End Select
    End Sub

    ''' <summary>
    ''' Fills DGV2 with the distinct parents in item_bom, optionally limited to one item kind, and
    ''' then loads DGV3. Because of the join with item_bas, a parent with no item_bas row is omitted
    ''' here, while DGV1 still lists it.
    ''' </summary>
    Private Sub LoadList2()
        Dim s, ss As String

        SetDGV2()

        ' The kind code is taken as the first five characters of the selected item, trimmed. 全部 is
        ' shorter than five characters, so it passes through unchanged.
        s = Trim(Strings.Left(ToolStripComboBox2.SelectedItem, 5))
        If s = "全部" Then
            ss = ""
        Else
            ss = " and item_bas.kid='" & SqlText(s) & "'"
        End If

        Dim rs2 As DataTable = SqlqueryW("select item_bas.id,item_bas.name from (select distinct(mainid) as mainid from item_bom) A,item_bas where A.mainid=item_bas.id " & ss & " order by A.mainid", "lc", True)
        If rs2.Rows.Count > 0 Then
            For i = 0 To rs2.Rows.Count - 1
                DGV2.Rows.Add()

                mainID = Trim(rs2.Rows(i)("id") & "")
                mainName = Trim(rs2.Rows(i)("name") & "")

                DGV2("mainid", DGV2.RowCount - 1).Value = mainID
                DGV2("mainname", DGV2.RowCount - 1).Value = mainName
            Next
        End If
        CloseRS(rs2)

        LoadData3()
    End Sub

    Private Sub SetDGV2()
        DGV2.Rows.Clear()
        DGV2.Columns.Clear()

        DGV2.Columns.Add("mainid", "母件")
        DGV2.Columns.Add("mainname", "母件料品名稱")

        DGV2.Columns("mainid").Width = 150
        DGV2.Columns("mainname").Width = 200
    End Sub

    Private Sub DGV2_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV2.CellEnter
        LoadData3()
    End Sub

    ''' <summary>
    ''' Rebuilds DGV3 with the children of DGV2's current parent, ordered by seq and childid.
    ''' </summary>
    Private Sub LoadData3()
        SetDGV3()

        If DGV2.RowCount <= 0 Then Exit Sub

        ' If reading CurrentRow fails, for example right after SetDGV2 rebuilt the grid, the first
        ' row's parent is used instead.
        Try
            mainID = DGV2("mainid", DGV2.CurrentRow.Index).Value
        Catch ex As Exception
            mainID = DGV2("mainid", 0).Value
        End Try

        GetBOMDatas()

        ' This local rs1 shadows the form-level field and is closed at the end of the method, so
        ' LoadData's table is not affected.
        Dim rs1 As DataTable = SqlqueryW("select * from item_bom where mainid='" & SqlText(mainID) & "' order by seq,childid", "lc", True)
        If rs1.Rows.Count > 0 Then
            For i = 0 To rs1.Rows.Count - 1
                DGV3.Rows.Add()

                childID = Trim(rs1.Rows(i)("childid") & "")
                childName = ""
                If rsITEM.Rows.Count > 0 Then
                    dr = rsITEM.Select("id='" & childID & "'")
                    If dr.Count > 0 Then childName = Trim(dr(0)("name") & "")
                End If

                num = UnMnyC(rs1.Rows(i)("num"), 10)
                notes = Trim(rs1.Rows(i)("notes") & "")
                seq = UnMnyW(rs1.Rows(i)("seq"))

                DGV3("childid", DGV3.RowCount - 1).Value = childID
                DGV3("childname", DGV3.RowCount - 1).Value = childName
                DGV3("num", DGV3.RowCount - 1).Value = num
                DGV3("notes", DGV3.RowCount - 1).Value = notes
                DGV3("seq", DGV3.RowCount - 1).Value = seq
            Next
        End If
        CloseRS(rs1)
    End Sub

    ''' <summary>
    ''' Same keying scheme as SetDGV1. Rows and columns are recreated on every call, and seq is the
    ''' first column.
    ''' </summary>
    Private Sub SetDGV3()
        DGV3.Rows.Clear()
        DGV3.Columns.Clear()

        DGV3.Columns.Add("seq", "排序")
        DGV3.Columns.Add("childid", "子件")
        DGV3.Columns.Add("childname", "子件料品名稱")
        DGV3.Columns.Add("num", "用料量")
        DGV3.Columns.Add("notes", "備註")

        DGV3.Columns("childid").Width = 150
        DGV3.Columns("childname").Width = 250
        DGV3.Columns("num").Width = 60
        DGV3.Columns("notes").Width = 150
        DGV3.Columns("seq").Width = 40
    End Sub

    ''' <summary>
    ''' Changing the kind filter rebuilds the parent list and the child grid.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        LoadList2()
    End Sub

    ''' <summary>
    ''' Double-clicking a child row opens the same edit flow as the edit toolbar button.
    ''' </summary>
    Private Sub DGV3_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV3.CellMouseDoubleClick
        DataEdit()
    End Sub

    Private Sub DGV1_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV1.CellMouseDoubleClick
        DataEdit()
    End Sub
End Class
