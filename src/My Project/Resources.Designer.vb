Namespace My.Resources

    'Acesso aos recursos de My Project\Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("InstaladorCalmeDex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AlvaTo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlvaTo"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
