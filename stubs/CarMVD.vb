' Stand-in for the motor-vehicle office's value-added service (公路監理加值服務), which FrmCarMVD asks
' for a car's registration data with the HiNet account, and which can't be reached here. It answers
' from the data file CarMVD.txt beside the exe (a header line of field names, then a line per plate,
' tab-separated) and refuses an empty account.
Imports System.IO

Public Module CarMVDService

    ''' <summary>The registration data of plate as (field, value) pairs; none when the plate is not known.</summary>
    Public Function QueryCarMVD(ByVal user As String, ByVal pw As String, ByVal plate As String) As List(Of KeyValuePair(Of String, String))
        If user & "" = "" OrElse pw & "" = "" Then Throw New UnauthorizedAccessException("公路監理加值服務：帳號或密碼錯誤")
        Dim lines As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CarMVD.txt"))
        Dim names As String() = lines(0).Split(ControlChars.Tab)
        Dim found As New List(Of KeyValuePair(Of String, String))
        For Each line As String In lines.Skip(1)
            Dim v As String() = line.Split(ControlChars.Tab)
            If String.Equals(v(0), plate, StringComparison.OrdinalIgnoreCase) Then
                For i As Integer = 0 To names.Length - 1
                    found.Add(New KeyValuePair(Of String, String)(names(i), If(i < v.Length, v(i), "")))
                Next
                Exit For
            End If
        Next
        Return found
    End Function
End Module
