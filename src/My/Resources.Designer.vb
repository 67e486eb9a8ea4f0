Option Strict On
Option Explicit On

Namespace My.Resources

    'The project's resources from Resources.resx, as My.Resources.Resources.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property LOGO2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LOGO2"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
