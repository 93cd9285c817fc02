' Drives FileBackup.FrmMain as a user would, with its settings files deleted first. The tests open
' the setup dialog through 設定 and press its buttons, trigger the tray icon and timer through their
' protected handlers, and check the copied files on disk. The three run kinds are exercised in
' turn. Kind 0 copies into a dated folder at the set time and prunes old dates. Kind 1 copies, on
' 執行, only files that are new or newer than the target's. Kind 2 mirrors changes as they happen.
Imports System.IO
Imports System.Reflection
Imports Xunit

Public Class FileBackupTests

    Private Shared ReadOnly Base As String = Path.Combine(Path.GetTempPath(), "FileBackupTests")
    ' Beside the exe, where FrmMain reads fb1.ini and fb2.ini (My.Application.Info.DirectoryPath).
    Private Shared ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(FileBackup.FrmMain).Assembly.Location)

    ''' <summary>A fresh folder for one test: src1 and src2 with a file each, and an empty target T.</summary>
    Private Shared Function Folders(name As String) As String
        Dim d = Path.Combine(Base, name)
        ' Each test gets a clean folder, and a leftover from an earlier run is removed first so
        ' stale files cannot satisfy an assertion.
        If Directory.Exists(d) Then Directory.Delete(d, True)
        Directory.CreateDirectory(Path.Combine(d, "src1", "sub"))
        Directory.CreateDirectory(Path.Combine(d, "src2"))
        Directory.CreateDirectory(Path.Combine(d, "T"))
        File.WriteAllText(Path.Combine(d, "src1", "sub", "a.txt"), "a")
        File.WriteAllText(Path.Combine(d, "src2", "b.txt"), "b")
        Return d
    End Function

    ''' <summary>FrmMain as the program starts it, with no settings yet: shown once, then in the tray.</summary>
    Private Shared Function OpenMain() As Form
        ' Without fb1.ini and fb2.ini the form starts unconfigured. Every test therefore starts
        ' from the same state, whatever an earlier test saved.
        File.Delete(Path.Combine(ExeDir, "fb1.ini"))
        File.Delete(Path.Combine(ExeDir, "fb2.ini"))
        Dim f As New FileBackup.FrmMain
        f.Show()
        ' DoEvents lets the form finish showing and hide itself into the tray before the caller
        ' checks Visible.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Fills FrmSetup through 設定 and saves it.</summary>
    Private Shared Sub Setup(f As Form, d As String, tim As String, runKind As Integer)
        ' The reply is registered before the click because 設定 opens the setup dialog modally and
        ' does not return until it closes.
        Answer(New Action(Of Form)(
            Sub(s)
                Find(Of TextBox)(s, "TxtTim").Text = tim
                Find(Of TextBox)(s, "TxtHdat").Text = "7"
                Find(Of TextBox)(s, "TxtTdir").Text = Path.Combine(d, "T")
                ' Index 0, 1 and 2 select the dated copy, the newer-only run and the mirror, as
                ' the three tests below use them.
                Find(Of ComboBox)(s, "CboRunKind").SelectedIndex = runKind
                Find(Of TextBox)(s, "TxtDirs").Text = Path.Combine(d, "src1") & vbNewLine & Path.Combine(d, "src2")
                Click(s, "存檔")
            End Sub))
        Click(f, "設定")
    End Sub

    Private Shared Function Member(f As Form, name As String) As Object
        ' Reads a non-public instance property by name, so the form's NotifyIcon1 and Timer1 can
        ' be reached.
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        ' Polls for up to 100 × 100 ms = 10 s and pumps messages between tries, so work the form
        ' hands to its UI thread can run. The last Assert reports a timeout as a failed condition.
        For i = 1 To 100
            If cond() Then Exit Sub
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Assert.True(cond())
    End Sub

    <Fact>
    Public Sub HidesIntoTrayComesBackOnClickAndAsksBeforeClosing()
        Dim f = OpenMain()
        Assert.False(f.Visible)
        Dim icon As NotifyIcon = Member(f, "NotifyIcon1")
        ' Calls NotifyIcon's protected OnMouseClick with a left click, because there is no real
        ' tray to click in.
        GetType(NotifyIcon).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(icon, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Application.DoEvents()
        Assert.True(f.Visible)

        ' 關閉 asks first. No must leave the form alive, and Yes must dispose it.
        Answer(DialogResult.No)
        Click(f, "關閉")
        Assert.Equal("關閉將退出系統，不會進行備份動作，確定嗎？", Prompts.Last())
        Assert.False(f.IsDisposed)
        Answer(DialogResult.Yes)
        Click(f, "關閉")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub DatedCopyAtTheSetTimeKeepsHdatDays()
        Dim d = Folders("dated")
        Dim t = Path.Combine(d, "T")
        Dim old = Path.Combine(t, Format(Now.AddDays(-8), "yyyyMMdd"))
        Dim kept = Path.Combine(t, Format(Now.AddDays(-3), "yyyyMMdd"))
        Directory.CreateDirectory(old)
        Directory.CreateDirectory(kept)
        Dim f = OpenMain()
        ' Near the end of a minute the test waits 3 s. The time it saves then still matches the
        ' clock when the tick is fired a moment later.
        If Now.Second >= 58 Then Threading.Thread.Sleep(3000)
        Setup(f, d, LCDLL.Class1.SysTim(4), 0)
        Dim ini = File.ReadAllText(Path.Combine(ExeDir, "fb1.ini"))
        Assert.Contains("runkind=0" & vbNewLine, ini)

        ' The minute's tick of Timer1.
        GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Member(f, "Timer1"), {EventArgs.Empty})
        Dim today = Path.Combine(t, Format(Now, "yyyyMMdd"))
        Assert.Equal("a", File.ReadAllText(Path.Combine(today, "src1", "sub", "a.txt")))
        Assert.Equal("b", File.ReadAllText(Path.Combine(today, "src2", "b.txt")))
        ' With TxtHdat = 7, the folder dated 8 days back is pruned and the one dated 3 days back
        ' is kept.
        Assert.False(Directory.Exists(old))
        Assert.True(Directory.Exists(kept))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RunCopiesOnlyNewOrNewerFiles()
        Dim d = Folders("newer")
        Dim t = Path.Combine(d, "T")
        Directory.CreateDirectory(Path.Combine(t, "src1", "sub"))
        Directory.CreateDirectory(Path.Combine(t, "src2"))
        ' a.txt in the target is dated yesterday, so the source copy replaces it. b.txt is dated
        ' tomorrow, so it is left alone. c.txt does not exist in the target yet.
        File.WriteAllText(Path.Combine(t, "src1", "sub", "a.txt"), "older")
        File.SetLastWriteTime(Path.Combine(t, "src1", "sub", "a.txt"), Now.AddDays(-1))
        File.WriteAllText(Path.Combine(t, "src2", "b.txt"), "newer")
        File.SetLastWriteTime(Path.Combine(t, "src2", "b.txt"), Now.AddDays(1))
        File.WriteAllText(Path.Combine(d, "src2", "c.txt"), "c")
        Dim f = OpenMain()
        Setup(f, d, "", 1)
        ' 執行 asks for confirmation before it runs.
        Answer(DialogResult.Yes)
        Click(f, "執行")
        ' Run mode keeps each source folder's name (src1, src2) under the target.
        Assert.Equal("a", File.ReadAllText(Path.Combine(t, "src1", "sub", "a.txt")))
        Assert.Equal("newer", File.ReadAllText(Path.Combine(t, "src2", "b.txt")))
        Assert.Equal("c", File.ReadAllText(Path.Combine(t, "src2", "c.txt")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MirrorFollowsCreateChangeRenameAndDelete()
        Dim d = Folders("mirror")
        Dim t = Path.Combine(d, "T")
        Dim f = OpenMain()
        Setup(f, d, "", 2)
        Dim src = Path.Combine(d, "src2", "n.txt")
        File.WriteAllText(src, "new")
        ' Mirror mode writes into the target's root with no source folder name: src2/n.txt appears
        ' as T/n.txt, and src1/sub/s.txt as T/sub/s.txt.
        WaitFor(Function() File.Exists(Path.Combine(t, "n.txt")) AndAlso File.ReadAllText(Path.Combine(t, "n.txt")) = "new")
        File.AppendAllText(src, "+changed")
        WaitFor(Function() File.ReadAllText(Path.Combine(t, "n.txt")) = "new+changed")
        File.Move(src, Path.Combine(d, "src2", "r.txt"))
        WaitFor(Function() File.Exists(Path.Combine(t, "r.txt")) AndAlso Not File.Exists(Path.Combine(t, "n.txt")))
        File.Delete(Path.Combine(d, "src2", "r.txt"))
        WaitFor(Function() Not File.Exists(Path.Combine(t, "r.txt")))
        File.WriteAllText(Path.Combine(d, "src1", "sub", "s.txt"), "s")
        WaitFor(Function() File.Exists(Path.Combine(t, "sub", "s.txt")))
        f.Dispose()
    End Sub
End Class
