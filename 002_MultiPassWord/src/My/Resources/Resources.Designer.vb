Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MultiPassWord.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Calendar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calendar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dial() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dial", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property html_page() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("html_page", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Key() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Key", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LogoSmall() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LogoSmall", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notepad() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notepad", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PasswordDB() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PasswordDB", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SplitHorizontal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitHorizontal", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SplitVertical() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitVertical", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Text() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Text", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
