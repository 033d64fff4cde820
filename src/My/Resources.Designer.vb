Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's resources (My/Resources.resx), read through a ResourceManager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Minibar.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The user manual, written to DIR_Data at start.
        ''' </summary>
        Friend ReadOnly Property Minibar_Manual() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Minibar_Manual"), Byte())
            End Get
        End Property
    End Module
End Namespace
