Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives forms as a person would: clicks, and answers the prompts they open.</summary>
Public Module Ui

    ''' <summary>The texts of the prompts answered so far.</summary>
    Public Prompts As New List(Of String)
    Private answers As New Queue(Of Object)
    Private WithEvents watcher As Timer
    Private handling As New List(Of Form)

    ''' <summary>
    ''' Answers the next modal windows in turn: a DialogResult closes a message box or dialog with
    ''' it; an Action(Of Form) is run on the dialog (to fill and pick in it).
    ''' </summary>
    Public Sub Answer(ParamArray replies As Object())
        For Each r In replies
            answers.Enqueue(r)
        Next
        If watcher Is Nothing Then
            watcher = New Timer With {.Interval = 100}
        End If
        watcher.Start()
    End Sub

    Private Sub Watcher_Tick(sender As Object, e As EventArgs) Handles watcher.Tick
        ' The topmost prompt: one opened from within a dialog comes after it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse()
            If Not f.Modal OrElse Not f.Visible OrElse handling.Contains(f) Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Prompts.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), f.Text))
            ' A prompt that the test did not expect is closed, so that the test fails instead of hanging.
            Dim r = If(answers.Count > 0, answers.Dequeue(), DialogResult.Cancel)
            If TypeOf r Is DialogResult Then
                f.DialogResult = CType(r, DialogResult)
            Else
                ' While the action runs (and pumps messages), only prompts opened above f are answered.
                handling.Add(f)
                Try
                    CType(r, Action(Of Form))(f)
                Finally
                    handling.Remove(f)
                End Try
            End If
            Exit Sub
        Next
    End Sub

    ''' <summary>Opens a screen as Start does, shown and loaded.</summary>
    Public Function Open(name As String) As Form
        LCDLL.Class1.LoadSettings()
        Answer()
        Dim f = Start.Program.CreateForm(name)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The first tool strip item, menu item or button on f with this text.</summary>
    Public Function Find(Of T As Class)(f As Control, name As String) As T
        For Each c As Control In f.Controls
            If TypeOf c Is T AndAlso (c.Text = name OrElse c.Name = name) Then Return TryCast(c, T)
            If TypeOf c Is ToolStrip Then
                Dim item = FindItem(CType(c, ToolStrip).Items, name)
                If item IsNot Nothing AndAlso TypeOf item Is T Then Return TryCast(item, T)
            End If
            Dim inner = Find(Of T)(c, name)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Private Function FindItem(items As ToolStripItemCollection, name As String) As ToolStripItem
        For Each i As ToolStripItem In items
            If i.Text = name OrElse i.Name = name Then Return i
            If TypeOf i Is ToolStripDropDownItem Then
                Dim inner = FindItem(CType(i, ToolStripDropDownItem).DropDownItems, name)
                If inner IsNot Nothing Then Return inner
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks the tool strip item or button with this text, then lets the screen settle.</summary>
    Public Sub Click(f As Form, name As String)
        Dim item = Find(Of ToolStripItem)(f, name)
        If item IsNot Nothing Then
            ' Mono raises the strip's ItemClicked from a mouse click only, not from PerformClick.
            Dim strip As ToolStrip = If(item.Owner, item.GetCurrentParent())
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(strip, {New ToolStripItemClickedEventArgs(item)})
            item.PerformClick()
        Else
            Dim b = Find(Of Button)(f, name)
            Assert.True(b IsNot Nothing, "no " & name & " on " & f.Name)
            b.PerformClick()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Runs SQL on lc or tmp for a test's own rows.</summary>
    Public Function Sql(db As String, text As String, ParamArray values As Object()) As DataTable
        Return LCDLL.Class1.SqlqueryP(text, db, values)
    End Function

    ''' <summary>The report file that PrintReport wrote for name.</summary>
    Public Function Report(name As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports", name & ".txt"))
    End Function
End Module
