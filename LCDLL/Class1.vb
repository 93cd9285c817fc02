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
        hinetUser = TXTRead(f, "hinetuser")
        hinetPW = TXTRead(f, "hinetpw")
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
    ' The account of the motor-vehicle office's value-added service (公路監理加值服務), from the settings.
    Public hinetUser As String = ""
    Public hinetPW As String = ""

    ''' <summary>The name of a comp_bas.inoutall code, as the reserved rows _IN, _OUT and _REW name them.</summary>
    Public Function GetFlowInOutAllName(ByVal code As String) As String
        Select Case UCase(Trim(code & ""))
            Case "IN" : Return "入庫"
            Case "OUT" : Return "發料"
            Case "ALL" : Return "重工"
        End Select
        Return ""
    End Function

    ''' <summary>Sets field from oldValue to newValue in every table of database db that has that column.</summary>
    Public Sub ChangeFieldValue(ByVal field As String, ByVal db As String, ByVal oldValue As String, ByVal newValue As String)
        For Each r As DataRow In SqlqueryP("select table_name,column_name from information_schema.columns where table_schema=@p0 and column_name=@p1", db, db, field).Rows
            SqlqueryP("update `" & r(0) & "` set `" & r(1) & "`=@p0 where `" & r(1) & "`=@p1", db, newValue, oldValue)
        Next
    End Sub

    ''' <summary>
    ''' Appends the BOM rows below mainID to ary after row max, depth first: (i,0) child id, (1) parent id,
    ''' (2) quantity per parent, (3) quantity for qty parents, (4) child name, (5) seq, (6) level (level for
    ''' mainID's own children, one more for each level down), (7) notes. With multiLevel every level is
    ''' taken, else only the children. mode "CHILD" (downwards) is the one the screens use.
    ''' </summary>
    Public Sub GetBom(ByVal mainID As String, ByRef ary As String(,), ByRef max As Long, ByVal mode As String, ByVal multiLevel As Boolean, ByVal qty As Decimal, ByVal level As Integer)
        For Each r As DataRow In SqlqueryP("select item_bom.childid,item_bom.num,item_bom.seq,item_bom.notes,item_bas.name from item_bom left join item_bas on item_bom.childid=item_bas.id where item_bom.mainid=@p0 order by item_bom.seq,item_bom.childid", "lc", mainID & "").Rows
            Dim grown(CInt(max) + 1, 7) As String
            For i As Integer = 0 To CInt(max)
                For j As Integer = 0 To 7
                    grown(i, j) = ary(i, j)
                Next
            Next
            max += 1
            ary = grown
            Dim num As Decimal = UnMnyC(r("num"), 10)
            ary(max, 0) = r("childid") & ""
            ary(max, 1) = mainID
            ary(max, 2) = num.ToString(CultureInfo.InvariantCulture)
            ary(max, 3) = (num * qty).ToString(CultureInfo.InvariantCulture)
            ary(max, 4) = r("name") & ""
            ary(max, 5) = UnMnyW(r("seq")).ToString()
            ary(max, 6) = level.ToString()
            ary(max, 7) = r("notes") & ""
            If multiLevel Then GetBom(ary(max, 0), ary, max, mode, True, num * qty, level + 1)
        Next
    End Sub

    ''' <summary>
    ''' Fills tv with mainID's BOM: a root node for mainID and a node for each child under its parent
    ''' (every level when multiLevel), each node's Name its item id; expandAll opens every node.
    ''' </summary>
    Public Sub TreeViewLoadBOM(ByVal mainID As String, ByVal mainName As String, ByVal tv As TreeView, ByVal expandAll As Boolean, ByVal multiLevel As Boolean)
        tv.Nodes.Clear()
        If mainID & "" = "" Then Exit Sub
        Dim ary As String(,) = Nothing, max As Long = -1
        GetBom(mainID, ary, max, "CHILD", multiLevel, 1, 1)
        Dim path As New List(Of TreeNode) From {tv.Nodes.Add(mainID, mainID & " " & mainName)}
        For i As Integer = 0 To CInt(max)
            Dim lv As Integer = CInt(ary(i, 6))
            path.RemoveRange(lv, path.Count - lv)
            path.Add(path(lv - 1).Nodes.Add(ary(i, 0), ary(i, 0) & " " & ary(i, 4) & " × " & CDec(ary(i, 2)).ToString("0.##########", CultureInfo.InvariantCulture)))
        Next
        If expandAll Then tv.ExpandAll()
    End Sub

    ''' <summary>Fills cb with the item kinds, each as its id 5 wide, a space and its name.</summary>
    Public Sub SetItemKid(ByVal cb As ToolStripComboBox)
        cb.Items.Clear()
        For Each r As DataRow In SqlqueryP("select id,name from item_kind order by id", "lc").Rows
            cb.Items.Add(FixLenW(r("id") & "", 5) & " " & r("name"))
        Next
    End Sub

    ''' <summary>The total of service order cwID: its lines (num × price) plus per percent, plus otherMny.</summary>
    Public Function GetCarSumTotal(ByVal cwID As String) As Decimal
        Dim m As DataTable = SqlqueryP("select per,otherMny,(select sum(num*price) from car_work_item where id=@p0) as linemny from car_work_main where id=@p0", "lc", cwID)
        If m.Rows.Count = 0 Then Return 0
        Return UnMnyC(UnMnyC(m.Rows(0)("linemny"), 2) * (1 + UnMnyC(m.Rows(0)("per"), 2) / 100) + UnMnyC(m.Rows(0)("otherMny"), 2), 2)
    End Function

    ''' <summary>Writes service order cwID into tmp.b38tmp for LogUsr (report B38): a row per line, each with the header.</summary>
    Public Sub InsertIntoCarReport(ByVal cwID As String)
        SqlqueryP("delete from b38tmp where usr=@p0", "tmp", LogUsr)
        Dim m As DataTable = SqlqueryP("select car_work_main.*,cus_bas.name as cusname,pduct_bas.name as pductname from car_work_main left join cus_car on car_work_main.carid=cus_car.carid left join cus_bas on cus_car.cusid=cus_bas.id left join pduct_bas on cus_car.pductID=pduct_bas.id where car_work_main.id=@p0 limit 1", "lc", cwID)
        If m.Rows.Count = 0 Then Exit Sub
        Dim h As DataRow = m.Rows(0)
        Dim total As Decimal = GetCarSumTotal(cwID)
        For Each r As DataRow In SqlqueryP("select * from car_work_item where id=@p0 order by seq", "lc", cwID).Rows
            Dim num As Decimal = UnMnyC(r("num"), 2), price As Decimal = UnMnyC(r("price"), 2)
            SqlqueryP("insert into b38tmp(usr,id,carid,cusname,pductname,dat3,notes3,km,per,otherMny,total,seq,itemid,name,num,price,mny) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16)", "tmp",
                      LogUsr, cwID, h("carid") & "", h("cusname") & "", h("pductname") & "", h("dat3") & "", h("notes3") & "", UnMnyC(h("km"), 2), UnMnyC(h("per"), 2),
                      UnMnyC(h("otherMny"), 2), total, UnMnyW(r("seq")), r("itemid") & "", r("name") & "", num, price, UnMnyC(num * price, 2))
        Next
    End Sub
#End Region

#Region "Part 005 FormB4"
#End Region

#Region "Part 006 FormC1 C06-C35"
#End Region

#Region "Part 006 FormC1 C41-C54"
#End Region

End Module
