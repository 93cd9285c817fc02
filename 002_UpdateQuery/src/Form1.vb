' On load, the form sends one row of customer and machine details to the cus_update table through
' SqlqueryIP, then closes without waiting for user input.
Imports MySql.Data.MySqlClient
Imports LCDLL.Class1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim myCMD As MySqlCommand
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UploadParaData()
        Me.Close()
    End Sub
    Private Sub UpdateDB2(ByVal sqlstr As String)
        Try
            myCMD.CommandText = sqlstr
            myCMD.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub UploadParaData()
        Dim strIP As String = GetLichenIP()
        ' Each text value is quoted by hand and passed through SqlText, so embedded quotes or
        ' backslashes cannot end the literal early.
        SqlqueryIP(strIP, "insert into cus_update(name,ename,pscd,tel,fax,boss,addr,computername,ip,modifydat,modifytim) values('" & SqlText(myName) & "','" _
        & SqlText(myEName) & "','" & SqlText(myPscd) & "','" & SqlText(myTel) & "','" & SqlText(myFax) & "','" & SqlText(myBoss) & "','" _
        & SqlText(myAddr) & "','" & SqlText(My.Computer.Name) & "','" & SqlText(GetOutIP()) & "','" & SysDat() & "','" & SysTim(6) & "')", "lc", True)

    End Sub
    ''' <summary>
    ''' Nothing is returned unchanged, and the caller's string concatenation then treats it as an
    ''' empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return MySqlHelper.EscapeString(value)
    End Function
End Class
