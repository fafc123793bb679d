Namespace My.Resources

    '''<summary>
    '''  The project's pictures, read from My Project\Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Mojimake.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>The colour palette that Iromenu shows.</summary>
        Friend ReadOnly Property iron() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("iron"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>The title picture that PictureBox2 shows while the fonts load.</summary>
        Friend ReadOnly Property mmtitle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mmtitle"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>The first picture in PictureBox1.</summary>
        Friend ReadOnly Property mojigazou() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mojigazou"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
