Namespace My

    ''' <summary>The program starts with FrmMain as its main form and ends when it closes.</summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FileBackup.FrmMain
        End Sub
    End Class
End Namespace
