' Runs one customer dialog on FrmEditRow: the constructor adds three boxes, OnLoad fills them from
' the stored row in EDIT mode, and Save hands them to SaveByID.
Imports LCDLL.Class1

''' <summary>Adds or edits one customer (TmpAry = {"ADD"|"EDIT", cusid}) in cus_bas.</summary>
Public Class FrmA01B
    Inherits FrmEditRow

    ''' <summary>
    ''' Read from TmpAry while the form is being built, so the caller must set TmpAry before
    ''' creating the dialog.
    ''' </summary>
    Private ReadOnly mode As String = TmpAry(0)
    Private ReadOnly id As String = TmpAry(1) & ""

    Public Sub New()
        MyBase.New("客戶基本檔")
        AddBox("id", "編號")
        AddBox("name", "名稱")
        AddBox("cardid", "會員卡號")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If mode <> "EDIT" Then Exit Sub
        Dim t As DataTable = SqlqueryP("select * from cus_bas where id=@p0", "lc", id)
        If t.Rows.Count = 0 Then
            MsgBox("請選擇客戶", MsgBoxStyle.Exclamation)
            Close()
            Exit Sub
        End If
        Fill(t.Rows(0))
        CType(Boxes("id"), TextBox).ReadOnly = True
    End Sub

    Protected Overrides Function Save() As Boolean
        Return SaveByID("cus_bas", mode = "ADD", id)
    End Function
End Class
