Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SC22.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  The connect button's image while connected.
        '''</summary>
        Friend ReadOnly Property PngCon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PngCon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  The connect button's image while disconnected.
        '''</summary>
        Friend ReadOnly Property PngDiscon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PngDiscon"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
