Namespace My.Resources

    ''' <summary>
    ''' Typed access to the resources of My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Verify_Net_Test.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property silver_back() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("silver_back"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
