' Runs a tray-resident backup tool, driven by fb1.ini (target folder, schedule time, retention
' start and mode) and fb2.ini (one source folder per line). LoadData must run before anything
' else, because it fills the shared fields that RunCopyData, Timer1_Tick and the watcher handlers
' all read. In modes 0 and 1, Timer1_Tick starts RunCopyData when the time text matches. That run
' makes either a dated full copy with cleanup of older dated folders, or an incremental copy of
' newer files. In mode 2, each source folder gets a watcher that queues actions into its own grid,
' and a per-folder timer replays that queue against the target.
Imports LCDLL
Imports LCDLL.Class1

Public Class FrmMain

    Dim sDir As String
    Dim haveKey As Boolean
    ''' <summary>
    ''' Backup target root; RunCopyData exits at once while it is empty, and the watcher handlers
    ''' prefix it to each source-relative path.
    ''' </summary>
    Dim tDir As String
    ''' <summary>
    ''' Compared on every Timer1_Tick with the text from SysTim(4); a scheduled run starts only when
    ''' the two are equal.
    ''' </summary>
    Dim tim As String
    ''' <summary>
    ''' First day offset of the mode 0 cleanup range, which ends at 30 days back.
    ''' </summary>
    Dim hDat As Integer
    ''' <summary>
    ''' Mode selector: 0 = dated full copy, 1 = incremental copy, 2 = live mirroring through
    ''' watchers; any other value makes the timer and RunCopyData do no work.
    ''' </summary>
    Dim runKind As Integer

    ''' <summary>
    ''' These four arrays run in parallel, indexed by the line number of the folder in fb2.ini; grid
    ''' and timer Tag values hold that index so handlers can find their partners.
    ''' </summary>
    Dim fsw() As System.IO.FileSystemWatcher
    Dim time1() As Timer
    Dim dgv1() As DataGridView
    Dim fswDir() As String

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim iName As String = e.ClickedItem.Text
        ' Dispatch is by the button's visible text, so changing a caption in the designer silently
        ' disables that button.
        Select Case iName
            Case "設定"
                FrmSetup.ShowDialog()
                ' Reloads so settings saved in the setup dialog take effect without restarting.
                LoadData()
            Case "最小化"
                ' Hiding instead of minimizing leaves the tray icon as the only way back.
                Me.Visible = False
            Case "關閉"
                Me.Close()
            Case "執行"
                If MsgBox("確定開始執行備份動作嗎？", vbQuestion + vbYesNo) = vbYes Then
                    LoadData()
                    RunCopyData()
                End If
        End Select

    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        Me.Visible = True
    End Sub

    Private Sub LoadData()
        ' When fb1.ini is missing, an empty one is created and the fields keep their current
        ' values; on a first start that means mode 0 with an empty target, so nothing runs.
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\fb1.ini") Then
            tim = LCDLL.Class1.TXTRead(My.Application.Info.DirectoryPath & "\fb1.ini", "tim")
            hDat = LCDLL.Class1.UnMnyW(LCDLL.Class1.TXTRead(My.Application.Info.DirectoryPath & "\fb1.ini", "hdat"))
            tDir = LCDLL.Class1.TXTRead(My.Application.Info.DirectoryPath & "\fb1.ini", "tdir")
            runKind = LCDLL.Class1.UnMnyW(LCDLL.Class1.TXTRead(My.Application.Info.DirectoryPath & "\fb1.ini", "runkind"))
        Else
            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\fb1.ini", "", False)
        End If
        If Not My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\fb2.ini") Then
            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\fb2.ini", "", False)
        End If
        Select Case runKind
            Case 2
                If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\fb2.ini") Then
                    ' Lines are split on vbNewLine, so blank lines, including a trailing one, give
                    ' empty entries that the loop skips.
                    fswDir = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\fb2.ini", System.Text.Encoding.Default), vbNewLine)
                    ' Arrays are sized to the line count so index i matches fswDir(i); slots for
                    ' blank or nonexistent folders stay Nothing.
                    ReDim fsw(fswDir.GetUpperBound(0))
                    ReDim time1(fswDir.GetUpperBound(0))
                    ReDim dgv1(fswDir.GetUpperBound(0))
                    For i As Integer = 0 To fswDir.GetUpperBound(0)
                        sDir = fswDir(i)
                        If sDir <> "" Then
                            If My.Computer.FileSystem.DirectoryExists(sDir) Then
                                ' The grid serves only as a first-in, first-out queue of pending
                                ' actions, one row per event, drained by TimeTick.
                                dgv1(i) = New DataGridView
                                dgv1(i).AllowUserToAddRows = False
                                dgv1(i).AllowUserToDeleteRows = False
                                dgv1(i).AllowUserToResizeRows = False
                                dgv1(i).ReadOnly = True
                                dgv1(i).Columns.Clear()
                                dgv1(i).Rows.Clear()
                                dgv1(i).Columns.Add("act", "動作")
                                dgv1(i).Columns.Add("sname", "來源名")
                                dgv1(i).Columns.Add("tname", "目的名")
                                dgv1(i).Tag = i
                                ' One timer per folder, ticking each second, replays that folder's
                                ' queue independently of the others.
                                time1(i) = New Timer
                                AddHandler time1(i).Tick, AddressOf TimeTick
                                time1(i).Interval = 1000
                                time1(i).Tag = i
                                time1(i).Enabled = True
                                fsw(i) = New System.IO.FileSystemWatcher
                                fsw(i).Path = sDir
                                ' Events reach the handlers on the form's thread one at a time.
                                fsw(i).SynchronizingObject = Me
                                ' Subdirectories are watched too, and the handlers keep the
                                ' relative part of each path, so nested changes land at the same
                                ' depth under the target.
                                fsw(i).IncludeSubdirectories = True
                                fsw(i).NotifyFilter = System.IO.NotifyFilters.FileName Or _
                                        System.IO.NotifyFilters.DirectoryName Or _
                                            System.IO.NotifyFilters.LastWrite
                                AddHandler fsw(i).Changed, AddressOf FileSystemWatcher1_Changed
                                AddHandler fsw(i).Created, AddressOf FileSystemWatcher1_Created
                                AddHandler fsw(i).Deleted, AddressOf FileSystemWatcher1_Deleted
                                AddHandler fsw(i).Renamed, AddressOf FileSystemWatcher1_Renamed
                                fsw(i).EnableRaisingEvents = True
                            End If
                        End If
                    Next
                End If
        End Select
    End Sub

    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed is reached only when FormClosing did not cancel.
        Me.Dispose()
    End Sub

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels the close, keeping the scheduler alive.
        If MsgBox("關閉將退出系統，不會進行備份動作，確定嗎？", vbQuestion + vbYesNo) = vbNo Then
            e.Cancel = True
        End If
    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Select Case runKind
            ' Only modes 0 and 1 are scheduled here; mode 2 is event-driven and needs no schedule.
            Case 0, 1 : If LCDLL.Class1.SysTim(4) = tim Then RunCopyData()
        End Select
    End Sub

    Private Sub RunCopyData()
        If tDir = "" Then Exit Sub
        Dim tgtDir As String
        Dim sDir1 As String
        Dim sDate As String
        Dim sPath As String
        Dim sFile As String

        tgtDir = tDir
        ' A trailing backslash is ensured so names can be appended directly.
        If Microsoft.VisualBasic.Right(tgtDir, 1) <> "\" Then tgtDir = tgtDir & "\"

        Select Case runKind
            Case 0
                ' Each day gets its own yyyyMMdd folder; one that already exists for today is
                ' deleted first, so a repeat run on the same day replaces it rather than merging
                ' into it.
                tgtDir = tgtDir & Format(Now, "yyyyMMdd")
                If My.Computer.FileSystem.DirectoryExists(tgtDir) Then
                    My.Computer.FileSystem.DeleteDirectory(tgtDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
                My.Computer.FileSystem.CreateDirectory(tgtDir)
                If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\fb2.ini") Then
                    TmpAry = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\fb2.ini", System.Text.Encoding.Default), vbNewLine)
                    For f As Integer = 0 To TmpAry.GetUpperBound(0)
                        sDir = TmpAry(f)
                        If sDir <> "" Then
                            Label1.Text = "複製" & sDir
                            ' DoEvents lets the label repaint and the form respond during long
                            ' copies.
                            My.Application.DoEvents()
                            ' Only the source's last path segment is kept, e.g. C:\work\proj is
                            ' copied to <target>\20240101\proj, so two sources with the same final
                            ' name would land in one folder.
                            sPath = My.Computer.FileSystem.GetDirectoryInfo(sDir).Name
                            My.Computer.FileSystem.CopyDirectory(sDir, tgtDir & "\" & sPath, True)
                        End If
                    Next
                End If
                tgtDir = tDir
                ' The trailing backslash is removed here because GetFiles below takes the bare
                ' target folder.
                If Microsoft.VisualBasic.Right(tgtDir, 1) = "\" Then tgtDir = Microsoft.VisualBasic.Left(tgtDir, Len(tgtDir) - 1)
                ' Deletes dated folders and top-level files named yyyyMMdd.* from hDat to 30 days
                ' back; with hDat = 7 that is day offsets 7 through 30, and with hDat above 30 the
                ' loop does nothing.
                For i As Integer = hDat To 30
                    sDate = Format(DateAdd(DateInterval.Day, i * -1, Now), "yyyyMMdd")
                    Label1.Text = "刪除" & tDir & "\" & sDate
                    My.Application.DoEvents()
                    If My.Computer.FileSystem.DirectoryExists(tDir & "\" & sDate) Then
                        My.Computer.FileSystem.DeleteDirectory(tDir & "\" & sDate, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                    For Each sFile In My.Computer.FileSystem.GetFiles(tgtDir, FileIO.SearchOption.SearchTopLevelOnly, sDate & ".*")
                        My.Computer.FileSystem.DeleteFile(sFile)
                    Next
                Next

            Case 1

                Dim sDirName As String
                Dim sFileName As String
                If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\fb2.ini") Then
                    TmpAry = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\fb2.ini", System.Text.Encoding.Default), vbNewLine)
                    For f As Integer = 0 To TmpAry.GetUpperBound(0)
                        sDir = TmpAry(f)
                        If sDir <> "" Then
                            sDir1 = My.Computer.FileSystem.GetParentPath(sDir)
                            ' Takes the source's own folder name, e.g. sDir C:\work\proj with
                            ' parent C:\work gives Right(sDir, 12 - 7 - 1) = "proj".
                            sDirName = Microsoft.VisualBasic.Right(sDir, Len(sDir) - Len(sDir1) - 1)
                            For Each sFile In My.Computer.FileSystem.GetFiles(sDir, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                                Label1.Text = "處理" & sFile
                                ' Mid from Len(sDir)+1 keeps the path below the source folder,
                                ' including its leading separator.
                                sFileName = Mid(sFile, Len(sDir) + 1, Len(sFile))
                                My.Application.DoEvents()
                                Try
                                    ' A file is copied when it is absent from the target, or when
                                    ' the source's last write time is later; otherwise it is left
                                    ' alone.
                                    If Not My.Computer.FileSystem.FileExists(tgtDir & sDirName & "\" & sFileName) Then
                                        My.Computer.FileSystem.CopyFile(sFile, tgtDir & sDirName & "\" & sFileName, True)
                                    Else
                                        If My.Computer.FileSystem.GetFileInfo(sFile).LastWriteTime > My.Computer.FileSystem.GetFileInfo(tgtDir & sDirName & "\" & sFileName).LastWriteTime Then
                                            My.Computer.FileSystem.CopyFile(sFile, tgtDir & sDirName & "\" & sFileName, True)
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' A failure is shown on Label2 and the loop moves on to the
                                    ' next file, so one locked file does not stop the run.
                                    Label2.Text = ex.Message
                                End Try
                            Next
                        End If
                    Next
                End If


        End Select
        ' Reached in every mode, including 2, where RunCopyData copies nothing and only resets the
        ' status text.
        Label1.Text = "待命中"

    End Sub

    Private Sub FrmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Hidden on first display so the program starts straight into the tray.
        Me.Visible = False
        NotifyIcon1.ShowBalloonTip(1, "FileBack", "檔案備份排程已啟動", ToolTipIcon.Info)
    End Sub

    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Dim fsw As System.IO.FileSystemWatcher = CType(sender, System.IO.FileSystemWatcher)
        Dim iDir As String = fsw.Path
        ' The watcher's root is cut from the event path and the rest is appended to tDir; with
        ' root C:\data, event C:\data\a\b.txt and tDir D:\bak this gives D:\bak\a\b.txt, dropping
        ' the root folder's own name.
        Dim iTgt As String = tDir & Microsoft.VisualBasic.Right(e.FullPath, Len(e.FullPath) - Len(iDir))
        ' The shared handler finds which folder raised the event by matching the watcher's Path
        ' against fswDir; this works because Path was assigned from that same array entry.
        Dim iInt As Integer = Array.IndexOf(fswDir, iDir)
        ' Change events on directories are not queued; only files are copied.
        If My.Computer.FileSystem.FileExists(e.FullPath) Then
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "CHANGE"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = e.FullPath
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iTgt
        End If

    End Sub

    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Dim fsw As System.IO.FileSystemWatcher = CType(sender, System.IO.FileSystemWatcher)
        Dim iDir As String = fsw.Path
        Dim iTgt As String = tDir & Microsoft.VisualBasic.Right(e.FullPath, Len(e.FullPath) - Len(iDir))
        Dim iInt As Integer = Array.IndexOf(fswDir, iDir)
        ' A created path that is not a file is treated as a directory, queued with an empty source
        ' because only the target needs creating.
        If My.Computer.FileSystem.FileExists(e.FullPath) Then
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "NEWFILE"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = e.FullPath
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iTgt
        Else
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "NEWDIR"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = ""
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iTgt
        End If
    End Sub

    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Dim fsw As System.IO.FileSystemWatcher = CType(sender, System.IO.FileSystemWatcher)
        Dim iDir As String = fsw.Path
        Dim iTgt As String = tDir & Microsoft.VisualBasic.Right(e.FullPath, Len(e.FullPath) - Len(iDir))
        Dim iInt As Integer = Array.IndexOf(fswDir, iDir)
        ' The source is already gone, so file or directory is judged from the target copy: an
        ' existing target file means DELFILE, and anything else is queued as DELDIR.
        If My.Computer.FileSystem.FileExists(iTgt) Then
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "DELFILE"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = ""
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iTgt
        Else
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "DELDIR"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = ""
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iTgt
        End If

    End Sub

    Private Sub FileSystemWatcher1_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        Dim fsw As System.IO.FileSystemWatcher = CType(sender, System.IO.FileSystemWatcher)
        Dim iDir As String = fsw.Path
        Dim iSrc As String = e.Name
        ' The target is built from the old path so the existing copy can be found; the new name
        ' comes from e.Name, which is relative to the watched root.
        Dim iTgt As String = tDir & Microsoft.VisualBasic.Right(e.OldFullPath, Len(e.OldFullPath) - Len(iDir))
        Dim iInt As Integer = Array.IndexOf(fswDir, iDir)
        ' File or directory is decided by checking whether the new path is a file.
        If My.Computer.FileSystem.FileExists(e.FullPath) Then
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "RENFILE"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = iTgt
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iSrc
        Else
            dgv1(iInt).Rows.Add()
            dgv1(iInt)("act", dgv1(iInt).RowCount - 1).Value = "RENDIR"
            dgv1(iInt)("sname", dgv1(iInt).RowCount - 1).Value = iTgt
            dgv1(iInt)("tname", dgv1(iInt).RowCount - 1).Value = iSrc
        End If
    End Sub

    Private Sub TimeTick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t1 As Timer = CType(sender, Timer)
        ' Disabled for the whole drain so no further tick starts while the queue is being
        ' processed.
        t1.Enabled = False
        Dim iInt As Integer = LCDLL.Class1.UnMnyW(t1.Tag)
        ' Rows are always processed from the head, keeping event order; a row is removed only
        ' after its action finishes without an exception.
        Do While dgv1(iInt).RowCount > 0
            Dim iact As String = dgv1(iInt)("act", 0).Value
            Dim isrc As String = dgv1(iInt)("sname", 0).Value
            Dim itgt As String = dgv1(iInt)("tname", 0).Value
            Try
                Select Case iact
                    Case "CHANGE" : My.Computer.FileSystem.CopyFile(isrc, itgt, True)
                    Case "NEWFILE" : My.Computer.FileSystem.CopyFile(isrc, itgt, True)
                    Case "NEWDIR" : If Not My.Computer.FileSystem.DirectoryExists(itgt) Then My.Computer.FileSystem.CreateDirectory(itgt)
                    Case "DELFILE" : If My.Computer.FileSystem.FileExists(itgt) Then My.Computer.FileSystem.DeleteFile(itgt)
                    Case "DELDIR" : If My.Computer.FileSystem.DirectoryExists(itgt) Then My.Computer.FileSystem.DeleteDirectory(itgt, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    ' Renames happen only when the old copy exists and the new name is not already
                    ' taken; otherwise the row is dropped with no change.
                    Case "RENFILE" : If My.Computer.FileSystem.FileExists(isrc) And Not My.Computer.FileSystem.FileExists(itgt) Then My.Computer.FileSystem.RenameFile(isrc, My.Computer.FileSystem.GetName(itgt))
                    Case "RENDIR" : If My.Computer.FileSystem.DirectoryExists(isrc) And Not My.Computer.FileSystem.DirectoryExists(itgt) Then My.Computer.FileSystem.RenameDirectory(isrc, My.Computer.FileSystem.GetName(itgt))
                End Select
                dgv1(iInt).Rows.RemoveAt(0)
            Catch ex As Exception
                ' On any exception the failing row stays at the head and the drain stops, so it
                ' and every row behind it are retried on the next tick one second later.
                Exit Do
            End Try
        Loop
        ' Re-enabled only after the queue is empty or a failure stopped the drain.
        t1.Enabled = True
    End Sub
End Class
