Namespace My.Resources
    Friend Module Resources
        Private ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("GaldeRix.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property Logo_Fact_bmp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Logo_Fact_bmp"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
