Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images the menus, the toolbar and the dialogs' buttons use, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("FontRenamer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Background() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Background")
            End Get
        End Property

        Friend ReadOnly Property Button98x37() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Button98x37")
            End Get
        End Property

        Friend ReadOnly Property Close() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Close")
            End Get
        End Property

        Friend ReadOnly Property Copy() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Copy")
            End Get
        End Property

        Friend ReadOnly Property Copyall() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Copyall")
            End Get
        End Property

        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Delete")
            End Get
        End Property

        Friend ReadOnly Property DeleteLog() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DeleteLog")
            End Get
        End Property

        Friend ReadOnly Property DeleteXref() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DeleteXref")
            End Get
        End Property

        Friend ReadOnly Property ErrorLog() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ErrorLog")
            End Get
        End Property

        Friend ReadOnly Property ExpandSelect() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ExpandSelect")
            End Get
        End Property

        Friend ReadOnly Property ExpandSelectAlt() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ExpandSelectAlt")
            End Get
        End Property

        Friend ReadOnly Property FM() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("FM")
            End Get
        End Property

        Friend ReadOnly Property HelpContents() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("HelpContents")
            End Get
        End Property

        Friend ReadOnly Property HelpIndex() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("HelpIndex")
            End Get
        End Property

        Friend ReadOnly Property Hide() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Hide")
            End Get
        End Property

        Friend ReadOnly Property Info() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Info")
            End Get
        End Property

        Friend ReadOnly Property Listall() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Listall")
            End Get
        End Property

        Friend ReadOnly Property Moveall() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Moveall")
            End Get
        End Property

        Friend ReadOnly Property Options() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Options")
            End Get
        End Property

        Friend ReadOnly Property ProcessFolder() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ProcessFolder")
            End Get
        End Property

        Friend ReadOnly Property ProcessSel() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ProcessSel")
            End Get
        End Property

        Friend ReadOnly Property ProcessSub() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ProcessSub")
            End Get
        End Property

        Friend ReadOnly Property Properties() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Properties")
            End Get
        End Property

        Friend ReadOnly Property Refresh() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Refresh")
            End Get
        End Property

        Friend ReadOnly Property Rename() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Rename")
            End Get
        End Property

        Friend ReadOnly Property RenameAll() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("RenameAll")
            End Get
        End Property

        Friend ReadOnly Property Sample() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Sample")
            End Get
        End Property

        Friend ReadOnly Property Show() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Show")
            End Get
        End Property

        Friend ReadOnly Property TextFont() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("TextFont")
            End Get
        End Property

        Friend ReadOnly Property UnicodeFont() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("UnicodeFont")
            End Get
        End Property

        Friend ReadOnly Property Validate() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Validate")
            End Get
        End Property

        Friend ReadOnly Property ViewLog() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ViewLog")
            End Get
        End Property

        Friend ReadOnly Property ViewXref() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ViewXref")
            End Get
        End Property
    End Module
End Namespace
