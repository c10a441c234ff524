Namespace My.Resources

    ''' <summary>
    ''' The pictures in Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("KovskyAdvancedRUU.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property picModelIDReg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picModelIDReg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picModelIDCust() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picModelIDCust"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picModelIDTask29() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picModelIDTask29"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
