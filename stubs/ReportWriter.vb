' Stand-in for the report renderer, whose layouts were never shipped: it writes a report's
' parameters and rows as plain text to reports\<name>.txt beside the exe.
Imports System.IO
Imports System.Text

Public Module ReportWriter

    Public Function WriteReport(ByVal name As String, ByVal params As String(), ByVal rows As DataTable) As String
        Dim dir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports")
        Directory.CreateDirectory(dir)
        Dim sb As New StringBuilder
        sb.AppendLine("report " & name)
        For i As Integer = 0 To params.Length - 1
            sb.AppendLine("param" & i & ": " & params(i))
        Next
        Dim cols As New List(Of String)
        For Each c As DataColumn In rows.Columns
            cols.Add(c.ColumnName)
        Next
        sb.AppendLine(String.Join(vbTab, cols))
        For Each r As DataRow In rows.Rows
            sb.AppendLine(String.Join(vbTab, r.ItemArray.Select(Function(v) (v & "").ToString())))
        Next
        Dim file As String = Path.Combine(dir, name & ".txt")
        System.IO.File.WriteAllText(file, sb.ToString(), Encoding.UTF8)
        Return file
    End Function
End Module
