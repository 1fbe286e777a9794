Namespace My.Resources

    ''' <summary>
    ''' Typed access to My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TorreVo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ExportToFile() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExportToFile"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filter2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filter2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
