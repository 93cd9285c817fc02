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
        LoadProfile(f)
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
    ' This installation's company profile, from the settings, sent to the vendor's server.
    Public myName, myEName, myPscd, myTel, myFax, myBoss, myAddr As String
    Private lichenIP As String = ""

    Private Sub LoadProfile(ByVal f As String)
        lichenIP = TXTRead(f, "lichenip")
        myName = TXTRead(f, "myname")
        myEName = TXTRead(f, "myename")
        myPscd = TXTRead(f, "mypscd")
        myTel = TXTRead(f, "mytel")
        myFax = TXTRead(f, "myfax")
        myBoss = TXTRead(f, "myboss")
        myAddr = TXTRead(f, "myaddr")
    End Sub

    ''' <summary>The address of the vendor's server (setting lichenip).</summary>
    Public Function GetLichenIP() As String
        Return lichenIP
    End Function

    ''' <summary>SqlqueryW against the server at ip.</summary>
    Public Function SqlqueryIP(ByVal ip As String, ByVal sql As String, ByVal db As String, ByVal flag As Boolean) As DataTable
        Return RunSql(ip, sql, db, flag)
    End Function

    ''' <summary>This computer's address: the first IPv4 address of an interface that is up, else loopback.</summary>
    Public Function GetOutIP() As String
        For Each n As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            If n.OperationalStatus <> Net.NetworkInformation.OperationalStatus.Up OrElse n.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Loopback Then Continue For
            For Each a As Net.NetworkInformation.UnicastIPAddressInformation In n.GetIPProperties().UnicastAddresses
                If a.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(a.Address) Then Return a.Address.ToString()
            Next
        Next
        Return Net.IPAddress.Loopback.ToString()
    End Function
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

    ''' <summary>The BOM below mainID, read from item_bom as the 8-argument GetBom reads it.</summary>
    Public Sub GetBom(ByVal mainID As String, ByRef ary As String(,), ByRef max As Long, ByVal mode As String, ByVal multiLevel As Boolean, ByVal qty As Decimal, ByVal level As Integer)
        Dim m As Integer = CInt(max)
        GetBom(CType(Nothing, DataTable), mainID & "", ary, m, mode, multiLevel, qty, level)
        max = m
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
        SetIdNames(cb.ComboBox, "item_kind")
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
    ' Stock lives in lc.item_flow: each row moves num of itemno from outcompid to incompid on dat.
    ' A move into "_IN" (入庫) adds to stock, a move out of "_OUT" (發料) takes from it, and what
    ' has moved to a supplier and not yet away from it is its work in process.

    ''' <summary>ary(i, 0) = item, ary(i, 1) = quantity, from the rows of dt (columns itemno, num).</summary>
    Private Sub FillItemAry(ByVal dt As DataTable, ByRef ary(,) As String, ByRef max As Integer)
        max = dt.Rows.Count - 1
        ReDim ary(Math.Max(max, 0), 1)
        For i As Integer = 0 To max
            ary(i, 0) = dt.Rows(i)("itemno") & ""
            ary(i, 1) = QtyText(dt.Rows(i)("num"))
        Next
    End Sub

    Private Function QtyText(ByVal x As Object) As String
        Return UnMnyC(x, 4).ToString("0.####", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Stock per item as of dat.</summary>
    Public Sub GetBLN(ByVal dat As String, ByRef ary(,) As String, ByRef max As Integer)
        FillItemAry(SqlqueryP("select itemno,sum(if(incompid='_IN',num,0))-sum(if(outcompid='_OUT',num,0)) as num from item_flow where dat<=@p0 group by itemno having num<>0 order by itemno", "lc", dat), ary, max)
    End Sub

    ''' <summary>Work in process per item as of dat at the suppliers whose runact is 1; compID DBNull = all of them.</summary>
    Private Sub GetActOf(ByVal dat As String, ByVal compID As Object, ByRef ary(,) As String, ByRef max As Integer)
        FillItemAry(SqlqueryP("select itemno,sum(n) as num from (select itemno,incompid as compid,num as n from item_flow where dat<=@p0 union all select itemno,outcompid,-num from item_flow where dat<=@p0) f,comp_bas where f.compid=comp_bas.id and comp_bas.runact=1 and (@p1 is null or comp_bas.id=@p1) group by itemno having num<>0 order by itemno", "lc", dat, compID), ary, max)
    End Sub

    ''' <summary>Work in process (在製) per item as of dat.</summary>
    Public Sub GetAct(ByVal dat As String, ByRef ary(,) As String, ByRef max As Integer)
        GetActOf(dat, DBNull.Value, ary, max)
    End Sub

    ''' <summary>Work in process per item as of dat at supplier compID.</summary>
    Public Sub GetActComp(ByVal dat As String, ByVal compID As String, ByRef ary(,) As String, ByRef max As Integer)
        GetActOf(dat, compID, ary, max)
    End Sub

    ''' <summary>Purchased and not yet received per item (cp_item less cp_initem), on open approved purchases due by dat.</summary>
    Public Sub GetCpNotIN(ByVal dat As String, ByRef ary(,) As String, ByRef max As Integer)
        FillItemAry(SqlqueryP("select itemno,sum(n) as num from (select cp_item.itemno,cp_item.num-ifnull((select sum(innum) from cp_initem where cp_initem.id=cp_item.id and cp_initem.seq=cp_item.seq),0) as n from cp_item,cp_main where cp_main.id=cp_item.id and cp_main.enable=1 and (cp_main.clos=0 or cp_main.clos is null) and cp_item.cpdat<=@p0) a where n>0 group by itemno order by itemno", "lc", dat), ary, max)
    End Sub

    ''' <summary>
    ''' Available quantity per item (fcAry) once the open order lines (tic_item, and the open
    ''' pos_nettic orders), taken by ship date, are served from stock (blnAry) and work in process
    ''' (actAry): a line takes what its item has; the shortfall goes down the item's BOM, one level
    ''' at a time, and stays on an item that has none. ticAry rows are the charges: (i, 0) = order,
    ''' (1) = seq, (2) = item, (3) = quantity. dat is the date the stock stands at.
    ''' </summary>
    Public Sub GetForcastBln(ByVal dat As String, ByRef fcAry(,) As String, ByRef fcMax As Integer, ByRef ticAry(,) As String, ByRef ticMax As Integer,
                             ByVal blnAry(,) As String, ByVal blnMax As Integer, ByVal actAry(,) As String, ByVal actMax As Integer)
        Dim have As New Dictionary(Of String, Decimal)
        For i As Integer = 0 To blnMax
            have(blnAry(i, 0)) = UnMnyC(blnAry(i, 1), 4)
        Next
        For i As Integer = 0 To actMax
            have(actAry(i, 0)) = If(have.ContainsKey(actAry(i, 0)), have(actAry(i, 0)), 0D) + UnMnyC(actAry(i, 1), 4)
        Next
        Dim charges As New List(Of String())
        Dim bomDT As DataTable = Nothing
        For Each r As DataRow In SqlqueryP("select id,seq,itemno,num-ifnull(outnum,0) as num,ticdat as dat from tic_item where num>ifnull(outnum,0) and id in (select id from tic_main where clos=0 or clos is null) " &
                                           "union all select pos_nettic_item.id,pos_nettic_item.seq,itemno,num,dat from pos_nettic_item,pos_nettic_main where pos_nettic_item.id=pos_nettic_main.id and (clos=0 or clos is null) order by dat,id,seq", "lc").Rows
            ChargeOrder(bomDT, have, charges, r("id") & "", r("seq") & "", r("itemno") & "", UnMnyC(r("num"), 4))
        Next
        fcMax = have.Count - 1
        ReDim fcAry(Math.Max(fcMax, 0), 1)
        Dim k As Integer = 0
        For Each p In have
            fcAry(k, 0) = p.Key
            fcAry(k, 1) = QtyText(p.Value)
            k += 1
        Next
        ticMax = charges.Count - 1
        ReDim ticAry(Math.Max(ticMax, 0), 3)
        For i As Integer = 0 To ticMax
            For c As Integer = 0 To 3
                ticAry(i, c) = charges(i)(c)
            Next
        Next
    End Sub

    Private Sub ChargeOrder(ByRef bomDT As DataTable, ByVal have As Dictionary(Of String, Decimal), ByVal charges As List(Of String()), ByVal ticNo As String, ByVal seq As String, ByVal itemNo As String, ByVal qty As Decimal)
        Dim a As Decimal = If(have.ContainsKey(itemNo), have(itemNo), 0D)
        Dim bom(,) As String = Nothing, bomMax As Integer = -1
        If a < qty Then GetBom(bomDT, itemNo, bom, bomMax, "CHILD", False, qty - Math.Max(a, 0), 0)
        Dim take As Decimal = If(bomMax < 0, qty, Math.Max(a, 0))
        have(itemNo) = a - take
        If take <> 0 Then charges.Add({ticNo, seq, itemNo, QtyText(take)})
        For j As Integer = 0 To bomMax
            ChargeOrder(bomDT, have, charges, ticNo, seq, bom(j, 0), UnMnyC(bom(j, 3), 4))
        Next
    End Sub

    ''' <summary>
    ''' Appends the children of mainID in item_bom (bomDT, read when Nothing) after row max of ary:
    ''' (i, 0) = child, (1) = its parent, (2) = its quantity per parent, (3) = its quantity for qty of
    ''' mainID, (4) = its name, (5) = seq, (6) = level, (7) = notes;
    ''' with multiLevel their children follow each at level + 1. mode "CHILD" is the only one used.
    ''' </summary>
    Public Sub GetBom(ByRef bomDT As DataTable, ByVal mainID As String, ByRef ary(,) As String, ByRef max As Integer, ByVal mode As String, ByVal multiLevel As Boolean, ByVal qty As Decimal, ByVal level As Integer)
        If bomDT Is Nothing Then bomDT = SqlqueryW("select item_bom.mainid,item_bom.childid,item_bom.num,item_bom.seq,item_bom.notes,item_bas.name from item_bom left join item_bas on item_bom.childid=item_bas.id", "lc", True)
        For Each r As DataRow In bomDT.Select("mainid='" & Replace(mainID, "'", "''") & "'", "seq,childid")
            Dim old(,) As String = ary
            ReDim ary(max + 1, 7)
            For i As Integer = 0 To max
                For c As Integer = 0 To 7
                    ary(i, c) = old(i, c)
                Next
            Next
            max += 1
            Dim num As Decimal = UnMnyC(r("num"), 10) * qty
            ary(max, 0) = r("childid") & ""
            ary(max, 1) = mainID
            ary(max, 2) = UnMnyC(r("num"), 10).ToString(CultureInfo.InvariantCulture)
            ary(max, 3) = num.ToString(CultureInfo.InvariantCulture)
            ary(max, 5) = UnMnyW(r("seq")).ToString()
            ary(max, 4) = r("name") & ""
            ary(max, 6) = CStr(level)
            ary(max, 7) = r("notes") & ""
            If multiLevel Then GetBom(bomDT, ary(max, 0), ary, max, mode, True, num, level + 1)
        Next
    End Sub

    ''' <summary>
    ''' Profit or loss over the vouchers dated dat1..dat2 (text) whose lines' department lies in
    ''' dev1..dev2: credits less debits on the accounts outside groups 1-3, as an equity account
    ''' (credit side) balances in FrmC16.
    ''' </summary>
    Public Function Get3318000(ByVal dat1 As String, ByVal dat2 As String, ByVal dev1 As String, ByVal dev2 As String) As Decimal
        Dim dt As DataTable = SqlqueryP("select ifnull(sum(if(s.dc=0,s.mny,-s.mny)),0) as mny from acc_vouchersub s,acc_vouchermain m where s.id=m.id and m.dat>=@p0 and m.dat<=@p1 and ifnull(s.devid,'')>=@p2 and ifnull(s.devid,'')<=@p3 " &
                                        "and s.accid in (select acc_subject.id from acc_subject,acc_class where acc_subject.classid=acc_class.id and acc_class.grpid not in ('1','2','3'))", "lc", dat1, dat2, dev1, dev2)
        Return If(dt.Rows.Count > 0, UnMnyC(dt.Rows(0)("mny"), 2), 0D)
    End Function
#End Region

#Region "Part 006 FormC1 C41-C54"
    ''' <summary>UnMnyC to two places, as FrmC41 calls it with the value alone.</summary>
    Public Function UnMnyC(ByVal x As Object) As Decimal
        Return UnMnyC(x, 2)
    End Function

    ' The pay items of sal_month in the slots of GetSalary's salD (slot 10 is not used).
    Private ReadOnly SalCols As String() = {"", "", "sup1", "sup2", "sup3", "sup4", "sup5", "sup6", "TotalSalMny", "otherMny", "",
                                            "mny1", "mny2", "hMny1", "paysupmny", "wMny1", "totalMny", "trueMny", "say"}
    Private b44Seq As Integer

    ''' <summary>
    ''' The employee's pay for month mon ("yyyy/MM") from sal_month: salD(0) = id, (1) = name,
    ''' (2..18) = the pay items in the order of SalCols; "0" when the month has no row.
    ''' </summary>
    Public Sub GetSalary(ByVal emID As String, ByVal mon As String, ByRef salD() As String)
        ReDim salD(18)
        Dim sal As DataTable = SqlqueryP("select * from sal_month where emid=@p0 and mon=@p1", "lc", emID, mon)
        Dim emp As DataTable = SqlqueryP("select name from emp_bas where id=@p0", "lc", emID)
        salD(0) = emID
        salD(1) = If(emp.Rows.Count > 0, emp.Rows(0)("name") & "", "")
        salD(10) = ""
        For k As Integer = 2 To 18
            If SalCols(k) <> "" Then salD(k) = If(sal.Rows.Count > 0, CStr(UnMnyC(sal.Rows(0)(SalCols(k)), 2)), "0")
        Next
    End Sub

    ''' <summary>
    ''' Writes the employee's payslip for month mon into tmp.b44tmp for LogUsr, one row a pay item;
    ''' first starts the run, whose rows are numbered on in seq across the employees.
    ''' </summary>
    Public Sub InsertIntoSalary(ByVal emID As String, ByVal mon As String, ByVal first As Boolean)
        If first Then b44Seq = 0
        Dim salD() As String = Nothing
        GetSalary(emID, mon, salD)
        For k As Integer = 2 To 18
            If SalCols(k) = "" Then Continue For
            b44Seq += 1
            SqlqueryP("insert into b44tmp(usr,seq,emid,emname,mon,item,mny) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6)", "tmp",
                      LogUsr, b44Seq, emID, salD(1), mon, SalCols(k), UnMnyC(salD(k), 2))
        Next
    End Sub

    ''' <summary>Rows of (key, quantity) into ary(i, 0..1); max = the last row index, -1 for none.</summary>
    Private Sub ToAry(ByVal dt As DataTable, ByRef ary(,) As String, ByRef max As Integer, ByVal extra As Integer)
        max = dt.Rows.Count - 1
        ReDim ary(max + extra, 1)
        For i As Integer = 0 To max
            ary(i, 0) = dt.Rows(i)(0) & ""
            ary(i, 1) = CStr(UnMnyC(dt.Rows(i)(1), 2))
        Next
    End Sub

    ''' <summary>Rework in process as of qDat, per item: rAry(i, 0) = item, (i, 1) = quantity.</summary>
    Public Sub GetReAct(ByVal qDat As String, ByRef rAry(,) As String, ByRef rMax As Integer)
        ToAry(SqlqueryP("select itemno,sum(num) from rework_io where dat<=@p0 group by itemno having sum(num)<>0 order by itemno", "lc", qDat), rAry, rMax, 0)
    End Sub

    ''' <summary>Rework in process of one item as of qDat, per supplier: cAry(j, 0) = supplier, (j, 1) = quantity.</summary>
    Public Sub GetReActItem(ByVal qDat As String, ByVal itemNo As String, ByRef cAry(,) As String, ByRef cMax As Integer)
        ToAry(SqlqueryP("select compid,sum(num) from rework_io where dat<=@p0 and itemno=@p1 group by compid having sum(num)<>0 order by compid", "lc", qDat, itemNo), cAry, cMax, 0)
    End Sub

    ''' <summary>
    ''' Rework in process of one item at one supplier as of qDat, per work order: mAry(m, 0) = work
    ''' order, (m, 1) = quantity; the last row, 累計製令量, is their total.
    ''' </summary>
    Public Sub GetReActCompMaker(ByVal qDat As String, ByVal itemNo As String, ByVal compID As String, ByRef mAry(,) As String, ByRef mMax As Integer)
        ToAry(SqlqueryP("select makerid,sum(num) from rework_io where dat<=@p0 and itemno=@p1 and compid=@p2 group by makerid having sum(num)<>0 order by makerid", "lc", qDat, itemNo, compID), mAry, mMax, 1)
        Dim total As Decimal = 0
        For m As Integer = 0 To mMax
            total += UnMnyC(mAry(m, 1), 2)
        Next
        mMax += 1
        mAry(mMax, 0) = "累計製令量"
        mAry(mMax, 1) = CStr(total)
    End Sub

    ''' <summary>
    ''' The time from dat1 tim1 to dat2 tim2 ("yyyy/MM/dd", "HHmm") of the employee's work row on wDat:
    ''' hours to two places for unit "H", else minutes; 0 when a date is not a date.
    ''' </summary>
    Public Function GetDifMin2(ByVal emID As String, ByVal wDat As String, ByVal dat1 As String, ByVal tim1 As String, ByVal dat2 As String, ByVal tim2 As String, ByVal unit As String) As Decimal
        If StDat(dat1) = "" OrElse StDat(dat2) = "" Then Return 0
        Dim t1 As Date = CDate(StDat(dat1)).AddHours(Val(Strings.Left(tim1, 2))).AddMinutes(Val(Mid(tim1, 3, 2)))
        Dim t2 As Date = CDate(StDat(dat2)).AddHours(Val(Strings.Left(tim2, 2))).AddMinutes(Val(Mid(tim2, 3, 2)))
        Dim mins As Decimal = CDec((t2 - t1).TotalMinutes)
        Return If(unit = "H", UnMnyC(mins / 60, 2), mins)
    End Function

    ''' <summary>
    ''' The employee's efficiency % over the work rows (maker_work) of wDat: good pieces against
    ''' hours × pph (rsWAY: item_way) of the rows that have both.
    ''' </summary>
    Public Function GetEmpAveEff(ByVal emID As String, ByVal wDat As String, ByVal rsWAY As DataTable) As Decimal
        Dim std As Decimal = 0, ok As Decimal = 0
        For Each r As DataRow In SqlqueryP("select maker_work.*,maker_main.itemno from maker_work left join maker_main on maker_work.makerid=maker_main.id where maker_work.emid=@p0 and maker_work.wdat=@p1", "lc", emID, wDat).Rows
            Dim way As DataRow() = rsWAY.Select("itemno='" & Replace(r("itemno") & "", "'", "''") & "' and procid='" & Replace(r("procid") & "", "'", "''") & "'")
            Dim hh As Decimal = GetDifMin2(emID, wDat, r("dat1") & "", r("tim1") & "", r("dat2") & "", r("tim2") & "", "H")
            If way.Length = 0 OrElse hh = 0 Then Continue For
            std += hh * UnMnyC(way(0)("pph"), 2)
            ok += UnMnyC(r("oknum"), 2)
        Next
        Return If(std = 0, 0D, UnMnyC(ok / std * 100, 2))
    End Function

    ''' <summary>The employee's approved leave hours (emp_leave) of the leaves that cover wDat.</summary>
    Public Function GetEmpVacHH(ByVal emID As String, ByVal wDat As String) As Decimal
        Return UnMnyC(SqlqueryP("select sum(hh) from emp_leave where emid=@p0 and dat1<=@p1 and dat2>=@p1 and enable=1", "lc", emID, wDat).Rows(0)(0), 2)
    End Function
#End Region

End Module
