' Přístup k obrázkům v Resources.resx (obrázek FrmSplash). Obrázek je prázdná zástupná bitmapa.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("UI.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property splash() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("splash"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
