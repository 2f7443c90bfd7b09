Option Strict On
Option Explicit On


Namespace My.Resources

    ''' <summary>
    ''' Typed access to My Project\Resources.resx: the pictures of the lead-ratio presets.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GlassCarver.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _1010() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1010"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1090() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1090"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3030() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("3030"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3070() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("3070"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3367() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("3367"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _5050() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("5050"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9010() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("9010"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
