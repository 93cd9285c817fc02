''' <summary>
''' Builds two reports from per-item amounts. The load handler caches the item-kind and item tables,
''' which both report routines use to look up each item's name, safe quantity and kind. Button3
''' picks a routine by the selected tab's caption. Each routine deletes the current user's rows from
''' a temp table, fills actAry through GetAct or GetActComp, keeps items inside the typed item range
''' and optional kind, inserts one row per kept item, then prints report C06 or C06B. The lookup
''' buttons read the dialog's choice from the shared LCDLL.Class1.tMax and TmpAry.
''' </summary>
Public Class FrmC06

    Dim rs1 As DataTable         '可重複使用
    Dim rsITEM As DataTable        '材料號主檔
    Dim rsKID As DataTable
    Dim dr() As DataRow          '可重複使用

    ''' <summary>
    ''' actAry is filled by GetAct or GetActComp: column 0 is the item number and column 1 the
    ''' amount text. actMax is the last row index, so -1 leaves the loops empty.
    ''' </summary>
    Dim actAry(,) As String, actMax As Long
    Dim kID As String, kName As String, compID1 As String, compID2 As String
    Dim dat As String, itemNo1 As String, itemNo2 As String, itemNo As String, itemName As String, safeNum As Decimal
    Dim compID As String, compName As String, act As Decimal
    Dim okKey As Boolean

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The kind ID is padded to five characters before the name so that RunData1 can cut it
        ' back out with Left(...,5). Changing this layout breaks the kind filter.
        Dim tmpFrm As New LCDLL.FrmFindKID
        tmpFrm.ShowDialog()
        ' The text box changes only when the dialog leaves tMax at zero or above. Otherwise the
        ' previous value stays.
        If LCDLL.Class1.tMax >= 0 Then
            TextBox4.Text = LCDLL.Class1.FixLenW(LCDLL.Class1.TmpAry(0), 5) + " " + LCDLL.Class1.TmpAry(1)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tmpFrm As New LCDLL.FrmFindID
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox2.Text = LCDLL.Class1.TmpAry(0)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tmpFrm As New LCDLL.FrmFindID
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox3.Text = LCDLL.Class1.TmpAry(0)
        End If
    End Sub

    ''' <summary>
    ''' Releases the three tables used by the report routines. rs1 is set only once RunData2 has
    ''' run.
    ''' </summary>
    Private Sub FrmC02_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call LCDLL.Class1.CloseRS(rs1)
        Call LCDLL.Class1.CloseRS(rsKID)
        Call LCDLL.Class1.CloseRS(rsITEM)
        Me.Dispose()
    End Sub

    Private Sub FrmC02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both tables are read once here. RunData1 and RunData2 use them for every row and expect
        ' them to be loaded.
        rsKID = LCDLL.Class1.SqlqueryW("select id,name from item_kind", "lc", True)
        rsITEM = LCDLL.Class1.SqlqueryW("select id,name,safenum,kid from item_bas", "lc", True)
        TextBox1.Text = LCDLL.Class1.SysDat()
        TextBox5.Text = LCDLL.Class1.SysDat()
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        TextBox1.Text = LCDLL.Class1.StDat(DateTimePicker1.Value.Date)
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        TextBox5.Text = LCDLL.Class1.StDat(DateTimePicker2.Value.Date)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The choice depends on the tab caption text, so renaming a tab silently disables its
        ' report.
        Select Case TabControl1.SelectedTab.Text
            Case "料號在製"
                RunData1()
            Case "廠商在製"
                RunData2()
        End Select
    End Sub

    ''' <summary>
    ''' Produces report C06 for one date over the whole actAry list. Lookups, filters and inserts
    ''' run row by row.
    ''' </summary>
    Private Sub RunData1()
        dat = LCDLL.Class1.StDat(TextBox1.Text)
        itemNo1 = Trim(TextBox2.Text)
        itemNo2 = Trim(TextBox3.Text)

        Me.Cursor = Cursors.WaitCursor
        ' Only this user's earlier rows are removed, so users running the report at the same time
        ' do not overwrite each other. Quotes are doubled so a name containing an apostrophe stays
        ' valid SQL.
        Call LCDLL.Class1.SqlqueryW("delete from C06Tmp where usr='" & Replace(LCDLL.Class1.LogUsr, "'", "''") & "'", "tmp", True)

        Call LCDLL.Class1.GetAct(dat, actAry, actMax)           '讀取資料               
        '-----itemMst資料-----------
        For n As Long = 0 To actMax                             '利用迴圈 一筆一筆讀取
            ' The bar limits are set on every pass, with actMax as the maximum and the row index
            ' as the value.
            PB1.Minimum = 0
            PB1.Maximum = actMax
            PB1.Value = n
            itemNo = actAry(n, 0)                               '料號
            act = LCDLL.Class1.UnMnyC(actAry(n, 1), 2)          '期初
            itemName = ""
            kID = ""
            ' Nothing gives a Decimal 0, so an item missing from item_bas is inserted with safe
            ' quantity 0, an empty name and an empty kind.
            safeNum = Nothing
            If rsITEM.Rows.Count > 0 Then
                ' The filter literal doubles single quotes so an item number such as O'1 does not
                ' break the Select expression.
                dr = rsITEM.Select("id='" & Replace(itemNo, "'", "''") & "'")
                If dr.Count > 0 Then
                    itemName = Trim(dr(0)("name") & "")
                    kID = Trim(dr(0)("kid") & "")
                    safeNum = LCDLL.Class1.UnMnyC(dr(0)("safeNum"), 2)
                End If
            End If
            kName = ""
            If rsKID.Rows.Count > 0 Then
                dr = rsKID.Select("id='" & Replace(kID, "'", "''") & "'")
                If dr.Count > 0 Then
                    kName = Trim(dr(0)("name") & "")
                End If
            End If
            '================判斷區
            okKey = True
            ' The range test compares strings, not numbers. With bounds A100 and A199, A150 passes
            ' but A2 fails because A2 sorts after A199. An empty upper bound rejects every
            ' non-empty item number.
            If itemNo < itemNo1 Or itemNo > itemNo2 Then okKey = False             '不再範圍內
            If CheckBox1.Checked Then
                ' The ID typed by Button4 is its first five characters trimmed. An item with an
                ' empty kind never matches a chosen kind.
                If kID <> Trim(Strings.Left(TextBox4.Text, 5)) Then okKey = False   '限定類別
            End If
            If okKey Then
                ' The amount from actAry goes into the bln column here. RunData2 writes the same
                ' value into act.
                Call LCDLL.Class1.SqlqueryW("insert into C06Tmp(itemno,itemName,safenum,bln,kid,kname,usr) values(" &
                                         "'" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "'," & safeNum & "," & act & "," &
                                         "'" & Replace(kID, "'", "''") & "','" & Replace(kName, "'", "''") & "','" & Replace(LCDLL.Class1.LogUsr, "'", "''") & "')", "tmp", True)
            End If
        Next n
        Me.Cursor = Cursors.Default
        ' Runs only after every row is inserted, so the report sees the complete set.
        Call LCDLL.Class1.PrintReport("C06")
    End Sub

    ''' <summary>
    ''' Produces report C06B with the same item logic as RunData1, repeated for each company in the
    ''' chosen ID range.
    ''' </summary>
    Private Sub RunData2()
        dat = LCDLL.Class1.StDat(TextBox5.Text)
        itemNo1 = Trim(TextBox6.Text)
        itemNo2 = Trim(TextBox7.Text)
        ' Company IDs are the first five characters of text set by Button7 and Button8. Free-typed
        ' text is cut the same way.
        compID1 = Trim(Strings.Left(TextBox8.Text, 5))
        compID2 = Trim(Strings.Left(TextBox9.Text, 5))

        Me.Cursor = Cursors.WaitCursor
        Call LCDLL.Class1.SqlqueryW("delete from C06BTmp where usr='" & Replace(LCDLL.Class1.LogUsr, "'", "''") & "'", "tmp", True)

        ' Both bounds are inclusive. If either box is empty, no company ID can be at most an empty
        ' upper bound (except an empty ID), so the report usually comes out empty.
        rs1 = LCDLL.Class1.SqlqueryW("select id,name from comp_bas where id>='" & Replace(compID1, "'", "''") & "' and id<='" & Replace(compID2, "'", "''") & "'", "lc", True)
        If rs1.Rows.Count > 0 Then
            PB1.Minimum = 0
            ' The value is raised before each company is processed, so the bar reaches its maximum
            ' on the last company.
            PB1.Maximum = rs1.Rows.Count
            PB1.Value = 0
            For nn As Integer = 0 To rs1.Rows.Count - 1
                PB1.Value = PB1.Value + 1
                compID = Trim(rs1.Rows(nn)("id") & "")
                compName = Trim(rs1.Rows(nn)("name") & "")
                '---------------------讀取act資料
                Call LCDLL.Class1.GetActComp(dat, compID, actAry, actMax)           '讀取資料               
                '-----itemMst資料-----------
                PB2.Minimum = 0
                ' Resets the inner bar for each company before its rows are shown.
                PB2.Maximum = 0
                PB2.Value = 0
                For n As Long = 0 To actMax                             '利用迴圈 一筆一筆讀取
                    PB2.Minimum = 0
                    PB2.Maximum = actMax
                    PB2.Value = n
                    itemNo = actAry(n, 0)                               '料號
                    act = LCDLL.Class1.UnMnyC(actAry(n, 1), 2)          '期初
                    itemName = ""
                    kID = ""
                    safeNum = Nothing
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & Replace(itemNo, "'", "''") & "'")
                        If dr.Count > 0 Then
                            itemName = Trim(dr(0)("name") & "")
                            kID = Trim(dr(0)("kid") & "")
                            safeNum = LCDLL.Class1.UnMnyC(dr(0)("safeNum"), 2)
                        End If
                    End If
                    kName = ""
                    If rsKID.Rows.Count > 0 Then
                        dr = rsKID.Select("id='" & Replace(kID, "'", "''") & "'")
                        If dr.Count > 0 Then
                            kName = Trim(dr(0)("name") & "")
                        End If
                    End If
                    '================判斷區
                    okKey = True
                    If itemNo < itemNo1 Or itemNo > itemNo2 Then okKey = False             '不再範圍內
                    If CheckBox2.Checked Then
                        If kID <> Trim(Strings.Left(TextBox10.Text, 5)) Then okKey = False   '限定類別
                    End If
                    If okKey Then
                        ' Each row carries the company ID and name, so one item can appear once
                        ' per company.
                        Call LCDLL.Class1.SqlqueryW("insert into C06BTmp(compid,compname,itemno,itemName,safenum,act,kid,kname,usr) values(" &
                                                 "'" & Replace(compID, "'", "''") & "','" & Replace(compName, "'", "''") & "','" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "'," & safeNum & "," & act & "," &
                                                 "'" & Replace(kID, "'", "''") & "','" & Replace(kName, "'", "''") & "','" & Replace(LCDLL.Class1.LogUsr, "'", "''") & "')", "tmp", True)
                    End If
                Next n
                '------------itemMst資料---end=====
            Next nn
        End If
        ' rs1 is released here, and again on form close.
        Call LCDLL.Class1.CloseRS(rs1)
        Me.Cursor = Cursors.Default
        Call LCDLL.Class1.PrintReport("C06B")
    End Sub

    ''' <summary>
    ''' Sets the lower item bound for the company report.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim tmpFrm As New LCDLL.FrmFindID
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox6.Text = LCDLL.Class1.TmpAry(0)
        End If
    End Sub

    ''' <summary>
    ''' Sets the upper item bound for the company report.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim tmpFrm As New LCDLL.FrmFindID
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox7.Text = LCDLL.Class1.TmpAry(0)
        End If
    End Sub

    ''' <summary>
    ''' Sets the lower company bound as a padded ID plus name, which RunData2 reads back through
    ''' Left(...,5).
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim tmpFrm As New LCDLL.FrmFindComp
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox8.Text = LCDLL.Class1.FixLenW(LCDLL.Class1.TmpAry(0), 5) + " " + LCDLL.Class1.TmpAry(1)
        End If
    End Sub

    ''' <summary>
    ''' Sets the upper company bound in the same padded layout.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim tmpFrm As New LCDLL.FrmFindComp
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox9.Text = LCDLL.Class1.FixLenW(LCDLL.Class1.TmpAry(0), 5) + " " + LCDLL.Class1.TmpAry(1)
        End If
    End Sub

    ''' <summary>
    ''' Sets the kind used when CheckBox2 limits the company report.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim tmpFrm As New LCDLL.FrmFindKID
        tmpFrm.ShowDialog()
        If LCDLL.Class1.tMax >= 0 Then
            TextBox10.Text = LCDLL.Class1.FixLenW(LCDLL.Class1.TmpAry(0), 5) + " " + LCDLL.Class1.TmpAry(1)
        End If
    End Sub

End Class
