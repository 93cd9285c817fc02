Imports LCDLL.Class1

''' <summary>
''' 匯出: writes every supplier to a file the user picks, as CSV: a header line of comp_bas's column
''' names, then a line per supplier. FrmA03C reads the same format back.
''' </summary>
Public Class FrmA03D
    Inherits FrmEditRow

    Public Sub New()
        MyBase.New("廠商匯出")
        AddBox("file", "檔案")
        Dim browse As New Button With {.Text = "瀏覽..."}
        AddHandler browse.Click, Sub()
                                     Using d As New SaveFileDialog With {.Filter = "CSV|*.csv", .FileName = "comp_bas.csv"}
                                         If d.ShowDialog() = DialogResult.OK Then Boxes("file").Text = d.FileName
                                     End Using
                                 End Sub
        Bar.Controls.Add(browse)
    End Sub

    ''' <summary>A value as one CSV field: quoted when it holds a comma, a quote or a line break.</summary>
    Public Shared Function CsvField(ByVal v As Object) As String
        Dim s As String = v & ""
        If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return s
        Return """" & s.Replace("""", """""") & """"
    End Function

    Protected Overrides Function Save() As Boolean
        Dim file As String = Value("file") & ""
        If file = "" Then Return False
        Dim t As DataTable = SqlqueryP("select * from comp_bas order by id", "lc")
        Dim lines As New List(Of String) From {String.Join(",", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))}
        For Each r As DataRow In t.Rows
            lines.Add(String.Join(",", r.ItemArray.Select(Function(v) CsvField(v))))
        Next
        System.IO.File.WriteAllLines(file, lines, System.Text.Encoding.UTF8)
        MsgBox("匯出完成：" & t.Rows.Count & " 筆", MsgBoxStyle.Information)
        Return True
    End Function
End Class
