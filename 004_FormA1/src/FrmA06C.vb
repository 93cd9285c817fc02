' Lets the user build a bill of materials: one parent item plus a grid of child items with usage
' quantities, each pair then saved into item_bom. The parent ID starts from TmpAry(1) on load and
' can be replaced through FrmFindID. Children come from FrmFindID2, which leaves its picks in
' TmpAry2 with tMax as the last index; a negative tMax means nothing was picked. Saving runs in
' two passes: every row is checked against the database first, and inserts begin only after all
' rows pass.
Imports LCDLL
Imports LCDLL.Class1
Public Class FrmA06C
    Dim mainID As String
    Dim childID As String
    Dim childName As String
    Dim num As Decimal
    Private Sub FrmA06C_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub FrmA06C_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mainID = TmpAry(1)
        Me.ToolStripTextBox1.Text = mainID

        SetDGV1()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch with three columns; only the quantity column stays editable,
    ''' and its background colour marks it.
    ''' </summary>
    Private Sub SetDGV1()
        With DGV1
            .Rows.Clear()
            .Columns.Clear()
            .Columns.Add("childid", "子件")
            .Columns.Add("childname", "子件料品")
            .Columns.Add("num", "用料量")

            .Columns("childid").Width = 150
            .Columns("childname").Width = 150
            .Columns("num").Width = 60

            .Columns("childid").ReadOnly = True
            .Columns("childname").ReadOnly = True

            .Columns("num").DefaultCellStyle.BackColor = Color.AntiqueWhite
        End With
    End Sub
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Dispatch is by caption text, so the toolbar captions must match these strings exactly.
        Select Case e.ClickedItem.Text
            Case "選取母件"
                DataFindMainID()
            Case "選取子件"
                DataFindChildID()
            Case "刪除子件"
                ' Deletes the current row, but only when the grid has rows.
                If DGV1.RowCount <= 0 Then Exit Sub
                DGV1.Rows.RemoveAt(DGV1.CurrentRow.Index)
        End Select
    End Sub
    Private Sub DataFindMainID()
        Dim FindID As New FrmFindID
        FindID.ShowDialog()

        ' Only a confirmed selection replaces the parent ID; when nothing is picked the typed text
        ' is kept.
        If tMax >= 0 Then
            Me.ToolStripTextBox1.Text = TmpAry(0)
        End If
    End Sub
    Private Sub DataFindChildID()
        Dim FindID As New FrmFindID2
        FindID.ShowDialog()

        If tMax >= 0 Then
            ' tMax is inclusive, so tMax = 2 appends three rows, each starting at quantity 1,
            ' after any rows already in the grid.
            For I As Long = 0 To tMax
                childID = TmpAry2(I, 0)
                childName = TmpAry2(I, 1)
                num = 1

                DGV1.Rows.Add()
                DGV1.Item("childid", DGV1.RowCount - 1).Value = childID
                DGV1.Item("childname", DGV1.RowCount - 1).Value = childName
                DGV1.Item("num", DGV1.RowCount - 1).Value = num
            Next
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tmptable As DataTable
        Dim strSql As String
        Dim i As Integer
        If DGV1.RowCount <= 0 Then Exit Sub
        ' Moving the current cell ends any edit in progress, so a quantity that was just typed is
        ' committed before the rows are read.
        DGV1.CurrentCell = DGV1("childid", 0)
        Call AppDoEvents(0)
        mainID = Me.ToolStripTextBox1.Text
        If mainID = "" Then
            MsgBox("母件不可空白", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Doubling single quotes keeps the ID inside the SQL literal, e.g. A'1 becomes 'A''1'. The
        ' parent must already exist in item_bas.
        tmptable = SqlqueryW("select id from item_bas where id='" & Replace(mainID, "'", "''") & "'", "lc", True)
        If tmptable.Rows.Count <= 0 Then
            MsgBox("母件輸入錯誤", MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        For I = 0 To DGV1.RowCount - 1
            childID = Trim(DGV1("childid", I).Value & "")
            num = UnMnyC(DGV1("num", I).Value, 10)

            '→判斷
            If childID = "" Then
                MsgBox("第 " & I + 1 & " 列子件不可空白", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf childID = mainID Then
                MsgBox("第 " & I + 1 & " 子件不可與母件相同", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' If the parent-child pair already exists in item_bom, the whole save stops before any
            ' insert runs.
            strSql = "select * from item_bom where mainid='" & Replace(mainID, "'", "''") & "' and childid='" & Replace(childID, "'", "''") & "'"
            tmptable = SqlqueryW(strSql, "lc", True)
            If tmptable.Rows.Count > 0 Then
                MsgBox("第 " & (I + 1) & " 母件：" & mainID & " 子件：" & childID & " 此組 BOM 已存在", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            tmptable = SqlqueryW("select id from item_bas where id='" & Replace(childID, "'", "''") & "'", "lc", True)
            If tmptable.Rows.Count <= 0 Then
                MsgBox("第 " & (I + 1) & " 子件輸入錯誤", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        ' This second pass is reached only when every row passed validation. It inserts one row
        ' per grid line, stamped with LogUsr, SysDat() and SysTim(6).
        For I = 0 To DGV1.RowCount - 1
            childID = DGV1("childid", I).Value
            num = UnMnyC(DGV1("num", I).Value, 10)


            strSql = "insert into item_bom(mainid,childid,num,usr,modifydat" _
                & ",modifytim) values('" & Replace(mainID, "'", "''") & "','" & Replace(childID, "'", "''") & "'" _
                & "," & num _
                & ",'" & Replace(LogUsr, "'", "''") & "'" _
                & ",'" & SysDat() & "','" & SysTim(6) & "')"
            tmptable = SqlqueryW(strSql, "lc", True)
        Next
        MsgBox("此組 BOM 加入成功", MsgBoxStyle.Information)
    End Sub
End Class
