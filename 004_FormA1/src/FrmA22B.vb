' Edits one car row on FrmEditRow. The constructor adds a car-model list bound to pduct_bas and a
' button that picks the customer through FrmFindCus. OnLoad fills the boxes in EDIT mode and takes
' the stored customer. Save checks the plate and the customer, then inserts or updates cus_car by
' plate and customer.
Imports LCDLL
Imports LCDLL.Class1

''' <summary>
''' Adds or edits one car of a customer (TmpAry = {"ADD"|"EDIT", cusid, carid}) in cus_car. The
''' customer can be picked; cusid "" (all cars) leaves it to be picked.
''' </summary>
Public Class FrmA22B
    Inherits FrmEditRow

    Private ReadOnly mode As String = TmpAry(0)
    ''' <summary>
    ''' Not ReadOnly, because OnLoad replaces it with the stored customer. This lets an edit opened
    ''' with cusid "" still find its row on update.
    ''' </summary>
    Private oCusID As String = TmpAry(1) & ""
    Private ReadOnly oCarID As String = TmpAry(2) & ""

    Public Sub New()
        MyBase.New("客戶車輛資料")
        AddBox("carID", "車牌號碼")
        AddBox("cusid", "客戶").Text = oCusID
        Dim pduct As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220, .DisplayMember = "name", .ValueMember = "id"}
        Dim t As DataTable = SqlqueryP("select id,concat(id,' ',name) as name from pduct_bas order by id", "lc")
        ' The blank first row lets the model be left unset; Value then gives DBNull for it.
        t.Rows.InsertAt(t.NewRow(), 0)
        pduct.DataSource = t
        AddBox("pductID", "車型", pduct)
        For Each c As String In {"master 車主", "carcolor 顏色", "cc 排氣量cc", "carNumber 車身號碼", "engNumber 引擎號碼", "serviceKM 保養里程",
                                 "oil 機油", "insur1 強制險號", "insur2 車險號碼", "notes 備註"}
            AddBox(c.Split(" "c)(0), c.Split(" "c)(1))
        Next
        Dim pick As New Button With {.Text = "選取客戶", .AutoSize = True}
        AddHandler pick.Click, Sub()
                                   Dim f As New FrmFindCus
                                   f.ShowDialog()
                                   If tMax >= 0 Then Boxes("cusid").Text = TmpAry(0)
                               End Sub
        Bar.Controls.Add(pick)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If mode <> "EDIT" Then Exit Sub
        ' With @p1='' a blank customer matches any row; when several rows match, only the first is
        ' shown.
        Dim t As DataTable = SqlqueryP("select * from cus_car where carid=@p0 and (cusid=@p1 or @p1='')", "lc", oCarID, oCusID)
        If t.Rows.Count = 0 Then Exit Sub
        Fill(t.Rows(0))
        oCusID = t.Rows(0)("cusid") & ""
    End Sub

    Protected Overrides Function Save() As Boolean
        Dim carID As String = Value("carID") & ""
        Dim fault As String = ""
        If carID = "" Then
            fault = "車牌號碼不可空白"
        ElseIf SqlqueryP("select id from cus_bas where id=@p0", "lc", Value("cusid") & "").Rows.Count = 0 Then
            fault = "客戶輸入錯誤"
        ElseIf (mode = "ADD" OrElse carID <> oCarID) AndAlso SqlqueryP("select carid from cus_car where carid=@p0", "lc", carID).Rows.Count > 0 Then
            fault = "車牌號碼：" & carID & " 已存在"
        End If
        If fault <> "" Then
            MsgBox(fault, MsgBoxStyle.Exclamation)
            Return False
        End If
        If mode = "ADD" Then
            SaveRow("cus_car")
        Else
            ' Matches on the loaded plate and customer, so either one can be changed by the save.
            SaveRow("cus_car", {"carid", "cusid"}, {oCarID, oCusID})
        End If
        Return True
    End Function
End Class
