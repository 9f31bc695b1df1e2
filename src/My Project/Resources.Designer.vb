Namespace My.Resources
    ' Le risorse del programma: le immagini dell'anteprima e gli strumenti sis.jar e bmconv.exe.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Theme_Viewer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property loading() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("loading"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ora() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ora"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property camera() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("camera"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pinboard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pinboard"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Options() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Options"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Esci() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Esci"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sis() As Byte()
            Get
                Return CType(ResourceManager.GetObject("sis"), Byte())
            End Get
        End Property

        Friend ReadOnly Property bmconv() As Byte()
            Get
                Return CType(ResourceManager.GetObject("bmconv"), Byte())
            End Get
        End Property
    End Module
End Namespace
