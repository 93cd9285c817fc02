Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FormB4.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        Friend ReadOnly Property Arrow_left2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_left2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrow_right2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_right2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Cancel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Del() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Del", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Execute() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Execute", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Data_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Data_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paper_Check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paper_Check", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
