''' <summary>
''' The motor-vehicle office's registration data of plate TmpSTR1, asked of its value-added service
''' with the account hinetUser / hinetPW (here the stand-in in stubs/CarMVD.vb). Display only.
''' </summary>
Public Class FrmCarMVD
    Inherits Form

    Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}

    Public Sub New()
        Text = "監理資料 " & TmpSTR1
        Size = New Size(420, 340)
        StartPosition = FormStartPosition.CenterParent
        Grid.Columns.Add("item", "項目")
        Grid.Columns.Add("value", "內容")
        Grid.Columns("value").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controls.Add(Grid)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Try
            For Each p In QueryCarMVD(hinetUser, hinetPW, TmpSTR1)
                Grid.Rows.Add(p.Key, p.Value)
            Next
            If Grid.RowCount = 0 Then MsgBox("查無車牌：" & TmpSTR1 & " 的監理資料", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
