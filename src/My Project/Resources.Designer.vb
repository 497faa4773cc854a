Namespace My.Resources

    'The skin images of the Updater window, read from Resources.resx.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Auto_Updater.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Title_BG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Title_BG"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bottom_BG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bottom_BG"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bot_LeftNew() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bot_LeftNew"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bot_Right() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bot_Right"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cnt_Right() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cnt_Right"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cnt_Left() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cnt_Left"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Title_TopLeft() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Title_TopLeft"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Title_TopRight() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Title_TopRight"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
