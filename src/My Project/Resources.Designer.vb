Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the resources in Resources.resx
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GoodLAN.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The about page, as RTF
        ''' </summary>
        Friend ReadOnly Property AboutPage() As String
            Get
                Return ResourceManager.GetString("AboutPage")
            End Get
        End Property

        Friend ReadOnly Property GLLogo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GLLogo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IconForm() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("IconForm"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
