' The About box images (My.Resources.Resources.X): small PNG files embedded from Resources\X.png.
Namespace My.Resources
    Friend Module Resources
        Private Function Png(ByVal name As String) As Bitmap
            Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("RenbeRel." & name & ".png"))
        End Function

        Friend ReadOnly Property alert As Bitmap
            Get
                Return Png("alert")
            End Get
        End Property

        Friend ReadOnly Property check_mark_icon_32 As Bitmap
            Get
                Return Png("check_mark_icon_32")
            End Get
        End Property

        Friend ReadOnly Property update As Bitmap
            Get
                Return Png("update")
            End Get
        End Property

        Friend ReadOnly Property dormeto_logo_b As Bitmap
            Get
                Return Png("dormeto_logo_b")
            End Get
        End Property
    End Module
End Namespace
