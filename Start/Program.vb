''' <summary>
''' The start of the screens, in place of the menu program that is not in the code base: loads
''' LCDLL's settings and runs the form named on the command line (e.g. FrmC72) as the main window.
''' </summary>
Public Module Program

    ' The libraries of screens, searched in this order.
    Private ReadOnly Parts As String() = {"FormA1", "FormB4", "FormC1", "FormC2"}

    ''' <summary>A new instance of the form of that name from whichever part holds it, or Nothing.</summary>
    Public Function CreateForm(ByVal name As String) As Form
        For Each part As String In Parts
            Dim asm As Reflection.Assembly
            Try
                asm = Reflection.Assembly.Load(part)
            Catch ex As IO.FileNotFoundException
                Continue For
            End Try
            Dim t As Type = asm.GetType(part & "." & name, False, True)
            If t IsNot Nothing Then Return CType(Activator.CreateInstance(t), Form)
        Next
        Return Nothing
    End Function

    <STAThread()>
    Public Sub Main(ByVal args As String())
        LCDLL.Class1.LoadSettings()
        Application.EnableVisualStyles()
        Dim f As Form = If(args.Length > 0, CreateForm(args(0)), Nothing)
        If f Is Nothing Then
            MsgBox("Usage: Start.exe <form name>, e.g. Start.exe FrmC72", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Application.Run(f)
    End Sub
End Module
