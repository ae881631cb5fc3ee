Namespace My.Resources

    ''' <summary>
    ''' The program's resources, from My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private recursos As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If recursos Is Nothing Then
                    recursos = New Global.System.Resources.ResourceManager("Capturador.Resources", GetType(Resources).Assembly)
                End If
                Return recursos
            End Get
        End Property

        Friend ReadOnly Property logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
