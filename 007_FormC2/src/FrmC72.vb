' Lists the voucher headers for one month in a check-box grid and prints the checked ones. On load
' the month box is filled and LoadData runs; LoadData always rebuilds the grid columns through
' SetDGV1 before adding rows from acc_vouchermain. The toolbar shifts the month, ticks or unticks
' the highlighted rows, or starts DataPrint. The month box text is the shared state: navigation
' appends "/01" to it to parse it, and LoadData builds its date range from it.
Imports LCDLL.Class1
Public Class FrmC72
    Private rs1 As DataTable
    ''' <summary>
    ''' This one column object is added back to the grid after every Columns.Clear in SetDGV1.
    ''' </summary>
    Private nCHK As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Scratch values that LoadData and DataPrint overwrite for each row.
    ''' </summary>
    Private mon, id, dat, printUsr, printDat, printTim As String

    Private Sub FrmC72_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rs1)
        Me.Dispose()
    End Sub

    Private Sub FrmC72_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first seven characters of the system date give the year/month text that the rest of
        ' the form works from.
        ToolStripTextBox1.Text = Strings.Left(SysDat(), 7)
        LoadData()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim t As String, l As Integer
        t = e.ClickedItem.Text
        If t = "上月" Then
            ' Appends "/01" to form a date, moves it back one month, reformats it with StDat and
            ' keeps the first seven characters.
            ToolStripTextBox1.Text = Strings.Left(StDat(DateAdd(DateInterval.Month, -1, CDate(ToolStripTextBox1.Text + "/01"))), 7)
            LoadData()
        ElseIf t = "下月" Then
            ToolStripTextBox1.Text = Strings.Left(StDat(DateAdd(DateInterval.Month, 1, CDate(ToolStripTextBox1.Text + "/01"))), 7)
            LoadData()
        ElseIf t = "選取" Then
            ' Ticks only the highlighted rows; check boxes in other rows keep their values.
            For l = 0 To DGV1.SelectedRows.Count - 1
                DGV1.Item("chk", DGV1.SelectedRows(l).Index).Value = True
            Next
        ElseIf t = "取消" Then
            For l = 0 To DGV1.SelectedRows.Count - 1
                DGV1.Item("chk", DGV1.SelectedRows(l).Index).Value = False
            Next
        ElseIf t = "列印" Then
            DataPrint()
        End If
    End Sub

    Private Sub DataPrint()
        Dim flg As Boolean = False, i As Integer
        For i = 0 To DGV1.RowCount - 1
            ' A check box that was never clicked holds Nothing, and Nothing = True is False here,
            ' so such rows count as unchecked.
            If DGV1.Item("chk", i).Value = True Then
                flg = True
                Exit For
            End If
        Next
        If flg = False Then
            MsgBox("尚未選取資料", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The current user's b20tmp rows are cleared before the prompt, so they are already gone
        ' if the user answers No.
        SqlqueryW("delete from b20tmp where usr='" + Replace(LogUsr, "'", "''") + "'", "tmp", True)
        If MsgBox("確定列印嗎？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        For i = 0 To DGV1.RowCount - 1
            If DGV1.Item("chk", i).Value = True Then
                id = DGV1.Item("id", i).Value
                ' Each checked voucher id is passed on one at a time, in grid order.
                InsertIntoVoucher(id, True, Nothing, Nothing)
            End If
        Next
        ' The reload runs before printing, so the grid's check boxes start empty again.
        LoadData()
        PrintReport("B20")
    End Sub

    Private Sub LoadData()
        SetDGV1()
        mon = Trim(ToolStripTextBox1.Text)
        ' Dates are compared as text from "/01" to "/31" of the month, with quotes doubled in the
        ' month text.
        rs1 = SqlqueryW("select * from acc_vouchermain where dat>='" + Replace(mon, "'", "''") + "/01' and dat<='" + Replace(mon, "'", "''") + "/31' order by id", "lc", True)
        If rs1.Rows.Count > 0 Then
            For i As Integer = 0 To rs1.Rows.Count - 1
                DGV1.Rows.Add()
                ' Appending "" turns a DBNull field into an empty string before Trim.
                id = Trim(rs1.Rows(i).Item("id") & "")
                dat = Trim(rs1.Rows(i).Item("dat") & "")
                printUsr = Trim(rs1.Rows(i).Item("printUsr") & "")
                printDat = Trim(rs1.Rows(i).Item("printDat") & "")
                printTim = Trim(rs1.Rows(i).Item("printTim") & "")
                DGV1.Item("id", DGV1.RowCount - 1).Value = id
                DGV1.Item("dat", DGV1.RowCount - 1).Value = dat
                DGV1.Item("printUsr", DGV1.RowCount - 1).Value = printUsr
                DGV1.Item("printDat", DGV1.RowCount - 1).Value = printDat
                DGV1.Item("printTim", DGV1.RowCount - 1).Value = printTim
            Next
        End If
        CloseRS(rs1)
    End Sub

    '建立DataGridView1資料表欄位與屬性
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        '建立欄位
        DGV1.Columns.Add(nCHK)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "chk"
        DGV1.Columns("chk").HeaderText = "選取"
        DGV1.Columns.Add("id", "傳票號碼")
        DGV1.Columns.Add("dat", "日期")
        DGV1.Columns.Add("printUsr", "列印者")
        DGV1.Columns.Add("printDat", "列印日")
        DGV1.Columns.Add("printTim", "列印時間")

        DGV1.Columns("chk").Width = 40
        DGV1.Columns("id").Width = 100
        DGV1.Columns("dat").Width = 70
        DGV1.Columns("printDat").Width = 70
        DGV1.Columns("printTim").Width = 60
    End Sub

    Private Sub DGV1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV1.CellMouseDoubleClick
        ' Clicks on headers give an index of -1 and are ignored.
        If DGV1.RowCount <= 0 Or e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        ' Toggles the check box in the current row.
        If DGV1.Item("chk", DGV1.CurrentRow.Index).Value = True Then
            DGV1.Item("chk", DGV1.CurrentRow.Index).Value = False
        Else
            DGV1.Item("chk", DGV1.CurrentRow.Index).Value = True
        End If
    End Sub
End Class
