Option Strict On
Option Explicit On


Namespace My.Resources

    ''' <summary>
    ''' The program's images, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Built on the first read of ResourceManager and kept for every later lookup.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name PolyScheduler.Resources must match the resources embedded in
                    ' this assembly; if none are found there, GetObject throws
                    ' MissingManifestResourceException rather than returning Nothing.
                    resourceMan = New Global.System.Resources.ResourceManager("PolyScheduler.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property service_pause16_h() As Global.System.Drawing.Bitmap
            Get
                ' GetObject gives Nothing for a name it doesn't hold, and CType passes Nothing
                ' through, so a misspelt name here yields Nothing rather than an exception. An
                ' entry that is not a Bitmap throws InvalidCastException. The other image
                ' properties work the same way.
                Return CType(ResourceManager.GetObject("service_pause16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property service_start16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("service_start16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property about16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("about16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property preferences16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("preferences16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property exit16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Go() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Go"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open16_h() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open16_h"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
