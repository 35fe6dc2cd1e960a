Namespace My.Resources
    ''' <summary>
    ''' Typed access to the images in My Project/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Fragger.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property about1() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("about1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hard_drive() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("hard_drive"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property registry() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("registry"), Bitmap)
            End Get
        End Property
    End Module
End Namespace
