Namespace My.Resources

    ' The project's resources: the program icons shown by AboutBox and SplashScreen.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Learnhelper.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Icon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Icon"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IconWinter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconWinter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
