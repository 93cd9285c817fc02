''' <summary>
''' Does the part of the demand screen that is not in the code base: opens FrmB40B 加工需求計算 with
''' the demand rows it is given, item=quantity (e.g. A001=10 B002=2.5), one row each.
''' </summary>
Public Module Program
    <STAThread()>
    Public Sub Main(ByVal args As String())
        LCDLL.Class1.LoadSettings()
        Application.EnableVisualStyles()
        Dim f As New FormB4.FrmB40B
        Dim grid As DataGridView = CType(f.Controls("DGV1"), DataGridView)
        For Each a As String In args
            Dim r As Integer = grid.Rows.Add()
            grid("itemno", r).Value = Split(a, "=")(0)
            grid("dif1", r).Value = LCDLL.Class1.UnMnyC(Split(a & "=", "=")(1), 2)
            grid("fdid", r).Value = ""
        Next
        Application.Run(f)
    End Sub
End Module
