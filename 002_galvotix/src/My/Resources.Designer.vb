Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the images in Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("galvotix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property connect_creating() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connect_creating"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property connect_established() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connect_established"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property connect_no() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connect_no"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
