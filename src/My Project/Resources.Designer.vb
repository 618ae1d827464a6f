Namespace My.Resources
    ' Strongly typed access to "My Project/Resources.resx", as Visual Studio writes it.
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("W7NPC.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property DeveloperIcon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeveloperIcon"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SetACL32() As Byte()
            Get
                Return CType(ResourceManager.GetObject("SetACL32"), Byte())
            End Get
        End Property

        Friend ReadOnly Property SetACL64() As Byte()
            Get
                Return CType(ResourceManager.GetObject("SetACL64"), Byte())
            End Get
        End Property
    End Module
End Namespace
