' Imports a CSV of suppliers into comp_bas. Save checks that the file exists, reads the header
' with TextFieldParser and checks it against comp_bas's columns. It then builds one upsert
' statement, runs it once per data line and reports the count.
Imports Microsoft.VisualBasic.FileIO
Imports LCDLL.Class1

''' <summary>
''' 匯入: reads suppliers from a file the user picks, in FrmA03D's format (CSV, a header line of
''' comp_bas's column names). A supplier whose id exists is updated, any other is added.
''' </summary>
Public Class FrmA03C
    Inherits FrmEditRow

    Public Sub New()
        MyBase.New("廠商匯入")
        AddBox("file", "檔案")
        Dim browse As New Button With {.Text = "瀏覽..."}
        AddHandler browse.Click, Sub()
                                     Using d As New OpenFileDialog With {.Filter = "CSV|*.csv"}
                                         If d.ShowDialog() = DialogResult.OK Then Boxes("file").Text = d.FileName
                                     End Using
                                 End Sub
        Bar.Controls.Add(browse)
    End Sub

    Protected Overrides Function Save() As Boolean
        Dim file As String = Value("file") & ""
        If Not IO.File.Exists(file) Then
            MsgBox("找不到檔案：" & file, MsgBoxStyle.Exclamation)
            Return False
        End If
        ' With limit 0, no rows come back, only the column set used to check the header names.
        Dim known As DataColumnCollection = SqlqueryP("select * from comp_bas limit 0", "lc").Columns
        Dim n As Integer
        Using p As New TextFieldParser(file, System.Text.Encoding.UTF8) With {.TextFieldType = FieldType.Delimited, .HasFieldsEnclosedInQuotes = True}
            p.SetDelimiters(",")
            Dim cols As String() = p.ReadFields()
            ' Rejecting any name that is not a comp_bas column keeps unknown text out of the SQL
            ' built from the header.
            If Not cols.Contains("id", StringComparer.OrdinalIgnoreCase) OrElse Not cols.All(Function(c) known.Contains(c)) Then
                MsgBox("第一列須為 comp_bas 的欄位名稱", MsgBoxStyle.Exclamation)
                Return False
            End If
            ' For example, the header id,name gives: insert into comp_bas(id,name) values(@p0,@p1)
            ' on duplicate key update id=values(id),name=values(name).
            Dim sql As String = "insert into comp_bas(" & String.Join(",", cols) & ") values(" & String.Join(",", cols.Select(Function(c, i) "@p" & i)) &
                ") on duplicate key update " & String.Join(",", cols.Select(Function(c) c & "=values(" & c & ")"))
            While Not p.EndOfData
                Dim v As String() = p.ReadFields()
                ' Empty fields are stored as NULL. Each line's fields bind to @p0, @p1 and so on
                ' in order, matching the header's columns.
                SqlqueryP(sql, "lc", v.Select(Function(x) If(x = "", CObj(DBNull.Value), x)).ToArray())
                n += 1
            End While
        End Using
        MsgBox("匯入完成：" & n & " 筆", MsgBoxStyle.Information)
        Return True
    End Function
End Class
