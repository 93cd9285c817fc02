Imports LCDLL.Class1

''' <summary>
''' The plain dialog that the part's own dialogs share: a caption and a box for each column of one row,
''' then 確定 (runs Save; True closes the dialog) and 取消. SaveRow stamps usr, modifydat and modifytim.
''' </summary>
Public Class FrmEditRow
    Inherits Form

    Public ReadOnly Boxes As New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)
    Protected ReadOnly Fields As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 4, .Padding = New Padding(6)}
    Protected ReadOnly Bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
    Protected Saved As Boolean
    ' Height below the boxes for a grid that the dialog docks to fill.
    Protected Extra As Integer

    Public Sub New(ByVal title As String)
        Text = title
        StartPosition = FormStartPosition.CenterParent
        Dim ok As New Button With {.Text = "確定"}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
        Bar.Controls.AddRange({cancel, ok})
        AcceptButton = ok
        CancelButton = cancel
        AddHandler ok.Click, Sub()
                                 If Not Save() Then Exit Sub
                                 Saved = True
                                 DialogResult = DialogResult.OK
                             End Sub
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Controls.Add(Fields)
        Controls.Add(Bar)
        ClientSize = New Size(Math.Max(Fields.PreferredSize.Width, 360), Fields.PreferredSize.Height + Bar.Height + Extra)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Adds a caption and a box for column col: a TextBox unless one is given.</summary>
    Protected Function AddBox(ByVal col As String, ByVal caption As String, Optional ByVal box As Control = Nothing) As Control
        If box Is Nothing Then box = New TextBox With {.Width = 220}
        Fields.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
        Fields.Controls.Add(box)
        Boxes(col) = box
        Return box
    End Function

    ''' <summary>Shows the row's values in the boxes.</summary>
    Protected Sub Fill(ByVal row As DataRow)
        For Each b In Boxes
            If TypeOf b.Value Is CheckBox Then
                CType(b.Value, CheckBox).Checked = UnMnyW(row(b.Key)) = 1
            ElseIf TypeOf b.Value Is ComboBox AndAlso CType(b.Value, ComboBox).ValueMember <> "" Then
                CType(b.Value, ComboBox).SelectedValue = row(b.Key) & ""
            Else
                b.Value.Text = Trim(row(b.Key) & "")
            End If
        Next
    End Sub

    ''' <summary>A box's value: 1 or 0 for a tick box, the picked value of a list, else the trimmed text; blank is NULL.</summary>
    Public Function Value(ByVal col As String) As Object
        Dim b As Control = Boxes(col)
        If TypeOf b Is CheckBox Then Return If(CType(b, CheckBox).Checked, 1, 0)
        Dim s As String = Trim(If(TypeOf b Is ComboBox AndAlso CType(b, ComboBox).ValueMember <> "", CType(b, ComboBox).SelectedValue, b.Text) & "")
        Return If(s = "", CObj(DBNull.Value), s)
    End Function

    ''' <summary>Inserts the boxes' values into table as a row, or, given key columns and values, updates that row.</summary>
    Protected Sub SaveRow(ByVal table As String, Optional ByVal keys As String() = Nothing, Optional ByVal keyValues As Object() = Nothing)
        Dim cols As New List(Of String)(Boxes.Keys)
        cols.AddRange({"usr", "modifydat", "modifytim"})
        Dim vals As New List(Of Object)(Boxes.Keys.Select(Function(c) Value(c)))
        vals.AddRange({LogUsr, SysDat(), SysTim(6)})
        Dim p As IEnumerable(Of String) = cols.Select(Function(c, i) "@p" & i)
        If keys Is Nothing Then
            SqlqueryP("insert into " & table & "(" & String.Join(",", cols) & ") values(" & String.Join(",", p) & ")", "lc", vals.ToArray())
        Else
            Dim where As IEnumerable(Of String) = keys.Select(Function(k, i) k & "=@p" & (cols.Count + i))
            vals.AddRange(keyValues)
            SqlqueryP("update " & table & " set " & String.Join(",", cols.Select(Function(c, i) c & "=@p" & i)) & " where " & String.Join(" and ", where), "lc", vals.ToArray())
        End If
    End Sub

    ''' <summary>
    ''' Saves the row of table keyed by its id box (1 to 10 wide): a new one must not exist yet, an
    ''' edited one is updated where id = oldID. False, after a message, when the id will not do.
    ''' </summary>
    Protected Function SaveByID(ByVal table As String, ByVal adding As Boolean, ByVal oldID As String) As Boolean
        Dim newID As String = Value("id") & ""
        If LenW(newID) <= 0 Or LenW(newID) > 10 Then
            MsgBox("編號不可空白、超過 10 碼", MsgBoxStyle.Exclamation)
            Return False
        End If
        If adding Then
            If SqlqueryP("select id from " & table & " where id=@p0", "lc", newID).Rows.Count > 0 Then
                MsgBox("編號：" & newID & " 已存在", MsgBoxStyle.Exclamation)
                Return False
            End If
            SaveRow(table)
        Else
            SaveRow(table, {"id"}, {oldID})
        End If
        Return True
    End Function

    ''' <summary>Checks the boxes and saves; False keeps the dialog open.</summary>
    Protected Overridable Function Save() As Boolean
        Return True
    End Function
End Class
