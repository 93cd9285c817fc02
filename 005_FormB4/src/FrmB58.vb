' Shows overtime records in two views: unapproved records that can be approved, and one employee's
' approved records for a chosen year, which can be revoked. Load reads three lookup tables
' (employees, attendance types, pay kinds) once into form fields. LoadData1 fills DGV1 with
' pending rows, and LoadData2 lists employees in DGV2 and then calls LoadData3, which fills DGV3
' for the selected employee and the year in ToolStripTextBox1. Approving or revoking changes the
' enable flag of one record keyed by emid and seq, then reloads the affected grid. The scalar
' fields are scratch space shared by every loader and action, and each one overwrites them before
' use.
Imports LCDLL.Class1
Public Class FrmB58
    ''' <summary>
    ''' The lookup tables are filled once on Load and released on close. The loaders turn stored ids
    ''' into display names by filtering these tables, and the name stays empty when no row matches.
    ''' </summary>
    Dim rsEMP, rsAtt, rsPayKind As DataTable, dr() As DataRow
    Dim emID, emName As String
    Dim seq As Integer
    Dim dat1, tim1, dat2, tim2 As String
    Dim hh As Decimal
    Dim notes As String
    Dim yyy As String

    Private Sub FrmB56_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the three lookup tables taken in Load.
        CloseRS(rsEMP) : CloseRS(rsAtt) : CloseRS(rsPayKind)
        Me.Dispose()
    End Sub

    Private Sub FrmB56_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        rsAtt = SqlqueryW("select id,name from emp_att_bas", "lc", True)
        rsPayKind = SqlqueryW("select id,name from sal_paykind", "lc", True)
        ' Starts the year box at the first four characters of SysDat(), which matches the
        ' four-character prefix of dat1 that LoadData3 filters on.
        ToolStripTextBox1.Text = Strings.Left(SysDat(), 4)

        ' The lookup tables must exist before these calls, since LoadData1 and LoadData3 read
        ' rsAtt and rsPayKind and LoadData2 reads rsEMP.
        LoadData1()
        LoadData2()


    End Sub

    Dim modifyUsr, modifyTim, modifyDat As String
    Dim attID, attName As String, payKindID, payKindName As String

    Private Sub LoadData1()
        SetDGV1()

        ' Pending records are those with enable 0 or null. Ordering by emid, dat1 and tim1 groups
        ' each employee's records in date and time order.
        Dim rs As DataTable = SqlqueryW("select * from emp_workovertime where (enable=0 or enable is null) order by emid,dat1,tim1", "lc", True)
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1
                ' A blank row is added first and then filled through index RowCount - 1, so each
                ' record's values go into the row just added.
                DGV1.Rows.Add()

                emID = Trim(rs.Rows(i)("emid") & "")
                emName = ""
                If rsEMP.Rows.Count > 0 Then
                    ' Looks up the employee name in the cached table; an id with no match shows a
                    ' blank name.
                    dr = rsEMP.Select("id='" & emID & "'")
                    If dr.Count > 0 Then emName = Trim(dr(0)("name") & "")
                End If

                dat1 = Trim(rs.Rows(i)("dat1") & "")
                tim1 = Trim(rs.Rows(i)("tim1") & "")
                dat2 = Trim(rs.Rows(i)("dat2") & "")
                tim2 = Trim(rs.Rows(i)("tim2") & "")
                hh = UnMnyC(rs.Rows(i)("hh"), 2)
                seq = UnMnyW(rs.Rows(i)("seq"))
                notes = Trim(rs.Rows(i)("notes") & "")
                attID = Trim(rs.Rows(i)("attID") & "")
                attName = ""
                If rsAtt.Rows.Count > 0 Then
                    dr = rsAtt.Select("id='" & attID & "'")
                    If dr.Count > 0 Then attName = Trim(dr(0)("name") & "")
                End If

                modifyUsr = Trim(rs.Rows(i)("usr") & "")
                modifyDat = Trim(rs.Rows(i)("modifydat") & "")
                modifyTim = Trim(rs.Rows(i)("modifytim") & "")

                payKindID = Trim(rs.Rows(i)("payKindID") & "")
                payKindName = ""
                If rsPayKind.Rows.Count > 0 Then
                    dr = rsPayKind.Select("id='" & payKindID & "'")
                    If dr.Count > 0 Then payKindName = Trim(dr(0)("name") & "")
                End If

                DGV1("emid", DGV1.RowCount - 1).Value = emID
                DGV1("emname", DGV1.RowCount - 1).Value = emName
                DGV1("seq", DGV1.RowCount - 1).Value = seq
                DGV1("attid", DGV1.RowCount - 1).Value = attID
                DGV1("attname", DGV1.RowCount - 1).Value = attName

                DGV1("dat1", DGV1.RowCount - 1).Value = dat1
                DGV1("tim1", DGV1.RowCount - 1).Value = tim1
                DGV1("dat2", DGV1.RowCount - 1).Value = dat2
                DGV1("tim2", DGV1.RowCount - 1).Value = tim2
                DGV1("hh", DGV1.RowCount - 1).Value = hh
                DGV1("paykindid", DGV1.RowCount - 1).Value = payKindID
                DGV1("paykindname", DGV1.RowCount - 1).Value = payKindName
                DGV1("notes", DGV1.RowCount - 1).Value = notes

                DGV1("modifyUsr", DGV1.RowCount - 1).Value = modifyUsr
                DGV1("modifyDat", DGV1.RowCount - 1).Value = modifyDat
                DGV1("modifyTim", DGV1.RowCount - 1).Value = modifyTim

            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds DGV1's columns on every load, so these column names must match the ones written in
    ''' LoadData1 and read in DataEnable.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()

        DGV1.Columns.Add("emid", "員工")
        DGV1.Columns.Add("emname", "姓名")
        DGV1.Columns.Add("seq", "序")
        DGV1.Columns.Add("attid", "出勤別")
        ' Ids and names get separate columns under the same header, so the raw id stays available
        ' beside its display name.
        DGV1.Columns.Add("attname", "出勤別")
        DGV1.Columns.Add("dat1", "開始日期")
        DGV1.Columns.Add("tim1", "開始時間")
        DGV1.Columns.Add("dat2", "結束日期")
        DGV1.Columns.Add("tim2", "結束時間")
        DGV1.Columns.Add("hh", "小時")
        DGV1.Columns.Add("paykindid", "給付")
        DGV1.Columns.Add("paykindname", "給付方式")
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
        DGV1.Columns("paykindid").Width = 50
        DGV1.Columns("attid").Width = 50
        DGV1.Columns("notes").Width = 150
        DGV1.Columns("modifyUsr").Width = 70
        DGV1.Columns("modifyDat").Width = 70
        DGV1.Columns("modifyTim").Width = 50

    End Sub


    ''' <summary>
    ''' Only the pending tab refreshes when selected; the approved tab keeps whatever LoadData3 last
    ''' loaded.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim selTab As String = TabControl1.SelectedTab.Text
        Select Case selTab
            Case "待核准"
                LoadData1()
            Case "已核准"

        End Select
    End Sub

    Private Sub ToolStrip2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Dim selItem As String = e.ClickedItem.Text

        Select Case selItem
            Case "核准"
                DataEnable()
        End Select
    End Sub
    ''' <summary>
    ''' Approves the record under DGV1's current row, identified by its emid and seq cells.
    ''' </summary>
    Private Sub DataEnable()
        If DGV1.RowCount <= 0 Then Exit Sub

        emID = DGV1("emid", DGV1.CurrentRow.Index).Value
        seq = UnMnyC(DGV1("seq", DGV1.CurrentRow.Index).Value, 2)

        ' Style 36 is a Yes/No box with a question icon; any answer other than Yes cancels before
        ' the database is touched.
        If MsgBox("確定 [核准] 此筆資料嗎？", 36) <> MsgBoxResult.Yes Then Exit Sub

        ' Sets enable=1 and stamps the approval date, time and user. Single quotes in text values
        ' are doubled so they stay inside the SQL literals, while seq goes in as a bare number.
        SqlqueryW("update emp_workovertime set enable=1,enabledat='" & SysDat() & "',enabletim='" & SysTim(6) & "',enableusr='" & Replace(LogUsr, "'", "''") & "'" & _
                  " where emid='" & Replace(emID, "'", "''") & "' and seq=" & seq & "", "lc", True)

        ' Reloading removes the approved record from the pending list, because LoadData1 selects
        ' only enable 0 or null.
        LoadData1()
    End Sub


    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim selItem As String = e.ClickedItem.Text

        Select Case selItem
            Case "上一年"
                ' The "0000" prefix keeps the year four characters wide after the step. For
                ' example, 2024 gives "00002023", which is cut to "2023".
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) - 1, 4)
                LoadData3()

            Case "下一年"
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) + 1, 4)
                LoadData3()


        End Select
    End Sub


    ''' <summary>
    ''' Lists every cached employee in DGV2, then loads the approved records of the first one.
    ''' </summary>
    Private Sub LoadData2()
        SetDGV2()

        If rsEMP.Rows.Count <= 0 Then Exit Sub

        For i As Integer = 0 To rsEMP.Rows.Count - 1
            DGV2.Rows.Add()
            emID = Trim(rsEMP.Rows(i)("id") & "")
            emName = Trim(rsEMP.Rows(i)("name") & "")
            DGV2("emid", DGV2.RowCount - 1).Value = emID
            DGV2("emname", DGV2.RowCount - 1).Value = emName
        Next

        ' Selecting the first cell gives LoadData3 a current row to read the employee id from.
        DGV2.CurrentCell = DGV2("emid", 0)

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
    ''' Fills DGV3 with approved records (enable=1) for the employee in DGV2's current row whose
    ''' dat1 begins with the year in the text box, ordered by start date and time.
    ''' </summary>
    Private Sub LoadData3()
        SetDGV3()
        Dim rs As DataTable
        ' With no employees the grid stays empty, because SetDGV3 has already cleared it.
        If DGV2.RowCount <= 0 Then Exit Sub

        emID = DGV2("emid", DGV2.CurrentRow.Index).Value
        yyy = ToolStripTextBox1.Text
        ' The year match compares the first four characters of dat1, so dat1 must begin with a
        ' four-digit year.
        rs = SqlqueryW("select * from emp_workovertime where emid='" & Replace(emID, "'", "''") & "' and left(dat1,4)='" & Replace(yyy, "'", "''") & "' and enable=1 order by dat1,tim1", "lc", True)
        If rs.Rows.Count > 0 Then
            For i As Integer = 0 To rs.Rows.Count - 1

                DGV3.Rows.Add()

                seq = UnMnyW(rs.Rows(i)("seq"))
                dat1 = Trim(rs.Rows(i)("dat1") & "")
                tim1 = Trim(rs.Rows(i)("tim1") & "")
                dat2 = Trim(rs.Rows(i)("dat2") & "")
                tim2 = Trim(rs.Rows(i)("tim2") & "")
                attID = Trim(rs.Rows(i)("attID") & "")
                attName = ""
                If rsAtt.Rows.Count > 0 Then
                    dr = rsAtt.Select("id='" & attID & "'")
                    If dr.Count > 0 Then attName = Trim(dr(0)("name") & "")
                End If
                hh = UnMnyC(rs.Rows(i)("hh"), 2)
                notes = Trim(rs.Rows(i)("notes") & "")
                payKindID = Trim(rs.Rows(i)("payKindID") & "")
                payKindName = ""
                If rsPayKind.Rows.Count > 0 Then
                    dr = rsPayKind.Select("id='" & payKindID & "'")
                    If dr.Count > 0 Then payKindName = Trim(dr(0)("name") & "")
                End If

                DGV3("seq", DGV3.RowCount - 1).Value = seq
                DGV3("dat1", DGV3.RowCount - 1).Value = dat1
                DGV3("tim1", DGV3.RowCount - 1).Value = tim1
                DGV3("dat2", DGV3.RowCount - 1).Value = dat2
                DGV3("tim2", DGV3.RowCount - 1).Value = tim2
                DGV3("hh", DGV3.RowCount - 1).Value = hh
                DGV3("notes", DGV3.RowCount - 1).Value = notes

                DGV3("attid", DGV3.RowCount - 1).Value = attID
                DGV3("attname", DGV3.RowCount - 1).Value = attName
                DGV3("paykindid", DGV3.RowCount - 1).Value = payKindID
                DGV3("paykindname", DGV3.RowCount - 1).Value = payKindName

            Next
        End If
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
        DGV3.Columns.Add("paykindid", "給付")
        DGV3.Columns.Add("paykindname", "給付方式")
        DGV3.Columns.Add("notes", "備註")

        DGV3.Columns("seq").Width = 40
        DGV3.Columns("dat1").Width = 70
        DGV3.Columns("tim1").Width = 50
        DGV3.Columns("dat2").Width = 70
        DGV3.Columns("tim2").Width = 50
        DGV3.Columns("hh").Width = 50
        DGV3.Columns("paykindid").Width = 50
        DGV3.Columns("attid").Width = 50
        DGV3.Columns("notes").Width = 150


    End Sub

    ''' <summary>
    ''' Entering any cell of DGV2, including moving to another employee, reloads DGV3 for that row.
    ''' </summary>
    Private Sub DGV2_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV2.CellEnter
        LoadData3()


    End Sub

    Private Sub ToolStrip3_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        Dim selItem As String = e.ClickedItem.Text

        Select Case selItem
            Case "反核准"
                DataUnEnable()
        End Select

    End Sub
    ''' <summary>
    ''' Revokes approval of the record under DGV3's current row, keyed by the employee selected in
    ''' DGV2 and that row's seq.
    ''' </summary>
    Private Sub DataUnEnable()
        If DGV2.RowCount <= 0 Or DGV3.RowCount <= 0 Then Exit Sub

        emID = DGV2("emid", DGV2.CurrentRow.Index).Value
        seq = UnMnyW(DGV3("seq", DGV3.CurrentRow.Index).Value)

        If MsgBox("確定 [反核准] 此筆資料嗎？", 36) <> MsgBoxResult.Yes Then Exit Sub

        ' Only the enable flag is reset; the approval date, time and user written by DataEnable
        ' stay as they are. The record shows up in the pending list the next time LoadData1 runs.
        SqlqueryW("update emp_workovertime set enable=0 where emid='" & Replace(emID, "'", "''") & "' and seq=" & seq & "", "lc", True)

        ' Reloading DGV3 removes the record, since LoadData3 selects only enable=1.
        LoadData3()
    End Sub


End Class
