Namespace My.Resources

    ' Strongly typed access to the images in Resources.resx
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DateCalc.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property calAPPT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calAPPT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calendar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calendar"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_over() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_over"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("help"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property undo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("undo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property user() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("user"), System.Drawing.Icon)
            End Get
        End Property

    End Module

End Namespace
