Option Strict On
Option Explicit On

Namespace My.Resources

    'The menu and toolbar images and the sign-in background (blank placeholders).
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("NorneZo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property TorneRexLogin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TorneRexLogin"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property New_document() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("New_document"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Print() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pinion() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pinion"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Person() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Person"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Exit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Exit"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Redo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Redo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cut"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Text() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Text"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Find() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Comment() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Comment"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Upload() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Upload"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Trash() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Trash"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help_book() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help_book"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hint() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hint"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_group() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_group"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Shopping_cart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Shopping_cart"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sync() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sync"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
