Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The ribbon's images, from Resources.resx: blank placeholders of ribbon-button size.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WordJSVR2007.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property addin_01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("addin_01"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property addin_03() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("addin_03"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property addin_04() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("addin_04"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
