' Turns grid rows of processing demand into processing flow documents in the "lc" database. The
' user fills in a supplier, a process and a due date for each row, either from the toolbar for all
' selected rows or by double-clicking a cell. "轉加工單" then runs DataTurn. For each qualifying row,
' DataTurn creates and enables a flow_main header, writes one flow_item per BOM child and one
' flow_comp step, and writes the new id back into the row's fdid cell. The lookup dialogs return
' their choice through the shared values tMax, TmpAry and TmpSTR1, which this form reads right
' after ShowDialog returns.
Imports LCDLL
Imports LCDLL.Class1

''' <summary>
''' 加工需求計算
''' </summary>
Public Class FrmB40B
    ''' <summary>
    ''' Working values for the row DataTurn is handling; each qualifying row overwrites them.
    ''' </summary>
    Dim rstmp As DataTable
    Dim itemNo, compID, procID As String
    Dim num As Decimal
    Dim childID As String
    Dim bomNum As Decimal
    Dim dif As Decimal
    Dim fdID, notes, ticNotes, sokDat As String
    ''' <summary>
    ''' Reused as the result flag for both prechecks in DataTurn.
    ''' </summary>
    Dim haveKey As Boolean
    ''' <summary>
    ''' Counts the documents created in one DataTurn run and picks the final message.
    ''' </summary>
    Dim outFDID As Integer

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim i As Integer
        Dim fc As FrmFindComp
        Dim fp As FrmFindProc
        Dim fz19 As FrmSelectDate

        Select Case e.ClickedItem.Text
            Case "設定廠商"
                If DGV1.SelectedRows.Count <= 0 Then
                    MsgBox("請選取整列資料", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                fc = New FrmFindComp()
                fc.ShowDialog()
                ' tMax >= 0 means a supplier was chosen. TmpAry(0) is its id and TmpAry(1) its
                ' name, and both are copied to every selected row.
                If tMax >= 0 Then
                    For i = 0 To DGV1.SelectedRows.Count - 1
                        DGV1("compid", DGV1.SelectedRows(i).Index).Value = TmpAry(0)
                        DGV1("compname", DGV1.SelectedRows(i).Index).Value = TmpAry(1)
                    Next
                End If
            Case "設定製程"
                If DGV1.SelectedRows.Count <= 0 Then
                    MsgBox("請選取整列資料", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                fp = New FrmFindProc()
                fp.ShowDialog()
                If tMax >= 0 Then
                    For i = 0 To DGV1.SelectedRows.Count - 1
                        DGV1("procid", DGV1.SelectedRows(i).Index).Value = TmpAry(0)
                        DGV1("procname", DGV1.SelectedRows(i).Index).Value = TmpAry(1)
                    Next
                End If
            Case "設定應完工日"
                If DGV1.SelectedRows.Count <= 0 Then
                    MsgBox("請選取整列資料", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                fz19 = New FrmSelectDate()
                fz19.ShowDialog()
                ' An empty TmpSTR1 means no date was picked, so the cells stay as they are.
                If TmpSTR1 <> "" Then
                    For i = 0 To DGV1.SelectedRows.Count - 1
                        DGV1("sokdat", DGV1.SelectedRows(i).Index).Value = TmpSTR1
                    Next
                End If
            Case "轉加工單"
                DataTurn()
        End Select
    End Sub

    Private Sub DataTurn()
        Dim i As Integer
        Dim j As Integer
        haveKey = False
        ' Precheck: at least one row must have a positive dif1 and no fdid yet.
        For i = 0 To DGV1.RowCount - 1
            If DGV1("dif1", i).Value > 0 And DGV1("fdid", i).Value = "" Then
                haveKey = True
                Exit For
            End If
        Next
        If haveKey = False Then
            MsgBox("沒有需求量", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        haveKey = False
        ' This precheck runs separately from the first, so passing both does not mean any single
        ' row meets all conditions. The main loop checks every condition again per row.
        For i = 0 To DGV1.RowCount - 1
            If DGV1("compid", i).Value <> "" And DGV1("procid", i).Value <> "" And DGV1("fdid", i).Value = "" Then
                haveKey = True
                Exit For
            End If
        Next
        If haveKey = False Then
            MsgBox("沒有設定廠商或製程", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If MsgBox("確定轉加工單嗎？(需求量=0,加工廠商=空白,製程=空白,無BOM者 將略過)", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        outFDID = 0

        For i = 0 To DGV1.RowCount - 1
            itemNo = Trim(DGV1("itemno", i).Value)
            compID = Trim(DGV1("compid", i).Value)
            procID = Trim(DGV1("procid", i).Value)
            dif = UnMnyC(DGV1("dif1", i).Value, 2)
            sokDat = StDat(DGV1("sokdat", i).Value)
            procID = Trim(DGV1("procid", i).Value)
            fdID = Trim(DGV1("fdid", i).Value)
            '未完工廠商不為空白 未完工數量>0 流程單號是空白
            If compID <> "" And procID <> "" And dif > 0 And fdID = "" And SqlqueryW("select mainid from item_bom where mainid='" & SqlText(itemNo) & "'", "lc", True).Rows.Count > 0 Then
                notes = ""
                ticNotes = ""
                '新單號
                fdID = GetFlowID(SysDat)
                SqlqueryW("insert into flow_main(id,dat,notes,usr,modifydat,modifytim,itemno,num,ticnotes,sokdat) values('" & SqlText(fdID) & "','" & SysDat() & "','" & SqlText(notes) & "','" & SqlText(LogUsr) & "','" & SysDat() & "','" & SysTim(6) & "','" & SqlText(itemNo) & "'," & dif & ",'" & SqlText(ticNotes) & "','" & SqlText(sokDat) & "')", "lc", True)
                outFDID += 1
                '過單
                SqlqueryW("update flow_main set enable=1,enabledat='" & SysDat() & "',enabletim='" & SysTim(6) & "',enableusr='" & SqlText(LogUsr) & "' where id='" & SqlText(fdID) & "'", "lc", True)
                bomNum = 0
                childID = ""
                num = 0
                rstmp = SqlqueryW("select * from item_bom where mainid='" & SqlText(itemNo) & "'", "lc", True)
                If rstmp.Rows.Count > 0 Then
                    For j = 0 To rstmp.Rows.Count - 1
                        childID = Trim(rstmp.Rows(j).Item("childid") & "")
                        bomNum = UnMnyC(rstmp.Rows(j).Item("num"), 10)
                        ' Child quantity is demand times BOM quantity. For example, dif 12.5 and
                        ' bomNum 0.2 give 2.5, which UnMnyUP then receives with 4.
                        num = UnMnyUP((dif * bomNum), 4)
                        SqlqueryW("insert into flow_item(id,itemno,num) values('" & SqlText(fdID) & "','" & SqlText(childID) & "'," & num & ")", "lc", True)
                    Next
                End If
                CloseRS(rstmp)
                ' Each document gets a single supplier and process step, with seq 1.
                SqlqueryW("insert into flow_comp(id,seq,compid,procid) values('" & SqlText(fdID) & "',1,'" & SqlText(compID) & "','" & SqlText(procID) & "')", "lc", True)
                ' Writing the id back marks the row as converted, so later prechecks and runs skip
                ' it.
                DGV1("fdid", i).Value = fdID
            End If
        Next
        If outFDID > 0 Then
            MsgBox("共轉出 " & outFDID & " 張單據", MsgBoxStyle.Information)
        Else
            ' This message appears when no row passed the per-row conditions.
            MsgBox("轉單失敗，[無BOM] 或 [已轉過單據]", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; "a'b" becomes
    ''' "a''b". Nothing returns an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub FrmB40B_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the last BOM table DataTurn queried before the form is disposed.
        CloseRS(rstmp)
        Me.Dispose()
    End Sub

    Private Sub DGV1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV1.CellMouseDoubleClick
        ' Skips header clicks, which give a negative index, and empty grids.
        If DGV1.RowCount <= 0 Or e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        Dim fc As FrmFindComp
        Dim fp As FrmFindProc
        ' Only the supplier and process columns open a lookup; double-clicks on other columns do
        ' nothing.
        Select Case DGV1.Columns(e.ColumnIndex).Name
            Case "compid", "compname"
                fc = New FrmFindComp()
                fc.ShowDialog()
                If tMax >= 0 Then
                    DGV1("compid", e.RowIndex).Value = TmpAry(0)
                    DGV1("compname", e.RowIndex).Value = TmpAry(1)
                End If
            Case "procid", "procname"
                fp = New FrmFindProc()
                fp.ShowDialog()
                If tMax >= 0 Then
                    DGV1("procid", e.RowIndex).Value = TmpAry(0)
                    DGV1("procname", e.RowIndex).Value = TmpAry(1)
                End If
        End Select

    End Sub
End Class
