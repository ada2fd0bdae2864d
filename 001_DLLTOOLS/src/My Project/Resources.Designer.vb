' Přístup k obrázkům v Resources.resx (ikony FrmMsgBox). Obrázky jsou prázdné zástupné bitmapy.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("DLLTOOLS.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icook() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icook"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoerr() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icoerr"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoinfo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icoinfo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoquestion() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icoquestion"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoinput() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icoinput"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icoalert() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icoalert"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
