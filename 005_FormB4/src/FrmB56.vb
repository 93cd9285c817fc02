' A leave-approval form that shows emp_leave records still awaiting approval in DGV1, lists every
' employee in DGV2, and shows the approved records for the employee selected in DGV2 and the year
' in ToolStripTextBox1 in DGV3. Load caches the employee and attendance-type tables once, and
' every grid loader uses them to turn ids into names. Approving sets enable=1 with a stamp and
' refreshes DGV1. Reversing sets enable=0 and refreshes DGV3. The fields below are scratch values
' that every loader and action overwrites, so none of them carries meaning from one call to the
' next.
Option Explicit On
Imports LCDLL.Class1
Public Class FrmB56
    ''' <summary>
    ''' rsEMP and rsAtt are filled once in Load, serve every id-to-name lookup and the employee
    ''' list, and are released in FormClosed.
    ''' </summary>
    Dim rsEMP As DataTable '員工檔
    Dim rsAtt As DataTable '出勤別檔
    ''' <summary>
    ''' Holds the result of whichever DataTable.Select ran last, for both the employee and the
    ''' attendance lookups.
    ''' </summary>
    Dim dr() As DataRow
    Dim emID As String '員工
    Dim emName As String '員工姓名
    Dim seq As Integer '序
    Dim dat1 As String '開始日期
    Dim tim1 As String '開始時間
    Dim dat2 As String '結束日期
    Dim tim2 As String '結束時間
    Dim hh As Decimal '小時數(已休)
    Dim notes As String '備註
    Dim yyy As String
    Dim modifyUsr As String '異動者
    Dim modifyTim As String '異動時
    Dim modifyDat As String '異動日
    Dim attID As String '出勤別
    Dim attName As String '出勤別

    Private Sub FrmB56_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsEMP) '關閉 DataTable 資源.
        CloseRS(rsAtt) '關閉 DataTable 資源.
        Me.Dispose()
    End Sub

    Private Sub FrmB56_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both caches must be loaded before LoadData1 and LoadData2, which read from them without
        ' checking for Nothing.
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        rsAtt = SqlqueryW("select id,name from emp_att_bas", "lc", True)
        ' The year box gets the first four characters of SysDat(), the same span LoadData3
        ' compares with left(dat1,4). It must be set before LoadData2, because LoadData2 ends by
        ' calling LoadData3.
        ToolStripTextBox1.Text = Strings.Left(SysDat(), 4)
        LoadData1()
        LoadData2()
    End Sub
    ''' <summary>
    ''' Rebuilds DGV1 with one row per pending record, where enable is 0 or NULL, ordered by
    ''' employee and then start date and time. Employee and attendance names come from the cached
    ''' tables.
    ''' </summary>
    Private Sub LoadData1()
        Dim rs As DataTable
        Dim I As Integer
        SetDGV1()
        rs = SqlqueryW("select * from emp_leave where (enable=0 or enable is null) order by emid,dat1,tim1", "lc", True)
        ' With no pending records the grid keeps only the columns SetDGV1 just built.
        If rs.Rows.Count <= 0 Then Exit Sub

        For I = 0 To rs.Rows.Count - 1
            DGV1.Rows.Add()
            ' Appending "" turns a DBNull field into an empty string before Trim, which is why
            ' every text column is read this way.
            emID = Trim(rs.Rows(I)("emid") & "")
            emName = ""
            If rsEMP.Rows.Count > 0 Then
                ' An id with no match in the cache leaves emName empty, and the record is still
                ' shown.
                dr = rsEMP.Select("id='" & emID & "'")
                If dr.Count > 0 Then
                    emName = Trim(dr(0)("name") & "")
                End If
            End If

            dat1 = Trim(rs.Rows(I)("dat1") & "")
            tim1 = Trim(rs.Rows(I)("tim1") & "")
            dat2 = Trim(rs.Rows(I)("dat2") & "")
            tim2 = Trim(rs.Rows(I)("tim2") & "")
            hh = UnMnyC(rs.Rows(I)("hh"), 2)
            seq = UnMnyW(rs.Rows(I)("seq"))
            notes = Trim(rs.Rows(I)("notes") & "")
            attID = Trim(rs.Rows(I)("attID") & "")
            attName = ""
            If rsAtt.Rows.Count > 0 Then
                dr = rsAtt.Select("id='" & attID & "'")
                If dr.Count > 0 Then
                    attName = Trim(dr(0)("name") & "")
                End If
            End If
            modifyUsr = Trim(rs.Rows(I)("usr") & "")
            modifyDat = Trim(rs.Rows(I)("modifydat") & "")
            modifyTim = Trim(rs.Rows(I)("modifytim") & "")

            ' RowCount - 1 addresses the row just added by Rows.Add above.
            DGV1.Item("emid", DGV1.RowCount - 1).Value = emID
            DGV1.Item("emname", DGV1.RowCount - 1).Value = emName
            DGV1.Item("seq", DGV1.RowCount - 1).Value = seq
            DGV1.Item("attid", DGV1.RowCount - 1).Value = attID
            DGV1.Item("attname", DGV1.RowCount - 1).Value = attName
            DGV1.Item("dat1", DGV1.RowCount - 1).Value = dat1
            DGV1.Item("tim1", DGV1.RowCount - 1).Value = tim1
            DGV1.Item("dat2", DGV1.RowCount - 1).Value = dat2
            DGV1.Item("tim2", DGV1.RowCount - 1).Value = tim2
            DGV1.Item("hh", DGV1.RowCount - 1).Value = hh
            DGV1.Item("notes", DGV1.RowCount - 1).Value = notes

            DGV1.Item("modifyUsr", DGV1.RowCount - 1).Value = modifyUsr
            DGV1.Item("modifyDat", DGV1.RowCount - 1).Value = modifyDat
            DGV1.Item("modifyTim", DGV1.RowCount - 1).Value = modifyTim
        Next
    End Sub
    ''' <summary>
    ''' Columns are rebuilt on every load. Cells are looked up by these names as spelled here: Mono's
    ''' grid matches a column name case-sensitively.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        DGV1.Columns.Add("emid", "員工")
        DGV1.Columns.Add("emname", "姓名")
        DGV1.Columns.Add("seq", "序")
        DGV1.Columns.Add("attid", "出勤別")
        DGV1.Columns.Add("attname", "出勤別")
        DGV1.Columns.Add("dat1", "開始日期")
        DGV1.Columns.Add("tim1", "開始時間")
        DGV1.Columns.Add("dat2", "結束日期")
        DGV1.Columns.Add("tim2", "結束時間")
        DGV1.Columns.Add("hh", "小時")
        DGV1.Columns.Add("notes", "備註")
        DGV1.Columns.Add("modifyUsr", "異動者")
        DGV1.Columns.Add("modifyDat", "異動日")
        DGV1.Columns.Add("modifyTim", "異動時")

        DGV1.Columns("emid").Width = 50
        DGV1.Columns("seq").Width = 40
        DGV1.Columns("dat1").Width = 70
        DGV1.Columns("tim1").Width = 50
        DGV1.Columns("dat2").Width = 70
        DGV1.Columns("tim2").Width = 50
        DGV1.Columns("hh").Width = 50
        DGV1.Columns("attid").Width = 50
        DGV1.Columns("notes").Width = 150
        DGV1.Columns("modifyUsr").Width = 70
        DGV1.Columns("modifyDat").Width = 70
        DGV1.Columns("modifyTim").Width = 50

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tabs are matched by caption text, so renaming a tab caption changes which branch runs.
        Select Case TabControl1.SelectedTab.Text
            Case "待核准"
                LoadData1()
            Case "已核准"

        End Select
    End Sub
    Private Sub ToolStrip2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Text
            Case "核准"
                DataEnable()
        End Select
    End Sub
    ''' <summary>
    ''' Approves the current DGV1 row. The row is keyed by emid plus seq, and the update stamps the
    ''' date, the time and LogUsr. The reload then drops the row because it no longer matches
    ''' enable=0 or NULL.
    ''' </summary>
    Private Sub DataEnable()
        ' This guard also keeps the CurrentRow reads below from running on an empty grid.
        If DGV1.RowCount <= 0 Then Exit Sub
        emID = DGV1.Item("emid", DGV1.CurrentRow.Index).Value
        ' seq is concatenated into the WHERE clause without quotes, so the value must be numeric.
        ' String values instead have their single quotes doubled.
        seq = UnMnyC(DGV1.Item("seq", DGV1.CurrentRow.Index).Value, 2)
        If MsgBox("確定 [核准] 此筆資料嗎？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        SqlqueryW("update emp_leave set enable=1,enabledat='" & SysDat() & "',enabletim='" & SysTim(6) & "',enableusr='" & Replace(LogUsr, "'", "''") & "' where emid='" & Replace(emID, "'", "''") & "' and seq=" & seq & "", "lc", True)
        LoadData1()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Text
            Case "上一年"
                ' & binds looser than -, so this pads the new number and keeps four characters. If
                ' UnMnyW yields 100, the text becomes "0000" & 99 = "000099", and Right keeps
                ' "0099".
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) - 1, 4)
                LoadData3()
            Case "下一年"
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) + 1, 4)
                LoadData3()
        End Select
    End Sub

    ''' <summary>
    ''' Lists every cached employee in DGV2 and makes the first row current so that DGV3 has an
    ''' employee to show.
    ''' </summary>
    Private Sub LoadData2()
        Dim I As Integer
        SetDGV2()
        If rsEMP.Rows.Count <= 0 Then Exit Sub
        For I = 0 To rsEMP.Rows.Count - 1
            DGV2.Rows.Add()
            emID = Trim(rsEMP.Rows(I)("id") & "")
            emName = Trim(rsEMP.Rows(I)("name") & "")
            DGV2.Item("emid", DGV2.RowCount - 1).Value = emID
            DGV2.Item("emname", DGV2.RowCount - 1).Value = emName
        Next
        ' Setting CurrentCell gives LoadData3 a valid CurrentRow to read the employee from.
        DGV2.CurrentCell = DGV2.Item("emid", 0)
        LoadData3()
    End Sub
    Private Sub SetDGV2()
        DGV2.Rows.Clear()
        DGV2.Columns.Clear()
        DGV2.Columns.Add("emid", "員工")
        DGV2.Columns.Add("emname", "姓名")
        DGV2.Columns("emid").Width = 50
        DGV2.Columns("emname").Width = 100
    End Sub
    ''' <summary>
    ''' Fills DGV3 with the approved records (enable=1) of the employee in DGV2's current row whose
    ''' dat1 begins with the year box text, ordered by start date and time.
    ''' </summary>
    Private Sub LoadData3()
        Dim rs As DataTable
        Dim I As Integer
        SetDGV3()
        If DGV2.RowCount <= 0 Then Exit Sub
        emID = DGV2.Item("emid", DGV2.CurrentRow.Index).Value
        yyy = ToolStripTextBox1.Text
        ' The year is compared as text with the first four characters of dat1, so "0099" only
        ' matches dates that start with those same four characters.
        rs = SqlqueryW("select * from emp_leave where emid='" & Replace(emID, "'", "''") & "' and left(dat1,4)='" & yyy & "' and enable=1 order by dat1,tim1", "lc", True)
        If rs.Rows.Count <= 0 Then Exit Sub

        For I = 0 To rs.Rows.Count - 1
            DGV3.Rows.Add()
            seq = UnMnyW(rs.Rows(I)("seq"))
            dat1 = Trim(rs.Rows(I)("dat1") & "")
            tim1 = Trim(rs.Rows(I)("tim1") & "")
            dat2 = Trim(rs.Rows(I)("dat2") & "")
            tim2 = Trim(rs.Rows(I)("tim2") & "")
            attID = Trim(rs.Rows(I)("attID") & "")
            attName = ""
            If rsAtt.Rows.Count > 0 Then
                dr = rsAtt.Select("id='" & attID & "'")
                If dr.Count > 0 Then
                    attName = Trim(dr(0)("name") & "")
                End If
            End If
            hh = UnMnyC(rs.Rows(I)("hh"), 2)
            notes = Trim(rs.Rows(I)("notes") & "")

            DGV3.Item("seq", DGV3.RowCount - 1).Value = seq
            DGV3.Item("dat1", DGV3.RowCount - 1).Value = dat1
            DGV3.Item("tim1", DGV3.RowCount - 1).Value = tim1
            DGV3.Item("dat2", DGV3.RowCount - 1).Value = dat2
            DGV3.Item("tim2", DGV3.RowCount - 1).Value = tim2
            DGV3.Item("hh", DGV3.RowCount - 1).Value = hh
            DGV3.Item("notes", DGV3.RowCount - 1).Value = notes
            DGV3.Item("attid", DGV3.RowCount - 1).Value = attID
            DGV3.Item("attname", DGV3.RowCount - 1).Value = attName
        Next
    End Sub
    Private Sub SetDGV3()

        DGV3.Rows.Clear()
        DGV3.Columns.Clear()
        DGV3.Columns.Add("seq", "序")
        DGV3.Columns.Add("dat1", "開始日期")
        DGV3.Columns.Add("tim1", "開始時間")
        DGV3.Columns.Add("dat2", "結束日期")
        DGV3.Columns.Add("tim2", "結束時間")
        DGV3.Columns.Add("hh", "小時")
        DGV3.Columns.Add("attid", "出勤別")
        DGV3.Columns.Add("attname", "出勤別")
        DGV3.Columns.Add("notes", "備註")

        DGV3.Columns("seq").Width = 40
        DGV3.Columns("dat1").Width = 70
        DGV3.Columns("tim1").Width = 50
        DGV3.Columns("dat2").Width = 70
        DGV3.Columns("tim2").Width = 50
        DGV3.Columns("hh").Width = 50
        DGV3.Columns("attid").Width = 50
        DGV3.Columns("notes").Width = 150
    End Sub

    ''' <summary>
    ''' Fires on every cell entered in DGV2, including a move between columns of the same row, and
    ''' each time it requeries DGV3.
    ''' </summary>
    Private Sub DGV2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV2.CellEnter
        LoadData3()
    End Sub
    Private Sub ToolStrip3_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        Select Case e.ClickedItem.Text
            Case "反核准"
                DataUnEnable()
        End Select
    End Sub
    ''' <summary>
    ''' Reverses the approval of the current DGV3 row for the employee in DGV2. Only enable is
    ''' reset, and the enabledat, enabletim and enableusr stamps are left as they were. The record
    ''' leaves DGV3 now and appears in DGV1 the next time LoadData1 runs, for example when the
    ''' pending tab is selected.
    ''' </summary>
    Private Sub DataUnEnable()
        ' Both grids must have rows, because the employee comes from DGV2 and seq comes from DGV3.
        If DGV2.RowCount <= 0 Or DGV3.RowCount <= 0 Then Exit Sub
        emID = DGV2.Item("emid", DGV2.CurrentRow.Index).Value
        seq = UnMnyW(DGV3.Item("seq", DGV3.CurrentRow.Index).Value)
        If MsgBox("確定 [反核准] 此筆資料嗎？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        SqlqueryW("update emp_leave set enable=0 where emid='" & Replace(emID, "'", "''") & "' and seq=" & seq & "", "lc", True)
        LoadData3()
    End Sub
End Class
