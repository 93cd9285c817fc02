Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' Shared members of the screens: the database, the settings, conversions and the shared fields
''' through which the screens and their dialogs hand values to each other.
''' </summary>
Public Module Class1

    ' Values handed between a screen and the dialog or report it opens.
    Public TmpAry As String()
    Public TmpAry2 As String(,)
    Public tMax As Integer = -1
    Public TmpSTR1 As String = ""
    ' The signed-in user and employee, from the settings.
    Public LogUsr As String = ""
    Public LogEmID As String = ""

    Private dbServer As String = "127.0.0.1"
    Private dbPort As String = "3306"
    Private dbUser As String = ""
    Private dbPassword As String = ""

    Sub New()
        LoadSettings()
    End Sub

    ''' <summary>The settings file beside the exe, read with TXTRead.</summary>
    Public Function SettingsFile() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lc.ini")
    End Function

    Public Sub LoadSettings()
        Dim f As String = SettingsFile()
        If Not File.Exists(f) Then Exit Sub
        dbServer = TXTRead(f, "server")
        dbPort = TXTRead(f, "port")
        dbUser = TXTRead(f, "user")
        dbPassword = TXTRead(f, "password")
        LogUsr = TXTRead(f, "usr")
        LogEmID = TXTRead(f, "emid")
    End Sub

    ''' <summary>The value stored under key in a file of key=value lines; "" when it is not there.</summary>
    Public Function TXTRead(ByVal file As String, ByVal key As String) As String
        If Not System.IO.File.Exists(file) Then Return ""
        For Each line As String In System.IO.File.ReadAllLines(file)
            Dim p As Integer = line.IndexOf("="c)
            If p > 0 AndAlso String.Equals(line.Substring(0, p).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return line.Substring(p + 1).Trim()
            End If
        Next
        Return ""
    End Function

#Region "Database"
    Private Function ConnectionString(ByVal server As String, ByVal db As String) As String
        Dim b As New MySqlConnectionStringBuilder()
        b.Server = server
        b.Port = CUInt(Val(dbPort))
        b.UserID = dbUser
        b.Password = dbPassword
        b.Database = db
        b.CharacterSet = "utf8mb4"
        b.AllowUserVariables = True
        Return b.ConnectionString
    End Function

    ''' <summary>
    ''' Runs sql on database db of server and returns its rows; a statement gives an empty table.
    ''' The values are bound to @p0, @p1, … in order. An error is shown when showError is set.
    ''' </summary>
    Private Function RunSql(ByVal server As String, ByVal sql As String, ByVal db As String, ByVal showError As Boolean, ByVal ParamArray values As Object()) As DataTable
        Dim dt As New DataTable
        Try
            Using cn As New MySqlConnection(ConnectionString(server, db))
                cn.Open()
                Using cmd As New MySqlCommand(sql, cn)
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Trace.WriteLine(ex.Message & vbNewLine & sql)
            If showError Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return dt
    End Function

    ''' <summary>Runs sql on database db ("lc" or "tmp"); a select never returns Nothing.</summary>
    Public Function SqlqueryW(ByVal sql As String, ByVal db As String, ByVal flag As Boolean) As DataTable
        Return RunSql(dbServer, sql, db, flag)
    End Function

    ''' <summary>SqlqueryW with values bound to @p0, @p1, … in order.</summary>
    Public Function SqlqueryP(ByVal sql As String, ByVal db As String, ByVal ParamArray values As Object()) As DataTable
        Return RunSql(dbServer, sql, db, True, values)
    End Function

    Public Sub CloseRS(ByRef rs As DataTable)
        If rs IsNot Nothing Then rs.Dispose()
        rs = Nothing
    End Sub
#End Region

#Region "Conversions"
    Private Function ToDecimal(ByVal x As Object) As Decimal
        If x Is Nothing OrElse IsDBNull(x) Then Return 0
        Dim s As String = Trim(x.ToString()).Replace(",", "")
        Dim d As Decimal
        If Decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        Return 0
    End Function

    ''' <summary>A whole number, rounded half away from zero; blank, DBNull or text gives 0.</summary>
    Public Function UnMnyW(ByVal x As Object) As Long
        Return CLng(Math.Round(ToDecimal(x), 0, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>A Decimal rounded half away from zero to n places; blank, DBNull or text gives 0.</summary>
    Public Function UnMnyC(ByVal x As Object, ByVal n As Integer) As Decimal
        Return Math.Round(ToDecimal(x), n, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>A Decimal rounded up (away from zero) to n places.</summary>
    Public Function UnMnyUP(ByVal x As Object, ByVal n As Integer) As Decimal
        Dim f As Decimal = CDec(10 ^ n)
        Dim d As Decimal = ToDecimal(x) * f
        Return If(d < 0, Math.Floor(d), Math.Ceiling(d)) / f
    End Function

    ''' <summary>Money as text with thousands separators and no decimals.</summary>
    Public Function ToMnyW(ByVal x As Object) As String
        Return Format(UnMnyW(x), "#,##0")
    End Function

    ''' <summary>The printed width of s: a character past Latin-1 (CJK) takes two columns.</summary>
    Public Function LenW(ByVal s As String) As Integer
        Dim n As Integer = 0
        For Each c As Char In If(s, "")
            n += If(AscW(c) > 255, 2, 1)
        Next
        Return n
    End Function

    ''' <summary>s cut or padded with spaces to width n as LenW counts it.</summary>
    Public Function FixLenW(ByVal s As String, ByVal n As Integer) As String
        Dim r As String = ""
        For Each c As Char In If(s, "")
            If LenW(r & c) > n Then Exit For
            r &= c
        Next
        Return r & Space(n - LenW(r))
    End Function

    ''' <summary>Text made safe between single quotes in MySQL.</summary>
    Public Function FixSQL(ByVal s As String) As String
        Return Replace(Replace(If(s, ""), "\", "\\"), "'", "''")
    End Function

    ''' <summary>"yyyy/MM/dd" from a Date, a date string in the current culture or an Object; "" for no date.</summary>
    Public Function StDat(ByVal x As Object) As String
        If x Is Nothing OrElse IsDBNull(x) Then Return ""
        If TypeOf x Is Date Then Return CDate(x).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        Dim d As Date
        If Date.TryParse(Trim(x.ToString()), CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
            Return d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        End If
        Return ""
    End Function

    Public Function SysDat() As String
        Return StDat(Now)
    End Function

    ''' <summary>The time of day as its first n digits of "HHmmss".</summary>
    Public Function SysTim(ByVal n As Integer) As String
        Return Strings.Left(Now.ToString("HHmmss", CultureInfo.InvariantCulture), n)
    End Function

    Public Sub AppDoEvents(ByVal n As Integer)
        Application.DoEvents()
    End Sub
#End Region

#Region "Reports"
    ''' <summary>
    ''' Hands the current user's rows of the report's work table in tmp (name &amp; "tmp", or that
    ''' of the name without its last letter) and the parameters TmpAry(0..tMax) to the report writer.
    ''' </summary>
    Public Sub PrintReport(ByVal name As String)
        Dim table As String = LCase(name) & "tmp"
        If SqlqueryP("select table_name from information_schema.tables where table_schema='tmp' and table_name=@p0", "tmp", table).Rows.Count = 0 Then
            table = LCase(Strings.Left(name, Len(name) - 1)) & "tmp"
        End If
        Dim params As New List(Of String)
        If TmpAry IsNot Nothing Then
            For i As Integer = 0 To Math.Min(tMax, TmpAry.GetUpperBound(0))
                params.Add(TmpAry(i))
            Next
        End If
        WriteReport(name, params.ToArray(), SqlqueryP("select * from `" & table & "` where usr=@p0", "tmp", LogUsr))
    End Sub

    ''' <summary>
    ''' Writes voucher id's header and lines into tmp.b20tmp for LogUsr; with stamp, records who
    ''' printed it and when on acc_vouchermain. The header and lines are read when not handed in.
    ''' </summary>
    Public Sub InsertIntoVoucher(ByVal id As String, ByVal stamp As Boolean, ByVal rsMain As DataTable, ByVal rsSub As DataTable)
        If rsMain Is Nothing Then rsMain = SqlqueryP("select * from acc_vouchermain where id=@p0", "lc", id)
        If rsSub Is Nothing Then rsSub = SqlqueryP("select * from acc_vouchersub where id=@p0 order by seq", "lc", id)
        If rsMain.Rows.Count = 0 Then Exit Sub
        Dim m As DataRow = rsMain.Rows(0)
        For Each r As DataRow In rsSub.Rows
            Dim mny As Decimal = UnMnyC(r("mny"), 2)
            Dim dc As Long = UnMnyW(r("dc"))
            SqlqueryP("insert into b20tmp(usr,id,dat,kind,seq,accid,devid,notes,dc,dmny,cmny) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)", "tmp",
                      LogUsr, id, m("dat") & "", m("kind") & "", UnMnyW(r("seq")), r("accid") & "", r("devid") & "", r("notes") & "", dc,
                      If(dc = 0, 0D, mny), If(dc = 0, mny, 0D))
        Next
        If stamp Then
            SqlqueryP("update acc_vouchermain set printUsr=@p0,printDat=@p1,printTim=@p2 where id=@p3", "lc", LogUsr, SysDat(), SysTim(6), id)
        End If
    End Sub
#End Region

#Region "Part 002 UpdateQuery"
#End Region

#Region "Part 004 FormA1"
#End Region

#Region "Part 005 FormB4"
    ''' <summary>A new id for a document of date dat in table: "yyyyMMdd" and the next 3-digit number of that day.</summary>
    Private Function NewDocID(ByVal table As String, ByVal dat As String) As String
        Dim prefix As String = Replace(dat, "/", "")
        Dim last As String = SqlqueryP("select max(id) as id from " & table & " where id like @p0", "lc", prefix & "___").Rows(0)("id") & ""
        Return prefix & Format(Val(Mid(last, Len(prefix) + 1)) + 1, "000")
    End Function

    ''' <summary>A new flow_main (processing order) id for date dat.</summary>
    Public Function GetFlowID(ByVal dat As String) As String
        Return NewDocID("flow_main", dat)
    End Function

    ''' <summary>A new pr_main (purchase return/allowance) id for date dat.</summary>
    Public Function GetPRID(ByVal dat As String) As String
        Return NewDocID("pr_main", dat)
    End Function

    ''' <summary>A new sa_main (sales return/allowance) id for date dat.</summary>
    Public Function GetSAID(ByVal dat As String) As String
        Return NewDocID("sa_main", dat)
    End Function

    ''' <summary>The times of day every half hour as "HHmm", 0000 to 2330.</summary>
    Public Sub Set24Time(ByVal cbo As ComboBox)
        cbo.Items.Clear()
        For m As Integer = 0 To 23 * 60 + 30 Step 30
            cbo.Items.Add(Format(m \ 60, "00") & Format(m Mod 60, "00"))
        Next
    End Sub

    ''' <summary>cbo's items: FixLenW(id, 5) &amp; " " &amp; name for each row (id, name) of table.</summary>
    Private Sub SetIdNames(ByVal cbo As ComboBox, ByVal table As String)
        cbo.Items.Clear()
        For Each r As DataRow In SqlqueryW("select id,name from " & table & " order by id", "lc", True).Rows
            cbo.Items.Add(FixLenW(r("id") & "", 5) & " " & r("name"))
        Next
    End Sub

    ''' <summary>The attendance kinds (emp_att_bas).</summary>
    Public Sub SetEmpAtt(ByVal cbo As ComboBox)
        SetIdNames(cbo, "emp_att_bas")
    End Sub

    ''' <summary>The pay kinds (sal_paykind).</summary>
    Public Sub SetPayKind(ByVal cbo As ComboBox)
        SetIdNames(cbo, "sal_paykind")
    End Sub

    ''' <summary>
    ''' The rows of rs in aData: its columns but the last in columns 0, 1, ..., its last (the amount)
    ''' in column amountCol; rsCnt = the last row index, -1 for none.
    ''' </summary>
    Private Sub ToRows(ByVal rs As DataTable, ByVal amountCol As Integer, ByRef aData(,) As String, ByRef rsCnt As Int32)
        rsCnt = rs.Rows.Count - 1
        ReDim aData(Math.Max(rsCnt, 0), amountCol)
        Dim n As Integer = rs.Columns.Count - 1
        For i As Integer = 0 To rsCnt
            For c As Integer = 0 To n - 1
                aData(i, c) = rs.Rows(i)(c) & ""
            Next
            aData(i, amountCol) = rs.Rows(i)(n) & ""
        Next
    End Sub

    ''' <summary>
    ''' The customer's sales (pos_out_main/pos_out_item) dated d1 to d2: per item row id, dat, cusid
    ''' in columns 0-2 and the amount in column 14. Every caller passes flag True; it changes nothing.
    ''' </summary>
    Public Sub GetSrecMny(ByVal d1 As String, ByVal d2 As String, ByRef aData(,) As String, ByRef rsCnt As Int32, ByVal cusID As String, ByVal flag As Boolean)
        ToRows(SqlqueryP("select m.id,m.dat,m.cusid,i.mny from pos_out_main m join pos_out_item i on i.id=m.id where m.cusid=@p0 and m.dat>=@p1 and m.dat<=@p2 order by m.dat,m.id", "lc", cusID, d1, d2), 14, aData, rsCnt)
    End Sub

    ''' <summary>
    ''' The vendor's purchases received (cp_initem at the price of its cp_item line; cp_main.compid)
    ''' dated d1 to d2: per receipt id, indat, compid in columns 0-2 and the amount in column 10.
    ''' </summary>
    Public Sub GetSpayMny(ByVal d1 As String, ByVal d2 As String, ByRef aData(,) As String, ByRef rsCnt As Int32, ByVal compID As String)
        ToRows(SqlqueryP("select m.id,r.indat,m.compid,round(r.innum*i.price,2) from cp_initem r join cp_item i on i.id=r.id and i.seq=r.seq join cp_main m on m.id=r.id where m.compid=@p0 and r.indat>=@p1 and r.indat<=@p2 order by r.indat,m.id", "lc", compID, d1, d2), 10, aData, rsCnt)
    End Sub

    ''' <summary>Amount plus tax of the customer's sales return/allowance documents (sa_*) dated d1 to d2.</summary>
    Public Function GetSaMny(ByVal cusID As String, ByVal d1 As String, ByVal d2 As String) As Decimal
        Return UnMnyC(SqlqueryP("select sum(round(i.num*i.price,2)+i.say) from sa_main m join sa_item i on i.id=m.id where m.cusid=@p0 and m.dat>=@p1 and m.dat<=@p2", "lc", cusID, d1, d2).Rows(0)(0), 2)
    End Function

    ''' <summary>Amount plus tax of the vendor's purchase return/allowance documents (pr_*) dated d1 to d2.</summary>
    Public Function GetPrMny(ByVal compID As String, ByVal d1 As String, ByVal d2 As String) As Decimal
        Return UnMnyC(SqlqueryP("select sum(round(i.num*i.price,2)+i.say) from pr_main m join pr_item i on i.id=m.id where m.compid=@p0 and m.dat>=@p1 and m.dat<=@p2", "lc", compID, d1, d2).Rows(0)(0), 2)
    End Function
#End Region

#Region "Part 006 FormC1 C06-C35"
#End Region

#Region "Part 006 FormC1 C41-C54"
#End Region

End Module
