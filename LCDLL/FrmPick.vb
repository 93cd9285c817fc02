''' <summary>
''' The picker that the look-up dialogs share: a grid of the rows of its query, a box that narrows
''' them, OK and cancel; a double-click picks. A pick hands the row back through TmpAry and tMax;
''' closing without one sets tMax = -1, since no caller resets it.
''' </summary>
Public Class FrmPick
    Inherits Form

    Public ReadOnly Grid As New DataGridView
    Public ReadOnly FindBox As New TextBox
    ''' <summary>
    ''' Kept from the constructor and run only in OnLoad, so the query runs when the dialog is
    ''' shown, not when it is built.
    ''' </summary>
    Private ReadOnly sql As String
    ''' <summary>
    ''' The grid is bound to this view, so Narrow's RowFilter hides and shows rows without querying
    ''' again.
    ''' </summary>
    Private view As DataView
    ''' <summary>
    ''' Set by PickCurrent before the dialog closes. OnFormClosing reads it to tell a pick from a
    ''' cancel.
    ''' </summary>
    Private picked As Boolean

    Public Sub New(ByVal title As String, ByVal sql As String)
        Me.sql = sql
        Text = title
        Size = New Size(520, 420)
        StartPosition = FormStartPosition.CenterParent
        Grid.Dock = DockStyle.Fill
        Grid.ReadOnly = True
        Grid.AllowUserToAddRows = False
        Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Grid.MultiSelect = False
        FindBox.Dock = DockStyle.Top
        Dim ok As New Button With {.Text = "確定"}
        ' Only cancel carries a DialogResult. OK closes the form through PickCurrent, so OK with
        ' no row selected leaves the dialog open.
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        bar.Controls.AddRange({cancel, ok})
        Controls.AddRange({Grid, FindBox, bar})
        AcceptButton = ok
        CancelButton = cancel
        AddHandler ok.Click, AddressOf PickCurrent
        ' A double-click on the header row has RowIndex −1 and picks nothing.
        AddHandler Grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then PickCurrent()
        AddHandler FindBox.TextChanged, AddressOf Narrow
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The data is loaded before MyBase.OnLoad, so any Load handler already sees a filled grid.
        view = SqlqueryW(sql, "lc", True).DefaultView
        Grid.DataSource = view
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Keeps the rows of which some column holds the typed text.</summary>
    Private Sub Narrow(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As String = ""
        For Each c As Char In FindBox.Text
            ' LIKE wildcards are bracketed and quotes doubled. Typing a%b'c gives a[%]b''c, so the
            ' text is matched literally inside the filter string.
            t &= If("[]%*".IndexOf(c) >= 0, "[" & c & "]", If(c = "'"c, "''", c.ToString()))
        Next
        Dim terms As New List(Of String)
        For Each col As DataColumn In view.Table.Columns
            ' CONVERT to System.String lets the text match number and date columns as well as text
            ' ones.
            terms.Add("CONVERT([" & col.ColumnName & "], 'System.String') LIKE '%" & t & "%'")
        Next
        ' An empty box clears the filter and shows every row again.
        view.RowFilter = If(t = "", "", String.Join(" OR ", terms))
    End Sub

    Private Sub PickCurrent()
        If Grid.SelectedRows.Count = 0 Then Exit Sub
        ' This must come before DialogResult is set. Setting it closes the modal form and runs
        ' OnFormClosing, which would otherwise set tMax to −1.
        picked = True
        Dim rows As New List(Of DataRow)
        For Each r As DataGridViewRow In Grid.SelectedRows
            ' Insert(0) puts each row ahead of the earlier ones, reversing the order in which
            ' SelectedRows enumerates them.
            rows.Insert(0, CType(r.DataBoundItem, DataRowView).Row)
        Next
        Pick(rows)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Hands back the picked row: TmpAry(0) = its first column, TmpAry(1) = its second.</summary>
    Protected Overridable Sub Pick(ByVal rows As List(Of DataRow))
        ' tMax is the upper bound, so ReDim gives the two slots 0 and 1.
        tMax = 1
        ReDim TmpAry(tMax)
        ' & "" turns a DBNull, such as the name from a left join with no match, into "".
        TmpAry(0) = rows(0)(0) & ""
        TmpAry(1) = rows(0)(1) & ""
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' Esc, 取消 and the close box all leave picked False and so set tMax to −1.
        If Not picked Then tMax = -1
        MyBase.OnFormClosing(e)
    End Sub
End Class

Public Class FrmFindComp
    Inherits FrmPick
    Public Sub New()
        MyBase.New("廠商", "select id,name from comp_bas order by id")
    End Sub
End Class

Public Class FrmFindCus
    Inherits FrmPick
    Public Sub New()
        MyBase.New("客戶", "select id,name from cus_bas order by id")
    End Sub
End Class

Public Class FrmFindEmp
    Inherits FrmPick
    Public Sub New()
        MyBase.New("員工", "select id,name from emp_bas order by id")
    End Sub
End Class

Public Class FrmFindKID
    Inherits FrmPick
    Public Sub New()
        MyBase.New("料品類別", "select id,name from item_kind order by id")
    End Sub
End Class

Public Class FrmFindProc
    Inherits FrmPick
    Public Sub New()
        MyBase.New("製程", "select id,name from proc_bas order by id")
    End Sub
End Class

Public Class FrmFindMaker
    Inherits FrmPick
    Public Sub New()
        ' The base Pick hands back the order id and the item's name, not itemno.
        MyBase.New("製令", "select maker_main.id,item_bas.name,maker_main.itemno from maker_main left join item_bas on maker_main.itemno=item_bas.id order by maker_main.id")
    End Sub
End Class

Public Class FrmFindTic
    Inherits FrmPick
    Public Sub New()
        MyBase.New("訂單", "select tic_main.id,cus_bas.name,tic_main.cusid from tic_main left join cus_bas on tic_main.cusid=cus_bas.id order by tic_main.id")
    End Sub
End Class

Public Class FrmFindDev
    Inherits FrmPick
    Public Sub New()
        MyBase.New("組室", "select id,name from dev_bas order by id")
    End Sub
End Class

''' <summary>Cars: TmpAry(0) = carid, TmpAry(1) = cusid.</summary>
Public Class FrmFindCar
    Inherits FrmPick
    Public Sub New()
        ' cusid is the second column, so TmpAry(1) is the customer id. The customer name is only
        ' shown.
        MyBase.New("車輛", "select cus_car.carid,cus_car.cusid,cus_bas.name from cus_car left join cus_bas on cus_car.cusid=cus_bas.id order by cus_car.carid")
    End Sub
