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
                    resourceMan = New Global.System.Resources.ResourceManager("LibraryGlobal.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bing() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bing", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Busy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Busy", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property code() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("code", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Comment() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Comment", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comment_x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("comment_x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Compare() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Compare", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property databaseMerge() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("databaseMerge", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property databaseSave() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("databaseSave", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property doc2Export() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("doc2Export", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property doc2Import() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("doc2Import", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property doc5Export() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("doc5Export", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property doc5Import() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("doc5Import", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Earth() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Earth", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eMail() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("eMail", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property emailx16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("emailx16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Find() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fusion() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fusion", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GreenTag() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GreenTag", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImportBlueTag1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImportBlueTag1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImportGreenTag1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImportGreenTag1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Key() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Key", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LeftYellow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LeftYellow", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LeftYellowPlus() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LeftYellowPlus", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LoginPassword() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LoginPassword", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Preferences() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Preferences", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RedPin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RedPin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RightGreen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RightGreen", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RightGreenDouble() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RightGreenDouble", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RightGreenPlus() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RightGreenPlus", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectHand() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectHand", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SplitVertical() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitVertical", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sync() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sync", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tag() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tag", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Translatorx16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Translatorx16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Trash() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Trash", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Unlock() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Unlock", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property View() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Warning() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warning", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WordReference() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WordReference", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Yes() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Yes", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
