Namespace My.Resources

    '''<summary>
    '''  The two helper programs that the window writes beside itself and starts (Files.resx).
    '''</summary>
    Friend Module Files

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ROMTools.Files", GetType(Files).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property RecMod() As Byte()
            Get
                Return CType(ResourceManager.GetObject("RecMod"), Byte())
            End Get
        End Property

        Friend ReadOnly Property reversmode() As Byte()
            Get
                Return CType(ResourceManager.GetObject("reversmode"), Byte())
            End Get
        End Property
    End Module
End Namespace
