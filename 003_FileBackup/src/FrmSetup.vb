''' <summary>
''' Edits the settings FrmMain reads beside the exe: fb1.ini (tim as "HHmm", hdat, tdir, runkind,
''' as key=value lines) and fb2.ini (one source folder a line).
''' </summary>
Public Class FrmSetup

    ''' <summary>
    ''' TXTRead gives "" for a missing file or key, so a first run shows blank boxes. UnMnyW turns a
    ''' blank or non-numeric runkind into 0, which selects the first item.
    ''' </summary>
    Private Sub FrmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim f1 As String = My.Application.Info.DirectoryPath & "\fb1.ini"
        Dim f2 As String = My.Application.Info.DirectoryPath & "\fb2.ini"
        TxtTim.Text = LCDLL.Class1.TXTRead(f1, "tim")
        TxtHdat.Text = LCDLL.Class1.TXTRead(f1, "hdat")
        TxtTdir.Text = LCDLL.Class1.TXTRead(f1, "tdir")
        CboRunKind.SelectedIndex = LCDLL.Class1.UnMnyW(LCDLL.Class1.TXTRead(f1, "runkind"))
        If My.Computer.FileSystem.FileExists(f2) Then
            TxtDirs.Text = My.Computer.FileSystem.ReadAllText(f2, System.Text.Encoding.Default)
        End If
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Overwrites fb1.ini in the key=value form that TXTRead reads back, with runkind stored as
        ' the list's index rather than its text.
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\fb1.ini", _
            "tim=" & TxtTim.Text & vbNewLine & "hdat=" & TxtHdat.Text & vbNewLine & _
            "tdir=" & TxtTdir.Text & vbNewLine & "runkind=" & CboRunKind.SelectedIndex & vbNewLine, False)
        ' Writes one folder per line, in the default code page that FrmSetup_Load reads it with.
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\fb2.ini", Join(TxtDirs.Lines, vbNewLine), False, System.Text.Encoding.Default)
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