End Class

''' <summary>Items: TmpAry(0) = id, (1) = name, (10) = safety stock.</summary>
Public Class FrmFindID
    Inherits FrmPick
    Public Sub New()
        MyBase.New("料品", "select id,name,safenum from item_bas order by id")
    End Sub

    Protected Overrides Sub Pick(ByVal rows As List(Of DataRow))
        ' tMax = 10 gives 11 slots. Slots 2 to 9 stay Nothing, and the safety stock goes in slot
        ' 10.
        tMax = 10
        ReDim TmpAry(tMax)
        TmpAry(0) = rows(0)("id") & ""
        TmpAry(1) = rows(0)("name") & ""
        TmpAry(10) = rows(0)("safenum") & ""
    End Sub
End Class

''' <summary>Several items at once: tMax = number picked - 1, TmpAry2(i, 0) = id, TmpAry2(i, 1) = name.</summary>
Public Class FrmFindID2
    Inherits FrmPick
    Public Sub New()
        MyBase.New("料品", "select id,name from item_bas order by id")
        ' Set after MyBase.New, which had turned MultiSelect off.
        Grid.MultiSelect = True
    End Sub

    Protected Overrides Sub Pick(ByVal rows As List(Of DataRow))
        ' PickCurrent only calls this with at least one row, so tMax ≥ 0. With 3 rows, tMax = 2
        ' and TmpAry2 is 3 × 2.
        tMax = rows.Count - 1
        ReDim TmpAry2(tMax, 1)
        For i As Integer = 0 To tMax
            TmpAry2(i, 0) = rows(i)("id") & ""
            TmpAry2(i, 1) = rows(i)("name") & ""
        Next
    End Sub
End Class

''' <summary>A date: TmpSTR1 = "yyyy/MM/dd", or "" when cancelled.</summary>
Public Class FrmSelectDate
    Inherits Form

    Public ReadOnly Picker As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy/MM/dd", .Dock = DockStyle.Top}

    Public Sub New()
        Text = "選擇日期"
        Size = New Size(260, 120)
        StartPosition = FormStartPosition.CenterParent
        Dim ok As New Button With {.Text = "確定", .DialogResult = DialogResult.OK}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        bar.Controls.AddRange({cancel, ok})
        Controls.AddRange({Picker, bar})
        AcceptButton = ok
        CancelButton = cancel
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' Only 確定 closes with OK. Esc, 取消 and the close box give "". A pick of 5 March 2026 gives
        ' "2026/03/05".
        TmpSTR1 = If(DialogResult = DialogResult.OK, StDat(Picker.Value.Date), "")
        MyBase.OnFormClosing(e)
    End Sub
End Class
