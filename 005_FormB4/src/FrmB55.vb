' Maintains the records in emp_leave for one year, shown in a grid with an edit panel beside it.
' Load caches the employee and attendance-type lookups. LoadData then fills the grid for the year
' in ToolStripTextBox1, and entering a cell copies that row into the panel through GetDatas.
' Toolbar clicks route to the add, edit, delete, save, cancel and print routines. CMD1 and CMD2
' switch between browse and edit mode, and saveKey tells DataSave what to write and LoadSche
' whether to run. The row fields are shared scratch that almost every routine overwrites, so call
' order decides what they hold.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmB55
    ''' <summary>
    ''' Id/name lookup tables loaded once in Load and searched with Select in LoadData and DataPrint
    ''' to turn ids into names.
    ''' </summary>
    Dim rsEMP As DataTable
    Dim rsAtt As DataTable
    Dim rstmp As DataTable
    ''' <summary>
    ''' Shared holder for the result of each lookup Select; it is reused by every name lookup.
    ''' </summary>
    Dim dr() As DataRow
    ''' <summary>
    ''' One column instance that SetDGV1 adds back after every Columns.Clear, so it always sits
    ''' first and is named "enable".
    ''' </summary>
    Dim bEnable As New DataGridViewCheckBoxColumn
    'DGV
    Dim emID As String
    ''' <summary>
    ''' These fields carry one record at a time between the grid, the panel and the SQL strings;
    ''' each routine resets or overwrites the ones it uses.
    ''' </summary>
    Dim emName As String
    Dim dat1 As String
    Dim dat2 As String
    Dim tim1 As String
    Dim tim2 As String
    Dim hh As Decimal
    Dim notes As String
    Dim modifyUsr As String
    Dim modifyDat As String
    Dim modifyTim As String
    Dim enable As Integer
    Dim enableDat As String
    Dim enableTim As String
    Dim yyy As String
    '
    Dim seq As Integer
    Dim enableUsr As String
    ''' <summary>
    ''' Empty in browse mode (CMD1 sets it), "ADD" or "EDIT" while editing; LoadSche does nothing
    ''' while it is empty and DataSave picks INSERT or UPDATE from it.
    ''' </summary>
    Dim saveKey As String
    ''' <summary>
    ''' Key of the row being edited, taken in DataEdit, so the UPDATE in DataSave still finds the
    ''' original row when the panel's employee id differs.
    ''' </summary>
    Dim oSeq As Integer
    Dim oemID As String
    'DGV
    Dim attID As String
    Dim attName As String
    '
    Private Function SqlStr(ByVal s As String) As String
        ' Doubles single quotes for values placed inside quoted SQL literals, e.g. ab'c becomes
        ' ab''c.
        Return Replace(s, "'", "''")
    End Function

    Private Sub FrmB55_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsEMP)
        CloseRS(rsAtt)
        CloseRS(rstmp)
        Me.Dispose()
    End Sub

    Private Sub FrmB55_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rsEMP = SqlqueryW("select id,name from emp_bas", "lc", True)
        rsAtt = SqlqueryW("select id,name from emp_att_bas", "lc", True)
        '
        ToolStripTextBox1.Text = Strings.Left(SysDat, 4)
        '
        Set24Time(ComboBox1)
        Set24Time(ComboBox2)
        ' FindString returns the first item that starts with the text, or -1 when none does, which
        ' leaves the combo with no selection.
        ComboBox1.SelectedIndex = ComboBox1.FindString("0800")
        ComboBox2.SelectedIndex = ComboBox1.FindString("1700")
        '
        SetEmpAtt(ComboBox3)
        ' A blank first item lets DataAdd reset the attendance type with index 0.
        ComboBox3.Items.Insert(0, "")
        ComboBox3.SelectedIndex = 0
        ' CMD1 runs before LoadData so saveKey is empty when GetDatas writes TextBox1 and
        ' TextBox3, and their TextChanged handlers skip LoadSche.
        CMD1()
        LoadData()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the records whose dat1 starts with the year text, ordered by start
    ''' date and time. Employee and attendance names come from the cached lookups and are left blank
    ''' when an id has no match.
    ''' </summary>
    Private Sub LoadData()
        Dim rst As DataTable
        Dim ri As Integer
        SetDGV1()
        yyy = ToolStripTextBox1.Text
        ' Matches on the first four characters of dat1, e.g. year text 2024 selects every record
        ' whose dat1 begins with 2024.
        rst = SqlqueryW("select * from emp_leave where left(dat1,4)='" & SqlStr(yyy) & "' order by dat1,tim1", "lc", True)
        If rst.Rows.Count > 0 Then
            For ri = 0 To rst.Rows.Count - 1
                DGV1.Rows.Add()
                seq = Trim(rst.Rows(ri)("seq"))
                emID = Trim(rst.Rows(ri)("emID") & "")
                emName = ""
                If rsEMP.Rows.Count > 0 Then
                    dr = rsEMP.Select("id='" & emID & "'")
                    If dr.Count > 0 Then
                        emName = Trim(dr(0)("name") & "")
                    End If
                End If
                attID = Trim(rst.Rows(ri)("attid") & "")
                attName = ""
                If rsAtt.Rows.Count > 0 Then
                    dr = rsAtt.Select("id='" & attID & "'")
                    If dr.Count > 0 Then
                        attName = Trim(dr(0)("name") & "")
                    End If
                End If
                dat1 = Trim(rst.Rows(ri)("dat1") & "")
                tim1 = Trim(rst.Rows(ri)("tim1") & "")
                dat2 = Trim(rst.Rows(ri)("dat2") & "")
                tim2 = Trim(rst.Rows(ri)("tim2") & "")
                hh = UnMnyC(rst.Rows(ri)("hh"), 2)
                enable = UnMnyW(rst.Rows(ri)("enable"))
                notes = Trim(rst.Rows(ri)("notes") & "")
                modifyUsr = Trim(rst.Rows(ri)("usr") & "")
                modifyDat = Trim(rst.Rows(ri)("modifydat") & "")
                modifyTim = Trim(rst.Rows(ri)("modifytim") & "")
                enableUsr = Trim(rst.Rows(ri)("enableUsr") & "")
                enableDat = Trim(rst.Rows(ri)("enableDat") & "")
                enableTim = Trim(rst.Rows(ri)("enableTim") & "")
                '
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
                DGV1("notes", DGV1.RowCount - 1).Value = notes
                DGV1("modifyusr", DGV1.RowCount - 1).Value = modifyUsr
                DGV1("modifydat", DGV1.RowCount - 1).Value = modifyDat
                DGV1("modifytim", DGV1.RowCount - 1).Value = modifyTim
                DGV1("enableusr", DGV1.RowCount - 1).Value = enableUsr
                DGV1("enabledat", DGV1.RowCount - 1).Value = enableDat
                DGV1("enabletim", DGV1.RowCount - 1).Value = enableTim
                ' Only the value 1 ticks the box; any other value leaves the cell empty, which
                ' DataEdit and DataDel treat as not approved.
                If enable = 1 Then
                    DGV1("enable", DGV1.RowCount - 1).Value = True
                End If
            Next
            '
            DGV1.CurrentCell = DGV1("seq", DGV1.RowCount - 1)
            '
            GetDatas()
        End If
    End Sub
    ''' <summary>
    ''' Clears rows and columns and recreates the full column layout, so every column name the other
    ''' routines index by must be added here.
    ''' </summary>
    Private Sub SetDGV1()
        DGV1.Rows.Clear()
        DGV1.Columns.Clear()
        '
        DGV1.Columns.Add(bEnable)
        DGV1.Columns(DGV1.ColumnCount - 1).Name = "enable"
        DGV1.Columns("enable").HeaderText = "核准"
        '
        DGV1.Columns.Add("emid", "員工")
        DGV1.Columns.Add("emname", "姓名")
        DGV1.Columns.Add("seq", "序")
        DGV1.Columns.Add("attid", "出勤別")
        DGV1.Columns.Add("attname", "出勤別")
        DGV1.Columns.Add("dat1", "開始日期")
        DGV1.Columns.Add("tim1", "開始時間")
        DGV1.Columns.Add("dat2", "結束日期")
        DGV1.Columns.Add("tim2", "結束時間")
        DGV1.Columns.Add("dd", "天")
        DGV1.Columns.Add("hh", "小時")
        DGV1.Columns.Add("notes", "備註")
        DGV1.Columns.Add("modifydat", "異動日")
        DGV1.Columns.Add("modifytim", "異動時")
        DGV1.Columns.Add("modifyusr", "異動者")
        DGV1.Columns.Add("enabledat", "核准日")
        DGV1.Columns.Add("enabletim", "核准時")
        DGV1.Columns.Add("enableusr", "核准者")
        '
        DGV1.Columns("emid").Width = 40
        DGV1.Columns("seq").Width = 40
        DGV1.Columns("attid").Width = 40
        DGV1.Columns("dat1").Width = 70
        DGV1.Columns("tim1").Width = 50
        DGV1.Columns("dat2").Width = 70
        DGV1.Columns("tim2").Width = 50
        DGV1.Columns("dd").Width = 50
        DGV1.Columns("hh").Width = 50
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
    ''' Browse mode: clears saveKey, locks the edit panel and enables the grid and the year toolbar.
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
    ''' Edit mode: the grid is disabled so CellEnter cannot overwrite the panel mid-edit; saveKey
    ''' must already be set by the caller.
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
    ''' Routes by the clicked item's displayed text, so these strings must match the toolbar
    ''' captions exactly.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Text
            Case "新增"
                Call DataAdd()
            Case "修改"
                Call DataEdit()
            Case "刪除"
                Call DataDel()
            Case "儲存"
                Call DataSave()
            Case "放棄"
                Call DataCancel()
            Case "列印"
                Call DataPrint()
        End Select

    End Sub
    ''' <summary>
    ''' Clears this user's rows in b55tmp and re-reads the current record from emp_leave by employee
    ''' and seq. It then inserts one row for the report and runs PrintReport("B55"). The delete runs
    ''' even when the grid is empty.
    ''' </summary>
    Private Sub DataPrint()
        SqlqueryW("delete from b55tmp where usr='" & SqlStr(LogUsr) & "'", "tmp", True)
        If DGV1.RowCount <= 0 Then Exit Sub
        '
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
        Dim rst As DataTable
        ' If no record matches, the blank and zero values set above are kept and a row holding
        ' only the employee still goes to b55tmp.
        rst = SqlqueryW("select * from emp_leave where emid='" & SqlStr(emID) & "' and seq=" & seq & "", "lc", True)
        If rst.Rows.Count > 0 Then
            attID = Trim(rst.Rows(0)("attid") & "")
            attName = ""
            If rsAtt.Rows.Count > 0 Then
                dr = rsAtt.Select("id='" & attID & "'")
                If dr.Count > 0 Then
                    attName = Trim(dr(0)("name") & "")
                End If
            End If
            dat1 = Trim(rst.Rows(0)("dat1") & "")
            tim1 = Trim(rst.Rows(0)("tim1") & "")
            dat2 = Trim(rst.Rows(0)("dat2") & "")
            tim2 = Trim(rst.Rows(0)("tim2") & "")
            hh = UnMnyC(rst.Rows(0)("hh"), 2)
            enable = UnMnyW(rst.Rows(0)("enable"))
            notes = Trim(rst.Rows(0)("notes") & "")
        End If
        CloseRS(rst)

        ' hh is appended unquoted as a number; the approval flag read above is not part of the
        ' report row.
        SqlqueryW("insert into b55tmp(emid,emname,attid,attname,dat1,tim1,dat2,tim2,hh,notes,usr) values('" & SqlStr(emID) & "','" & SqlStr(emName) & "','" & SqlStr(attID) & "','" & SqlStr(attName) & "','" & SqlStr(dat1) & "','" & SqlStr(tim1) & "','" & SqlStr(dat2) & "','" & SqlStr(tim2) & "'," & hh & ",'" & SqlStr(notes) & "','" & SqlStr(LogUsr) & "')", "tmp", True)
        PrintReport("B55")

    End Sub
    ''' <summary>
    ''' Prefills the panel with the logged-in employee, today's date and 8 hours. The text changes
    ''' fire LoadSche while saveKey is still empty, so those calls return at once. The explicit
    ''' LoadSche after CMD2 is the one that loads the schedule.
    ''' </summary>
    Private Sub DataAdd()
        TextBox1.Text = LogEmID
        ComboBox3.SelectedIndex = 0
        TextBox3.Text = SysDat()
        TextBox5.Text = ""
        TextBox6.Text = 8
        saveKey = "ADD"
        CMD2()

        LoadSche()
    End Sub
    ''' <summary>
    ''' Approved rows cannot be edited. The panel already holds the row's values from GetDatas. In
    ''' EDIT mode LoadSche only rebuilds the end-date list and keeps the chosen times.
    ''' </summary>
    Private Sub DataEdit()
        If DGV1.RowCount <= 0 Then Exit Sub
        ' An unticked cell holds Nothing, which compares unequal to True, so only ticked rows are
        ' refused.
        If DGV1("enable", DGV1.CurrentRow.Index).Value = True Then
            MsgBox("該筆資料已核准", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        saveKey = "EDIT"
        oSeq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
        oemID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
        CMD2()
        LoadSche()
    End Sub
    ''' <summary>
    ''' Refuses approved rows, asks for confirmation, deletes by employee id and seq, then reloads
    ''' the year.
    ''' </summary>
    Private Sub DataDel()
        If DGV1.RowCount <= 0 Then Exit Sub
        If DGV1("enable", DGV1.CurrentRow.Index).Value = True Then
            MsgBox("該筆資料已核准", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        seq = UnMnyW(DGV1("seq", DGV1.CurrentRow.Index).Value)
        emID = Trim(DGV1("emid", DGV1.CurrentRow.Index).Value)
        If MsgBox("確定刪除此筆資料嗎？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
            SqlqueryW("delete from emp_leave where emid='" & SqlStr(emID) & "' and seq=" & seq & "", "lc", True)
            LoadData()
        End If
    End Sub
    ''' <summary>
    ''' Returns to browse mode and refills the panel from the current grid row, discarding unsaved
    ''' panel edits.
    ''' </summary>
    Private Sub DataCancel()
        CMD1()
        GetDatas()
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the fields and the panel. emID and emName are not reset
    ''' first, so with an empty grid TextBox1 shows whatever they last held.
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
        End If
        ' TextBox1 holds the id in its first five characters followed by the name; DataSave and
        ' LoadSche read the id back with Left(...,5), so these widths must agree.
        TextBox1.Text = FixLenW(emID, 5) & " " & emName
        ' Matches the item that starts with the id; DataSave likewise takes the id from the first
        ' five characters of the selected item.
        ComboBox3.SelectedIndex = ComboBox3.FindString(attID)
        TextBox3.Text = dat1
        ComboBox1.SelectedIndex = ComboBox1.FindString(tim1)
        ' In browse mode the end-date list holds only the stored end date; LoadSche rebuilds it
        ' while editing.
        ComboBox4.Items.Clear()
        ComboBox4.Items.Add(dat2)
        ComboBox4.SelectedIndex = 0
        ComboBox2.SelectedIndex = ComboBox2.FindString(tim2)
        TextBox5.Text = notes
        TextBox6.Text = hh
    End Sub

    Private Sub DGV1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellEnter
        GetDatas()
    End Sub

    ''' <summary>
    ''' Reads the panel, checks the employee, the dates, the start-before-end order, the note length
    ''' and the hours in that order, and stops at the first failure. It then inserts or updates,
    ''' returns to browse mode and reloads the grid.
    ''' </summary>
    Private Sub DataSave()
        emID = Trim(Strings.Left(TextBox1.Text, 5))
        ' The blank first item gives an empty attendance id, which none of the checks below
        ' rejects.
        attID = Trim(Strings.Left(ComboBox3.SelectedItem, 5))
        dat1 = StDat(TextBox3.Text)
        tim1 = ComboBox1.SelectedItem
        dat2 = StDat(ComboBox4.SelectedItem)
        tim2 = ComboBox2.SelectedItem
        notes = Trim(TextBox5.Text)
        hh = UnMnyC(TextBox6.Text, 2)
        '
        If SqlqueryW("select id from emp_bas where id='" & SqlStr(emID) & "'", "lc", True).Rows.Count <= 0 Then
            MsgBox("員工編號輸入錯誤", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If dat1 = "" Or dat2 = "" Then
            MsgBox("日期區間格式錯誤", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Compares date and time as one string, so order depends on fixed-width formats. For
        ' example, the same day with start 1700 and end 0800 is rejected, and so is an equal start
        ' and end.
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
                ' The new record takes the next free sequence number for that employee.
                seq = GetSeq(emID)
                SqlqueryW("insert into emp_leave(emid,seq,attID,dat1,tim1,dat2,tim2,hh,notes,usr,modifydat,modifytim) values('" & SqlStr(emID) & "'," & seq & ",'" & SqlStr(attID) & "','" & SqlStr(dat1) & "','" & SqlStr(tim1) & "','" & SqlStr(dat2) & "','" & SqlStr(tim2) & "'," & hh & ",'" & SqlStr(notes) & "','" & SqlStr(LogUsr) & "','" & SysDat() & "','" & SysTim(6) & "')", "lc", True)
            Case "EDIT"
                ' The WHERE clause uses the key captured in DataEdit, not the values just read
                ' from the panel.
                SqlqueryW("update emp_leave set emid='" & SqlStr(emID) & "',seq=" & seq & ",attID='" & SqlStr(attID) & "',dat1='" & SqlStr(dat1) & "',tim1='" & SqlStr(tim1) & "',dat2='" & SqlStr(dat2) & "',tim2='" & SqlStr(tim2) & "',hh=" & hh & ",notes='" & SqlStr(notes) & "',usr='" & SqlStr(LogUsr) & "',modifydat='" & SysDat() & "',modifytim='" & SysTim(6) & "' where emid='" & SqlStr(oemID) & "' and seq=" & oSeq & "", "lc", True)
        End Select
        '
        CMD1()
        LoadData()
    End Sub

    ''' <summary>
    ''' Returns the employee's highest seq plus one, e.g. existing seqs 1, 2 and 5 give 6.
    ''' </summary>
    Private Function GetSeq(ByVal xemID As String) As Integer
        Dim rst As DataTable
        GetSeq = 0
        rst = SqlqueryW("select max(seq) as seq from emp_leave where emid='" & SqlStr(xemID) & "'", "lc", True)
        If rst.Rows.Count > 0 Then
            GetSeq = UnMnyW(rst.Rows(0)("seq")) + 1
        End If
        CloseRS(rst)
    End Function

    ''' <summary>
    ''' Steps the year text by one and pads it to four digits, e.g. 4 becomes "00004" and then
    ''' "0004"; the grid reloads for the new year.
    ''' </summary>
    Private Sub ToolStrip2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Text
            Case "上一年"
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) - 1, 4)
                LoadData()
            Case "下一年"
                ToolStripTextBox1.Text = Strings.Right("0000" & UnMnyW(ToolStripTextBox1.Text) + 1, 4)
                LoadData()
        End Select
    End Sub

    ''' <summary>
    ''' The search dialog leaves its result in the shared tMax and TmpAry. A non-negative tMax means
    ''' a pick, and the first two entries fill TextBox1 in the id-then-name format, which fires
    ''' LoadSche.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim xFrm As New FrmFindEmp
        xFrm.ShowDialog()
        If tMax >= 0 Then
            TextBox1.Text = FixLenW(TmpAry(0), 5) & " " & TmpAry(1)
        End If
    End Sub

    ''' <summary>
    ''' Writing TextBox3 fires TextChanged, which reloads the schedule for the new start date.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox3.Text = StDat(DateTimePicker1.Value.Date)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        LoadSche()
    End Sub

    ''' <summary>
    ''' Runs only in ADD or EDIT mode. It finds the employee's schedule in force on the start date
    ''' and reads its times and nextdat flag. The end-date list gets the start date, plus the
    ''' following day when nextdat is 1. In ADD mode the start and end times are also set from the
    ''' schedule.
    ''' </summary>
    Private Sub LoadSche()
        If saveKey = "" Then Exit Sub
        '
        emID = Trim(Strings.Left(TextBox1.Text, 5))
        dat1 = TextBox3.Text
        Dim NextDat As Integer
        Dim SchID As String = ""
        Dim SchTim1 As String = ""
        Dim SchTim2 As String = ""
        NextDat = 0
        '
        rstmp = SqlqueryW("select scheid from emp_sche_set where emid='" & SqlStr(emID) & "' and dat<='" & SqlStr(dat1) & "' order by dat desc limit 1", "lc", True)
        If rstmp.Rows.Count > 0 Then
            SchID = Trim(rstmp.Rows(0)("scheid") & "")
        End If
        CloseRS(rstmp)

        rstmp = SqlqueryW("select * from emp_sche_main where id='" & SqlStr(SchID) & "'", "lc", True)
        If rstmp.Rows.Count > 0 Then
            SchTim1 = Trim(rstmp.Rows(0)("tim1") & "")
            SchTim2 = Trim(rstmp.Rows(0)("tim2") & "")
            NextDat = UnMnyW(rstmp.Rows(0)("nextdat"))
        End If
        '
        ComboBox4.Items.Clear()
        ComboBox4.Items.Add(dat1)
        If NextDat = 1 Then
            ' dat1 must parse as a date here, and CDate throws on text that does not.
            ComboBox4.Items.Add(StDat(DateAdd(DateInterval.Day, 1, CDate(dat1))))
        End If
        ' The last entry is selected, so an overnight schedule defaults the end date to the day
        ' after the start.
        ComboBox4.SelectedIndex = ComboBox4.Items.Count - 1
        Select Case saveKey
            Case "ADD"
                ComboBox1.SelectedIndex = ComboBox1.FindString(SchTim1)
                ComboBox2.SelectedIndex = ComboBox2.FindString(SchTim2)
        End Select
    End Sub

    ''' <summary>
    ''' Each edit of the start date re-runs the schedule lookup; outside ADD and EDIT mode it
    ''' returns immediately.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        LoadSche()
    End Sub
End Class
