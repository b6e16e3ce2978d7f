Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MessagesEditor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Remplace la propriété CurrentUICulture du thread actuel pour toutes
        '  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property application_osx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("application_osx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property IxneZa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IxneZa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property BLQsoftware() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BLQsoftware", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LogoSmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LogoSmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property cancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cancel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property comment_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comment_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property database_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property database_add_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_add_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property database_display_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_display_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property database_export_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_export_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property database_stop_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_stop_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property databaseMark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("databaseMark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property IcoHelp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IcoHelp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property IcoInfo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IcoInfo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LabelsMessagesDB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LabelsMessagesDB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une chaîne localisée.
        '</summary>
        Friend ReadOnly Property languageboard() As String
            Get
                Return ResourceManager.GetString("languageboard", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Microsoft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property MsgEditor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MsgEditor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Paypalx16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paypalx16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Sync() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sync", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une chaîne localisée.
        '</summary>
        Friend ReadOnly Property topboard() As String
            Get
                Return ResourceManager.GetString("topboard", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property TurnOff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TurnOff", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property windows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("windows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
