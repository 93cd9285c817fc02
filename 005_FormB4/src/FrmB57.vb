' Maintains overtime records in the emp_workovertime table for one year at a time, as a grid for
' browsing and a panel for editing. Load reads the employee, attendance-kind and pay-kind lookup
' tables once, and every grid fill and print resolves IDs to names from those cached tables.
' LoadData fills the grid and GetDatas copies the selected row into the panel. The toolbar
' switches between browse mode (CMD1) and edit mode (CMD2), and the saveKey field carries "ADD" or
' "EDIT" from DataAdd or DataEdit through to DataSave. LoadSche proposes end dates and times from
' the employee's shift schedule, but only while saveKey is set.
Imports LCDLL.Class1

Public Class FrmB57
    ''' <summary>
    ''' Lookup tables of id/name pairs, loaded once in Load and released in FormClosed; LoadData,
    ''' DataPrint and the panel never query names again.
    ''' </summary>
    Private rsEMP, rsAtt, rsPayKind As DataTable
    Private dr() As DataRow
    ''' <summary>
    ''' One checkbox column instance; SetDGV1 clears the columns and re-adds this same object on
    ''' every reload.
    ''' </summary>
    Private bEnable As New DataGridViewCheckBoxColumn
    Private emID, emName, dat1, dat2, tim1, tim2 As String
    Private hh As Decimal
    Private notes, modifyUsr, modifyDat, modifyTim As String
    Private enable As Integer
    Private enableDat, enableTim As String
    Private yyy As String
    Private seq As Integer
    Private enableUsr As String
    Private saveKey As String
    ''' <summary>
    ''' Original key of the record being edited, captured in DataEdit; the UPDATE's WHERE clause
    ''' uses it because the panel may change emID.
    ''' </summary>
    Private oSeq As Integer
    Private oemID As String
    Private attID, attName, payKindID, payKindName As String

    ''' <summary>
    ''' Releases the three cached lookup tables before the form disposes itself.
    ''' </summary>
    Private Sub FrmB55_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsEMP)
        CloseRS(rsAtt)
        CloseRS(rsPayKind)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Lookups must be loaded before LoadData, which resolves every row's names from them. The year
    ''' box starts as the first four characters of SysDat().
    ''' </summary>
    Private Sub FrmB55_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        rsAtt = SqlqueryW("select id,name from emp_att_bas", "lc", True)
        rsPayKind = SqlqueryW("select id,name from sal_paykind", "lc", True)
        ToolStripTextBox1.Text = Strings.Left(SysDat(), 4)
        Set24Time(ComboBox1)
        Set24Time(ComboBox2)
        ComboBox1.SelectedIndex = ComboBox1.FindString("0800")
        ComboBox2.SelectedIndex = ComboBox1.FindString("1700")
        SetEmpAtt(ComboBox3)
        ' A blank first entry, so a record with no attendance kind can still be shown and saved.
        ComboBox3.Items.Insert(0, "")
        ComboBox3.SelectedIndex = 0
        SetPayKind(ComboBox4)
        ' Starts in browse mode, which also clears saveKey so that LoadSche stays inactive while
        ' the panel is being filled.
        CMD1()
        LoadData()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch for the year in ToolStripTextBox1, matching the first four
    ''' characters of dat1 and sorting by start date and time.
    ''' </summary>
    Private Sub LoadData()
        Dim rs As DataTable
        Dim ii As Integer
        SetDGV1()
        yyy = ToolStripTextBox1.Text
        rs = SqlqueryW("select * from emp_workovertime where left(dat1,4)='" & SqlStr(yyy) & "' order by dat1,tim1", "lc", True)
        If rs.Rows.Count > 0 Then
            For ii = 0 To rs.Rows.Count - 1
                ' The row is added first, so DGV1.RowCount - 1 in the lines below always addresses
                ' this new row.
                DGV1.Rows.Add()
                seq = Trim(rs.Rows(ii).Item("seq"))
                emID = Trim(rs.Rows(ii).Item("emID") & "")
                emName = ""
                If rsEMP.Rows.Count > 0 Then
                    ' Missing lookups leave the name empty instead of failing; the same pattern is
                    ' used for attendance and pay kinds.
                    dr = rsEMP.Select("id='" & emID & "'")
                    If dr.Count > 0 Then
                        emName = Trim(dr(0)("name") & "")
                    End If
                End If
                attID = Trim(rs.Rows(ii).Item("attid") & "")
                attName = ""
                If rsAtt.Rows.Count > 0 Then
                    dr = rsAtt.Select("id='" & attID & "'")
                    If dr.Count > 0 Then
                        attName = Trim(dr(0)("name") & "")
                    End If
                End If
                dat1 = Trim(rs.Rows(ii).Item("dat1") & "")
                tim1 = Trim(rs.Rows(ii).Item("tim1") & "")
                dat2 = Trim(rs.Rows(ii).Item("dat2") & "")
                tim2 = Trim(rs.Rows(ii).Item("tim2") & "")
                hh = UnMnyC(rs.Rows(ii).Item("hh"), 2)
                enable = UnMnyW(rs.Rows(ii).Item("enable"))
                notes = Trim(rs.Rows(ii).Item("notes") & "")
                modifyUsr = Trim(rs.Rows(ii).Item("usr") & "")
                modifyDat = Trim(rs.Rows(ii).Item("modifydat") & "")
                modifyTim = Trim(rs.Rows(ii).Item("modifytim") & "")
                enableUsr = Trim(rs.Rows(ii).Item("enableUsr") & "")
                enableDat = Trim(rs.Rows(ii).Item("enableDat") & "")
                enableTim = Trim(rs.Rows(ii).Item("enableTim") & "")
                payKindID = Trim(rs.Rows(ii).Item("payKindid") & "")
                payKindName = ""
                If rsPayKind.Rows.Count > 0 Then
                    dr = rsPayKind.Select("id='" & payKindID & "'")
                    If dr.Count > 0 Then
                        payKindName = Trim(dr(0)("name") & "")
                    End If
                End If

                ' Column names are spelled as added ("attid", "paykindid"): Mono's grid matches
                ' them case-sensitively.
                DGV1("seq", DGV1.RowCount - 1).Value = seq
                DGV1("emid", DGV1.RowCount - 1).Value = emID
                DGV1("emname", DGV1.RowCount - 1).Value = emName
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
                DGV1("modifyusr", DGV1.RowCount - 1).Value = modifyUsr
                DGV1("modifydat", DGV1.RowCount - 1).Value = modifyDat
                DGV1("modifytim", DGV1.RowCount - 1).Value = modifyTim
                DGV1("enableusr", DGV1.RowCount - 1).Value = enableUsr
                DGV1("enabledat", DGV1.RowCount - 1).Value = enableDat
                DGV1("enabletim", DGV1.RowCount - 1).Value = enableTim
                ' Only a stored value of exactly 1 ticks the box, and DataEdit and DataDel refuse
                ' ticked (approved) rows.
                If enable = 1 Then
                    DGV1("enable", DGV1.RowCount - 1).Value = True
                End If
            Next
            ' Selects the last row, which is the latest start in the year's order, and loads it
            ' into the panel. With no rows the panel is not refreshed here.
            DGV1.CurrentCell = DGV1("seq", DGV1.RowCount - 1)
            GetDatas()
        End If
    End Sub

    ''' <summary>
    ''' Columns are created by name; LoadData, GetDatas and the edit and delete handlers all address
    ''' cells through these exact names.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        DGV1.Columns.Add(bEnable)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "enable"
        DGV1.Columns("enable").HeaderText = "核准"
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
        DGV1.Columns.Add("paykindid", "給付")
        DGV1.Columns.Add("paykindname", "給付方式")
        DGV1.Columns.Add("notes", "備註")
        DGV1.Columns.Add("modifydat", "異動日")
        DGV1.Columns.Add("modifytim", "異動時")
        DGV1.Columns.Add("modifyusr", "異動者")
        DGV1.Columns.Add("enabledat", "核准日")
        DGV1.Columns.Add("enabletim", "核准時")
        DGV1.Columns.Add("enableusr", "核准者")
        DGV1.Columns("emid").Width = 40
        DGV1.Columns("seq").Width = 40
        DGV1.Columns("attid").Width = 40
        DGV1.Columns("dat1").Width = 70
        DGV1.Columns("tim1").Width = 50
        DGV1.Columns("dat2").Width = 70
        DGV1.Columns("tim2").Width = 50
        DGV1.Columns("hh").Width = 50
        DGV1.Columns("paykindid").Width = 50
        DGV1.Columns("notes").Width = 150
        DGV1.Columns("enable").Width = 40
        DGV1.Columns("modifydat").Width = 70
        DGV1.Columns("modifytim").Width = 50
        DGV1.Columns("modifyusr").Width = 70
        DGV1.Columns("enabledat").Width = 70
        DGV1.Columns("enabletim").Width = 50
        DGV1.Columns("enableusr").Width = 70
    End Sub

    Private Sub FrmB55_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Browse mode: the grid and the year toolbar are usable, the panel is locked, and saveKey is
    ''' cleared so DataSave has no branch to run.
    ''' </summary>
    Private Sub CMD1()
        新增.Enabled = True
        修改.Enabled = True
        刪除.Enabled = True
        儲存.Enabled = False
        放棄.Enabled = False
        列印.Enabled = True
        saveKey = ""
        Panel1.Enabled = False
        DGV1.Enabled = True
        ToolStrip2.Enabled = True
    End Sub
    ''' <summary>
    ''' Edit mode, the reverse of CMD1: the grid is locked so CellEnter cannot overwrite the panel
    ''' while the user types.
    ''' </summary>
    Private Sub CMD2()
        新增.Enabled = False
        修改.Enabled = False
        刪除.Enabled = False
        儲存.Enabled = True
        放棄.Enabled = True
        列印.Enabled = False
        Panel1.Enabled = True
        DGV1.Enabled = False
        ToolStrip2.Enabled = False
    End Sub

    ''' <summary>
    ''' Dispatches on the button's display text, so renaming a toolbar item breaks its action.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim iStr As String
        iStr = e.ClickedItem.Text
        Select Case iStr
            Case "新增"
                DataAdd()
            Case "修改"
                DataEdit()
            Case "刪除"
                DataDel()
            Case "儲存"
                DataSave()
            Case "放棄"
                DataCancel()
            Case "列印"
                DataPrint()
        End Select
    End Sub

    ''' <summary>
    ''' Prints the selected record by rereading it from the database by emid and seq, then writing
    ''' one row to the per-user b57tmp table on the "tmp" connection for report B57.
    ''' </summary>
    Private Sub DataPrint()
        Dim rs As DataTable
        If DGV1.RowCount <= 0 Then
            Exit Sub
        End If
        ' Clears only this user's earlier rows, so the report sees just the record being printed.
        SqlqueryW("delete from b57tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)
        emID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
        emName = ""
        If rsEMP.Rows.Count > 0 Then
            dr = rsEMP.Select("id='" & emID & "'")
            If dr.Count > 0 Then
                emName = Trim(dr(0)("name") & "")
            End If
        End If
        seq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
        attID = ""
        attName = ""
        dat1 = ""
        tim1 = ""
        dat2 = ""
        tim2 = ""
        hh = 0
        enable = 0
        notes = ""
        rs = SqlqueryW("select * from emp_workovertime where emid='" & SqlStr(emID) & "' and seq=" & seq & "", "lc", True)
        If rs.Rows.Count > 0 Then
            attID = Trim(rs.Rows(0).Item("attid") & "")
            attName = ""
            If rsAtt.Rows.Count > 0 Then
                dr = rsAtt.Select("id='" & attID & "'")
                If dr.Count > 0 Then
                    attName = Trim(dr(0)("name") & "")
                End If
            End If
            dat1 = Trim(rs.Rows(0).Item("dat1") & "")
            tim1 = Trim(rs.Rows(0).Item("tim1") & "")
            dat2 = Trim(rs.Rows(0).Item("dat2") & "")
            tim2 = Trim(rs.Rows(0).Item("tim2") & "")
            hh = UnMnyC(rs.Rows(0).Item("hh"), 2)
            enable = UnMnyW(rs.Rows(0).Item("enable"))
            notes = Trim(rs.Rows(0).Item("notes") & "")
            payKindID = Trim(rs.Rows(0).Item("paykindid") & "")
        End If
        CloseRS(rs)
        payKindName = ""
        If rsPayKind.Rows.Count > 0 Then
            dr = rsPayKind.Select("id='" & payKindID & "'")
            If dr.Count > 0 Then
                payKindName = Trim(dr(0)("name") & "")
            End If
        End If

        ' hh is concatenated unquoted as a number, while every text value goes through SqlStr.
        SqlqueryW("insert into b57tmp(emid,emname,attid,attname,dat1,tim1,dat2,tim2,hh,notes,usr,paykindid,paykindname) values('" & SqlStr(emID) & "','" & SqlStr(emName) & "','" & SqlStr(attID) & "','" & SqlStr(attName) & "','" & _
                  SqlStr(dat1) & "','" & SqlStr(tim1) & "','" & SqlStr(dat2) & "','" & SqlStr(tim2) & "'," & hh & ",'" & _
                  SqlStr(notes) & "','" & SqlStr(LogUsr) & "','" & SqlStr(payKindID) & "','" & SqlStr(payKindName) & "')", "tmp", True)
        PrintReport("B57")
    End Sub

    ''' <summary>
    ''' The text boxes are set before saveKey becomes "ADD", so their TextChanged calls to LoadSche
    ''' exit early; the single explicit LoadSche at the end then runs with the new values. Hours
    ''' default to 2.
    ''' </summary>
    Private Sub DataAdd()
        TextBox1.Text = LogEmID
        TextBox3.Text = SysDat()
        TextBox5.Text = ""
        TextBox6.Text = 2
        saveKey = "ADD"
        CMD2()
        LoadSche()
    End Sub

    ''' <summary>
    ''' Approved rows cannot be edited.
    ''' </summary>
    Private Sub DataEdit()
        If DGV1.RowCount > 0 Then
            '若已核准則不可修改
            If DGV1("enable", DGV1.CurrentRow.Index).Value = True Then
                MsgBox("該筆資料已核准", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            saveKey = "EDIT"
            ' Remembers the original key before CMD2 unlocks the panel, where the employee may be
            ' changed.
            oSeq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
            oemID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
            CMD2()
            LoadSche()
        End If
    End Sub
    ''' <summary>
    ''' Deletes by employee and seq after a Yes answer, then reloads, which moves the selection to
    ''' the last row.
    ''' </summary>
    Private Sub DataDel()
        If DGV1.RowCount > 0 Then
            If DGV1("enable", DGV1.CurrentRow.Index).Value = True Then
                MsgBox("該筆資料已核准", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            seq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
            emID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
            If MsgBox("確定刪除此筆資料嗎？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                SqlqueryW("delete from emp_workovertime where emid='" & SqlStr(emID) & "' and seq=" & seq & "", "lc", True)
                LoadData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves edit mode without saving and restores the panel from the selected grid row.
    ''' </summary>
    Private Sub DataCancel()
        CMD1()
        GetDatas()
    End Sub
    ''' <summary>
    ''' Copies the selected grid row into the panel; the fields are cleared first so an empty grid
    ''' leaves blank values.
    ''' </summary>
    Private Sub GetDatas()
        seq = 0
        attID = ""
        dat1 = ""
        tim1 = ""
        dat2 = ""
        tim2 = ""
        hh = 0
        notes = ""
        payKindID = ""
        If DGV1.RowCount > 0 Then
            emID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
            emName = Trim(DGV1("emname", DGV1.CurrentRow.Index).Value)
            seq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
            attID = Trim(DGV1("attid", DGV1.CurrentRow.Index).Value)
            attName = Trim(DGV1("attname", DGV1.CurrentRow.Index).Value)
            dat1 = Trim(DGV1("dat1", DGV1.CurrentRow.Index).Value)
            tim1 = Trim(DGV1("tim1", DGV1.CurrentRow.Index).Value)
            dat2 = Trim(DGV1("dat2", DGV1.CurrentRow.Index).Value)
            tim2 = Trim(DGV1("tim2", DGV1.CurrentRow.Index).Value)
            notes = Trim(DGV1("notes", DGV1.CurrentRow.Index).Value)
            hh = UnMnyC(DGV1("hh", DGV1.CurrentRow.Index).Value, 2)
            payKindID = Trim(DGV1("paykindid", DGV1.CurrentRow.Index).Value)
        End If
        ' The employee box holds the ID fixed to five characters, then a space and the name;
        ' DataSave and LoadSche read back only the first five characters.
        TextBox1.Text = FixLenW(emID, 5) & " " & emName
        ComboBox3.SelectedIndex = ComboBox3.FindString(attID)
        TextBox3.Text = dat1
        ComboBox1.SelectedIndex = ComboBox1.FindString(tim1)
        ' In browse mode the end-date list holds just the stored date; LoadSche builds the real
        ' choices when editing.
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add(dat2)
        ComboBox5.SelectedIndex = 0
        ComboBox2.SelectedIndex = ComboBox2.FindString(tim2)
        TextBox5.Text = notes
        TextBox6.Text = hh
        ComboBox4.SelectedIndex = ComboBox4.FindString(payKindID)
    End Sub

    ''' <summary>
    ''' Each cell move refreshes the panel; while in edit mode the grid is disabled, so typed values
    ''' are not overwritten.
    ''' </summary>
    Private Sub DGV1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellEnter
        GetDatas()
    End Sub

    ''' <summary>
    ''' Reads the panel, validates it in order (employee exists, both dates set, start before end,
    ''' notes length, positive hours), then inserts or updates by saveKey. Any failure shows a
    ''' message and stays in edit mode.
    ''' </summary>
    Private Sub DataSave()
        Dim rs As DataTable
        emID = Trim(Strings.Left(TextBox1.Text, 5))
        ' Combo items are expected to begin with the ID in their first five characters, so the
        ' name part is cut off here.
        attID = Trim(Strings.Left(ComboBox3.SelectedItem, 5))
        dat1 = StDat(TextBox3.Text)
        tim1 = ComboBox1.SelectedItem
        dat2 = ComboBox5.SelectedItem
        tim2 = ComboBox2.SelectedItem
        notes = Trim(TextBox5.Text)
        hh = UnMnyC(TextBox6.Text, 2)
        payKindID = Trim(Strings.Left(ComboBox4.SelectedItem, 5))
        rs = SqlqueryW("select id from emp_bas where id='" & SqlStr(emID) & "'", "lc", True)
        If rs.Rows.Count <= 0 Then
            MsgBox("員工編號輸入錯誤", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If dat1 = "" Or dat2 = "" Then
            MsgBox("日期區間格式錯誤", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Compares date and time as plain strings, which only orders correctly because both are
        ' fixed width; on the same date "1700" to "0800" gives start >= end and is rejected, and
        ' an equal start and end is rejected too.
        If dat1 & tim1 >= dat2 & tim2 Then
            MsgBox("日期區間起迄有問題", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If LenW(notes) > 100 Then
            MsgBox("備註不可超過 100 碼", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If hh <= 0 Then
            MsgBox("時數不可 <= 0", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Select Case saveKey
            Case "ADD"
                ' New records get the next seq for this employee from GetSeq.
                seq = GetSeq(emID)
                SqlqueryW("insert into emp_workovertime(emid,seq,attID,dat1,tim1,dat2,tim2,hh,notes,usr,modifydat,modifytim,payKindid) values('" & _
                          SqlStr(emID) & "'," & seq & ",'" & SqlStr(attID) & "','" & SqlStr(dat1) & "','" & SqlStr(tim1) & "','" & SqlStr(dat2) & "','" & SqlStr(tim2) & "'," & hh & ",'" & _
                          SqlStr(notes) & "','" & SqlStr(LogUsr) & "','" & SysDat() & "','" & SysTim(6) & "','" & SqlStr(payKindID) & "')", "lc", True)
            Case "EDIT"
                ' seq here is the value GetDatas last took from the selected row; the WHERE clause
                ' uses the original key oemID and oSeq.
                SqlqueryW("update emp_workovertime set emid='" & SqlStr(emID) & "',seq=" & seq & ",attID='" & SqlStr(attID) & "',dat1='" &
                          SqlStr(dat1) & "',tim1='" & SqlStr(tim1) & "',dat2='" & SqlStr(dat2) & "',tim2='" &
                          SqlStr(tim2) & "',hh=" & hh & ",notes='" &
                          SqlStr(notes) & "',usr='" & SqlStr(LogUsr) & "',modifydat='" &
                          SysDat() & "',modifytim='" & SysTim(6) & "',payKindid='" & SqlStr(payKindID) & "' where emid='" & SqlStr(oemID) & "' and seq=" & oSeq & "", "lc", True)
        End Select
        ' Returns to browse mode before reloading, so the refreshed panel is not treated as an
        ' edit.
        CMD1()
        LoadData()
    End Sub

    ''' <summary>
    ''' Returns the employee's highest stored seq plus one, for example 3 gives 4. It stays 0 when
    ''' the query returns no row.
    ''' </summary>
    Private Function GetSeq(ByVal xemID As String) As Integer
        Dim rs As DataTable
        GetSeq = 0
        rs = SqlqueryW("select max(seq) as seq from emp_workovertime where emid='" & SqlStr(xemID) & "'", "lc", True)
        If rs.Rows.Count > 0 Then
            GetSeq = UnMnyW(rs.Rows(0).Item("seq")) + 1
        End If
        CloseRS(rs)
    End Function

    Private Sub ToolStrip2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Text
            Case "上一年"
                ' Steps the year and pads it back to four digits: "0099" becomes 100, then
                ' "0000100", and Right 4 gives "0100".
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) - 1, 4)
                LoadData()
            Case "下一年"
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) + 1, 4)
                LoadData()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the employee finder modally. Its result comes back through tMax and TmpAry (ID, then
    ''' name); tMax below zero leaves the box unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New LCDLL.FrmFindEmp
        frm.ShowDialog()
        If tMax >= 0 Then
            TextBox1.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        ' Writing TextBox3 fires its TextChanged handler, so picking a date also re-runs LoadSche.
        TextBox3.Text = StDat(CStr(DateTimePicker1.Value.Date))
    End Sub

    ''' <summary>
    ''' Proposes end dates and overtime times from the employee's schedule, and only while adding or
    ''' editing; CMD1 clears saveKey, so browse-mode panel updates never reach the queries.
    ''' </summary>
    Private Sub LoadSche()
        Dim rs As DataTable
        Dim scheID As String = ""
        Dim workOverTime As String = ""
        Dim nextDat As Integer = 0
        Dim workOverTimenextDat As Integer = 0
        If saveKey = "" Then Exit Sub
        emID = Trim(Strings.Left(TextBox1.Text, 5))
        dat1 = TextBox3.Text
        ' Takes the newest schedule assignment dated on or before the start date.
        rs = SqlqueryW("select scheid from emp_sche_set where emid='" & SqlStr(emID) & "' and dat<='" & SqlStr(dat1) & "' order by dat desc limit 1", "lc", True)
        If rs.Rows.Count > 0 Then
            scheID = Trim(rs.Rows(0).Item("scheid") & "")
        End If
        CloseRS(rs)
        rs = SqlqueryW("select * from emp_sche_main where id='" & SqlStr(scheID) & "'", "lc", True)
        If rs.Rows.Count > 0 Then
            workOverTime = Trim(rs.Rows(0).Item("workOverTime") & "")
            nextDat = UnMnyW(rs.Rows(0).Item("nextDat"))
            workOverTimenextDat = UnMnyW(rs.Rows(0).Item("workOverTimenextdat"))
        End If
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add(dat1)
        ' A schedule flagged for next-day overtime also offers the day after the start date. The
        ' last entry is selected, so the next day becomes the default when it is offered.
        If workOverTimenextDat = 1 Then
            ComboBox5.Items.Add(StDat(DateAdd(DateInterval.Day, 1, CDate(dat1))))
        End If
        ComboBox5.SelectedIndex = ComboBox5.Items.Count - 1
        ' Only new records get both time combos preset to the schedule's overtime time; edits keep
        ' the times loaded from the row.
        Select Case saveKey
            Case "ADD"
                ComboBox1.SelectedIndex = ComboBox1.FindString(workOverTime)
                ComboBox2.SelectedIndex = ComboBox2.FindString(workOverTime)
        End Select
    End Sub

    ''' <summary>
    ''' Start date and employee both decide which schedule applies, so either change reloads it.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        LoadSche()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        LoadSche()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and then single quotes for use inside quoted SQL literals; "a'b\c"
    ''' becomes "a''b\\c", and &amp; "" turns Nothing into an empty string first.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(Replace(s & "", "\", "\\"), "'", "''")
    End Function
End Class
