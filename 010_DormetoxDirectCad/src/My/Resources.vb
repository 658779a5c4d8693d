' The images of this part whose resource file was missing: the 15-pixel info mark beside GCadPrint's page-list box.
Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property info15 As Bitmap
            Get
                Return New Bitmap(SystemIcons.Information.ToBitmap(), 15, 15)
            End Get
        End Property

        Friend ReadOnly Property info15Disabled As Bitmap
            Get
                Return CType(ToolStripRenderer.CreateDisabledImage(info15), Bitmap)
            End Get
        End Property
    End Module
End Namespace
