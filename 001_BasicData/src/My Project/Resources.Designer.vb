Namespace My.Resources

    '''<summary>The strongly typed resources of My Project/Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("BasicData.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _119498475589498995button_red_benji_park_01_svg_thumb() As System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("119498475589498995button_red_benji_park_01_svg_thumb")
            End Get
        End Property

        Friend ReadOnly Property _1194984775760075334button_green_benji_park_01_svg_thumb() As System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("1194984775760075334button_green_benji_park_01_svg_thumb")
            End Get
        End Property
    End Module
End Namespace
