Namespace My.Resources

    '''<summary>The images of FormA1's screens (blank placeholders: the art was not shipped).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("FormA1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Data_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Add", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Edit", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Del() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Del", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_SaveAs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_SaveAs", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Printer", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Search", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zoom_In() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zoom_In", Culture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
