' Builds one of three listings for the date in TextBox1 from rows returned by GetReAct,
' GetReActItem and GetReActCompMaker, then prints it. On load the form caches item and company
' id/name tables and fills the date box. The Button handlers open FrmFindID, FrmFindComp or
' FrmFindMaker modally and copy values from TmpAry into the range boxes. Button6 clears this
' user's rows in c52tmp, walks the returned rows, filters them by the ranges on the selected tab,
' inserts the rows that pass tagged with LogUsr and calls PrintReport with C52A, C52B or C52C. The
' shared arrays and scratch fields are overwritten on every run.
Imports LCDLL

Public Class FrmC52
    ''' <summary>
    ''' Id/name table of items, loaded once in Load and searched in memory to label each item
    ''' number; released in FormClosed.
    ''' </summary>
    Dim rsITEM As DataTable
    Dim rsCOMP As DataTable
    ''' <summary>
    ''' Shared result of DataTable.Select for both item and company lookups; only its first row is
    ''' ever read.
    ''' </summary>
    Dim dr() As DataRow
    '*****************************耗用前置
    Dim rAry(,) As String : Dim rMax As Integer
    '*****************************在庫前置
    Dim cAry(,) As String : Dim cMax As Integer
    ''' <summary>
    ''' Filled by GetReActCompMaker for each item and company in the third tab; like rAry and cAry,
    ''' column 0 holds a key and column 1 the quantity text, and a negative bound skips the loop
    ''' that reads it.
    ''' </summary>
    Dim mAry(,) As String : Dim mMax As Integer
    '*****************************
    Dim itemNo As String '銷售品號
    Dim itemName As String  '品名
    '-------------
    Dim makerID As String '單別
    '-------------
    Dim okKey As Boolean
    ''' <summary>
    ''' Quantity of the current row, parsed by UnMnyC with 2 as its second argument and written
    ''' unquoted into the insert.
    ''' </summary>
    Dim num As Decimal ':張數
    Dim compID As String
    Dim compName As String
    ''' <summary>
    ''' okKey, okKey2 and okKey3 hold the item, company and maker filter results for the current
    ''' row; each is reset to True before its test.
    ''' </summary>
    Dim okKey2 As Boolean
    Dim okKey3 As Boolean
    ''' <summary>
    ''' Closes both cached tables and disposes the form, so this instance can't be shown again after
    ''' closing.
    ''' </summary>
    Private Sub FrmC52_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseRS(rsITEM) : CloseRS(rsCOMP)
        Dispose()
    End Sub
    Private Sub FrmC52_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loaded from the lc connection once per form; every later name lookup reads this
        ' snapshot, so an id missing from it gets a blank name.
        rsITEM = SqlqueryW("select id,name from item_bas", "lc", True)
        rsCOMP = SqlqueryW("select id,name from comp_bas", "lc", True)
        ' SysDat supplies the default query date.
        TextBox1.Text = SysDat()
    End Sub
    Private Sub DateTimePicker1_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        ' StDat reformats the picked date before it shows in TextBox1; Button6 passes the box
        ' through StDat again.
        TextBox1.Text = StDat(CStr(DateTimePicker1.Value.Date))
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        ' A negative tMax after the dialog means nothing was picked, so the box keeps its value;
        ' otherwise TmpAry(0) holds the picked id.
        If tMax < 0 Then Exit Sub
        TextBox2.Text = TmpAry(0)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox3.Text = TmpAry(0)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim fx As New FrmFindComp
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        ' Writes id and name together; the company range filters read back only the first ten
        ' characters, trimmed, so the id must stay at the front of this text.
        TextBox4.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim fx As New FrmFindComp
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox5.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim fx As New FrmFindMaker
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox6.Text = TmpAry(0)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'A)準備TMP記錄集
        '    1)料號 itemno
        '    2)品名 itemname
        '    3)廠商 compno
        '    4)廠名 compname
        '    5)單別 makerid
        '    6)數量 num
        '    7)機號 usr
        'b1)耗用:
        'b2)在製:利用耗用再計算在製
        'c)列印。
        '***********************************************基本資料
        Dim qDat As String = StDat(TextBox1.Text)
        '************************************
        Cursor = Cursors.WaitCursor
        ' Deletes only this user's earlier rows, with quotes in LogUsr doubled, so users can share
        ' c52tmp and each report sees only its own run.
        SqlqueryW("delete from c52tmp where usr='" & Replace(LogUsr, "'", "''") & "'", "tmp", True)
        ' The tab caption picks the layout; a tab with any other caption inserts and prints
        ' nothing, though the delete above has already run.
        Select Case TabControl1.SelectedTab.Text
            Case "料號導向"
                Dim qNoS As String = Trim(TextBox2.Text)
                Dim qNoE As String = Trim(TextBox3.Text)
                '-------------
                GetReAct(qDat, rAry, rMax) '耗用
                '先初始化
                For i As Integer = 0 To rMax
                    '
                    PB1.Minimum = 0 : PB1.Maximum = rMax : PB1.Value = i
                    '
                    itemNo = rAry(i, 0) '銷售品號
                    itemName = ""
                    ' Name lookup; an item id absent from the cached table leaves itemName blank
                    ' and the row is still inserted.
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & itemNo & "'")
                        If dr.Count > 0 Then
                            dr = rsITEM.Select("id='" & itemNo & "'")
                            If dr.Count > 0 Then
                                itemName = Trim(dr(0).Item("name") & "")
                            End If
                        End If
                    End If
                    '-------------
                    num = UnMnyC(rAry(i, 1), 2) '張數
                    '-------------
                    okKey = True
                    ' Range test compares text, not numbers: with range A100 to A200, A15 passes
                    ' because it sorts between them; a blank end box excludes every non-empty item
                    ' number.
                    If itemNo < qNoS Or itemNo > qNoE Then
                        okKey = False
                    End If
                    If okKey Then
                        SqlqueryW("insert into c52tmp(itemno,itemname,num,usr) values('" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "'," & num & ",'" & Replace(LogUsr, "'", "''") & "')", "tmp", True)
                    End If
                    '-------------
                Next
                ' First tab prints C52A from rows holding item, name, quantity and user only.
                PrintReport("C52A")
            Case "廠商導向"
                '--------------
                Dim qNoS As String = Trim(TextBox7.Text)
                Dim qNoE As String = Trim(TextBox8.Text)
                '----------------
                Dim qCompS As String = Trim(Microsoft.VisualBasic.Left(TextBox4.Text, 10))
                Dim qCompE As String = Trim(Microsoft.VisualBasic.Left(TextBox5.Text, 10))
                '-------------
                GetReAct(qDat, rAry, rMax) '耗用
                '先初始化
                For i As Integer = 0 To rMax
                    '
                    PB1.Minimum = 0 : PB1.Maximum = rMax : PB1.Value = i
                    '
                    itemNo = rAry(i, 0) '銷售品號
                    itemName = ""
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & itemNo & "'")
                        If dr.Count > 0 Then
                            dr = rsITEM.Select("id='" & itemNo & "'")
                            If dr.Count > 0 Then
                                itemName = Trim(dr(0).Item("name") & "")
                            End If
                        End If
                    End If
                    '-------------
                    okKey = True
                    If itemNo < qNoS Or itemNo > qNoE Then
                        okKey = False
                    End If
                    If okKey Then
                        ' Called only for items inside the range; this tab takes quantities per
                        ' company from cAry, so the quantity in rAry is not used here.
                        GetReActItem(qDat, itemNo, cAry, cMax) '在庫
                        For j As Integer = 0 To cMax
                            compID = cAry(j, 0)
                            compName = ""
                            If rsCOMP.Rows.Count > 0 Then
                                dr = rsCOMP.Select("id='" & compID & "'")
                                If dr.Count > 0 Then
                                    compName = Trim(dr(0).Item("name") & "")
                                End If
                            End If
                            num = UnMnyC(cAry(j, 1), 2)
                            '-------------
                            okKey2 = True
                            ' Same text range test as for items, applied to the company id; a
                            ' blank company end box excludes every non-empty company id.
                            If compID < qCompS Or compID > qCompE Then
                                okKey2 = False
                            End If
                            '-------------
                            If okKey2 Then
                                SqlqueryW("insert into c52tmp(itemno,itemname,compid,compname,num,usr) values('" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "','" & Replace(compID, "'", "''") & "','" & Replace(compName, "'", "''") & "'," & num & ",'" & Replace(LogUsr, "'", "''") & "')", "tmp", True)
                            End If
                            '-------------
                        Next
                    End If
                Next
                ' Second tab prints C52B, adding company id and name to each row.
                PrintReport("C52B")
                '--------------
            Case "製令導向"
                '--------------
                Dim qNoS As String = Trim(TextBox9.Text)
                Dim qNoE As String = Trim(TextBox10.Text)
                '----------------
                Dim qCompS As String = Trim(Microsoft.VisualBasic.Left(TextBox11.Text, 10))
                Dim qCompE As String = Trim(Microsoft.VisualBasic.Left(TextBox12.Text, 10))
                '----------------
                Dim qMakerID As String = Trim(TextBox6.Text)
                '-------------
                GetReAct(qDat, rAry, rMax) '耗用
                '先初始化
                For i As Integer = 0 To rMax
                    '
                    PB1.Minimum = 0 : PB1.Maximum = rMax : PB1.Value = i
                    '
                    itemNo = rAry(i, 0) '銷售品號
                    itemName = ""
                    If rsITEM.Rows.Count > 0 Then
                        dr = rsITEM.Select("id='" & itemNo & "'")
                        If dr.Count > 0 Then
                            dr = rsITEM.Select("id='" & itemNo & "'")
                            If dr.Count > 0 Then
                                itemName = Trim(dr(0).Item("name") & "")
                            End If
                        End If
                    End If
                    '-------------
                    okKey = True
                    If itemNo < qNoS Or itemNo > qNoE Then
                        okKey = False
                    End If
                    If okKey Then
                        GetReActItem(qDat, itemNo, cAry, cMax) '在庫
                        For j As Integer = 0 To cMax
                            compID = cAry(j, 0)
                            compName = ""
                            If rsCOMP.Rows.Count > 0 Then
                                dr = rsCOMP.Select("id='" & compID & "'")
                                If dr.Count > 0 Then
                                    compName = Trim(dr(0).Item("name") & "")
                                End If
                            End If
                            '-------------
                            okKey2 = True
                            If compID < qCompS Or compID > qCompE Then
                                okKey2 = False
                            End If
                            '-------------
                            If okKey2 Then
                                ' Breaks the item and company quantity down further by maker id;
                                ' mAry is overwritten on each call.
                                GetReActCompMaker(qDat, itemNo, compID, mAry, mMax)
                                For m As Integer = 0 To mMax
                                    makerID = mAry(m, 0) : num = UnMnyC(mAry(m, 1), 2)
                                    '-------------
                                    okKey3 = True
                                    ' With CheckBox1 ticked only the maker id in TextBox6 passes,
                                    ' unticked every maker passes; the check that follows keeps a
                                    ' row whose makerID equals the literal 累計製令量 either way,
                                    ' because it runs after this test and overrides it.
                                    If CheckBox1.Checked And makerID <> qMakerID Then
                                        okKey3 = False
                                    End If
                                    '-------------
                                    If makerID = "累計製令量" Then okKey3 = True
                                    '-------------
                                    If okKey3 Then
                                        ' One row per item, company and maker that passes all
                                        ' three filters, with every text value's quotes doubled.
                                        SqlqueryW("insert into c52tmp(itemno,itemname,compid,compname,makerid,num,usr) values('" & Replace(itemNo, "'", "''") & "','" & Replace(itemName, "'", "''") & "','" & Replace(compID, "'", "''") & "','" & Replace(compName, "'", "''") & "','" & Replace(makerID, "'", "''") & "'," & num & ",'" & Replace(LogUsr, "'", "''") & "')", "tmp", True)
                                    End If
                                    '----------------
                                Next
                            End If
                        Next
                    End If
                Next
                ' Third tab prints C52C, which adds the maker id column.
                PrintReport("C52C")
                '--------------
        End Select
        ' Restored only after PrintReport returns, so the wait cursor stays up through the whole
        ' report.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Buttons 7 to 10 fill the item ranges of the second and third tabs in the same way as Button1
    ''' and Button2.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox7.Text = TmpAry(0)
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox8.Text = TmpAry(0)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox9.Text = TmpAry(0)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim fx As New FrmFindID
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox10.Text = TmpAry(0)
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim fx As New FrmFindComp
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        ' Same id-then-name format as Button3, read back by the third tab's company range through
        ' its first ten characters.
        TextBox11.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim fx As New FrmFindComp
        fx.ShowDialog()
        If tMax < 0 Then Exit Sub
        TextBox12.Text = FixLenW(TmpAry(0), 10) & " " & TmpAry(1)
    End Sub
End Class
