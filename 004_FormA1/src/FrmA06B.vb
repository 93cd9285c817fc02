' Edits one BOM line on FrmEditRow. The constructor fills the boxes from TmpAry and adds two
' buttons that pick an item id through FrmFindID. Save checks the pair in a fixed order, then
' inserts into or updates item_bom. Closing without a save sets tMax to -1.
Imports LCDLL
Imports LCDLL.Class1

''' <summary>
''' Adds or edits one item_bom row (TmpAry = {"ADD"|"EDIT", mainid, childid, num, notes, seq}), with
''' FrmA06C's checks. After a save TmpAry = {mainid, childid} and tMax = 1; cancelled, tMax = -1.
''' </summary>
Public Class FrmA06B
    Inherits FrmEditRow

    Private ReadOnly mode As String = TmpAry(0)
    ''' <summary>
    ''' The original pair is kept for two reasons: to find the row on update, and to skip the
    ''' duplicate check when neither key changed.
    ''' </summary>
    Private ReadOnly oMainID As String = TmpAry(1) & ""
    Private ReadOnly oChildID As String = TmpAry(2) & ""

    Public Sub New()
        MyBase.New("用料結構規劃")
        AddBox("mainid", "母件").Text = oMainID
        AddBox("childid", "子件").Text = oChildID
        AddBox("num", "用料量").Text = If(mode = "ADD", "1", TmpAry(3) & "")
        AddBox("seq", "排序").Text = TmpAry(5) & ""
        AddBox("notes", "備註").Text = TmpAry(4) & ""
        ' Each entry pairs a box key with a button caption. Each pass's b is captured, so each
        ' button fills its own box.
        For Each b As String In {"mainid 選取母件", "childid 選取子件"}
            Dim pick As New Button With {.Text = b.Split(" "c)(1), .AutoSize = True}
            AddHandler pick.Click, Sub()
                                       Dim f As New FrmFindID
                                       f.ShowDialog()
                                       ' FrmFindID answers through tMax and TmpAry(0). A negative
                                       ' tMax leaves the box unchanged.
                                       If tMax >= 0 Then Boxes(b.Split(" "c)(0)).Text = TmpAry(0)
                                   End Sub
            Bar.Controls.Add(pick)
        Next
    End Sub

    Protected Overrides Function Save() As Boolean
        Dim mainID As String = Value("mainid") & "", childID As String = Value("childid") & ""
        Dim fault As String = ""
        If mainID = "" Then
            fault = "母件不可空白"
        ElseIf SqlqueryP("select id from item_bas where id=@p0", "lc", mainID).Rows.Count <= 0 Then
            fault = "母件輸入錯誤"
        ElseIf childID = "" Then
            fault = "子件不可空白"
        ElseIf childID = mainID Then
            fault = "子件不可與母件相同"
        ElseIf (mode = "ADD" OrElse mainID <> oMainID OrElse childID <> oChildID) AndAlso
            SqlqueryP("select * from item_bom where mainid=@p0 and childid=@p1", "lc", mainID, childID).Rows.Count > 0 Then
            fault = "母件：" & mainID & " 子件：" & childID & " 此組 BOM 已存在"
        ElseIf SqlqueryP("select id from item_bas where id=@p0", "lc", childID).Rows.Count <= 0 Then
            fault = "子件輸入錯誤"
        End If
        If fault <> "" Then
            MsgBox(fault, MsgBoxStyle.Exclamation)
            Return False
        End If
        If mode = "ADD" Then
            SaveRow("item_bom")
        Else
            ' Updates the row matched by the original pair, so both keys may change in one save.
            SaveRow("item_bom", {"mainid", "childid"}, {oMainID, oChildID})
        End If
        tMax = 1
        TmpAry = {mainID, childID}
        Return True
    End Function

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If Not Saved Then tMax = -1
        MyBase.OnFormClosing(e)
    End Sub
End Class
