Namespace My.Resources

    '''<summary>Strongly typed access to the images in Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Magacinsko.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Bitmap5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bitmap5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property greska() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("greska"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gotovo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gotovo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property magacinskoPrijava() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magacinskoPrijava"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
