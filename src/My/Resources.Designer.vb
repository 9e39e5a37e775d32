Namespace My.Resources
    ''' <summary>The program's resources (My/Resources.resx): the pictures of the newer main window.</summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("My.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property btnOrder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnOrder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property a1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("a1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aboutBckgr() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aboutBckgr"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FenlaRen32_bw() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FenlaRen32_bw"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
