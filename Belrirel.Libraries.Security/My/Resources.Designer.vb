Option Strict On
Option Explicit On


Namespace My.Resources

    ''' <summary>
    ''' The images in My\Resources.resx, read through one ResourceManager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Belrirel.Libraries.Security.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BelrirelLogo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BelrirelLogo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DarkBlueBackground() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DarkBlueBackground"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Locked() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Locked"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Separator() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Separator"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Unlocked() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Unlocked"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
