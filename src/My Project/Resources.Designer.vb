Option Strict On
Option Explicit On

Namespace My.Resources

    'The program's images (blank placeholders), read through the resource manager.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("jalteTix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function Image(name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property okCheck() As Global.System.Drawing.Bitmap
            Get
                Return Image("okCheck")
            End Get
        End Property

        Friend ReadOnly Property Level_A() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_A")
            End Get
        End Property

        Friend ReadOnly Property Level_B() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_B")
            End Get
        End Property

        Friend ReadOnly Property Level_C() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_C")
            End Get
        End Property

        Friend ReadOnly Property Level_D() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_D")
            End Get
        End Property

        Friend ReadOnly Property Level_B_ani() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_B_ani")
            End Get
        End Property

        Friend ReadOnly Property Level_C_ani() As Global.System.Drawing.Bitmap
            Get
                Return Image("Level_C_ani")
            End Get
        End Property
    End Module
End Namespace
