Imports Microsoft.VisualBasic.CompilerServices

Namespace DormeToCad.Objects
    ''' <summary>
    ''' No values are given, so members number from 0 in declaration order: ELinear is 0 and EPoint
    ''' 5. A field never set reads as ELinear.
    ''' </summary>
    Public Enum EnumQuoteType
        ''' <summary>
        ''' Quota lineare orizzontale
        ''' </summary>
        ELinear
        ''' <summary>
        ''' Quota orizzontale allineata
        ''' </summary>
        EAligned
        ''' <summary>
        ''' Quota angolare
        ''' </summary>
        EAngle
        ''' <summary>
        ''' Quota sul diametro
        ''' </summary>
        EDiameter
        ''' <summary>
        ''' Quota arco
        ''' </summary>
        EArc
        ''' <summary>
        ''' Simbo
        ''' </summary>
        EPoint
    End Enum

    ''' <summary>
    ''' ENone is 0, so an unset symbol means no symbol; inserting a member before ECircle renumbers
    ''' it.
    ''' </summary>
    Public Enum EnumQuoteSymbol
        ''' <summary>
        ''' Nessun simbolo
        ''' </summary>
        ENone
        ''' <summary>
        ''' Freccia
        ''' </summary>
        EArrow
        ''' <summary>
        ''' Linea
        ''' </summary>
        ELine
        ''' <summary>
        ''' Cerchio
        ''' </summary>
        ECircle
    End Enum

    ''' <summary>
    ''' ENone is 0 and EBoth 3; any stored or compared number depends on this order.
    ''' </summary>
    Public Enum EnumSymbolPos
        ''' <summary>
        ''' Nessun simbolo
        ''' </summary>
        ENone
        ''' <summary>
        ''' Simbo inizio
        ''' </summary>
        EP0
        ''' <summary>
        ''' Simbolo fine
        ''' </summary>
        EP1
        ''' <summary>
        ''' Entrambi
        ''' </summary>
        EBoth
    End Enum
End Namespace

Namespace DormeToCad.Objects
    Public Module ClassEnum
        ''' <summary>
        ''' Nested in a Module, this type can be named without the ClassEnum prefix wherever the
        ''' namespace is imported. EArc is 0 and EPrintToText 11.
        ''' </summary>
        Public Enum EnumObjectType
            ''' <summary>
            ''' Arco
            ''' </summary>
            EArc
            ''' <summary>
            ''' Cerchio
            ''' </summary>
            ECircle
            ''' <summary>
            ''' Quotatura
            ''' </summary>
            EDim
            ''' <summary>
            ''' Linea
            ''' </summary>
            ELine
            ''' <summary>
            ''' Poligonale o polilinea
            ''' </summary>
            EPolygon
            ''' <summary>
            ''' Reettangolo
            ''' </summary>
            ERectangle
            ''' <summary>
            ''' Testo
            ''' </summary>
            EText
            ''' <summary>
            ''' Punto
            ''' </summary>
            EPoint
            ''' <summary>
            ''' Freccia
            ''' </summary>
            EArrow
            ''' <summary>
            ''' Immagine
            ''' </summary>
            EImage
            ''' <summary>
            ''' Spline
            ''' </summary>
            EBezier
            ''' <summary>
            ''' Testo stampabile
            ''' </summary>
            EPrintToText
            ''' <summary>
            ''' EPool is 12 and ERegion 13; kinds added after them leave existing numbers unchanged.
            ''' </summary>
            EPool
            ERegion
        End Enum

        ''' <summary>
        ''' T_Spline is 0, so an unset curve kind defaults to it.
        ''' </summary>
        Public Enum EnumBezierType
            ''' <summary>
            ''' Tipo spline per disegnare mediante il Casteljau punto su punti
            ''' </summary>
            T_Spline
            ''' <summary>
            ''' Tipo spline per calcolare come la B-Spline
            ''' </summary>
            C_Spline
            ''' <summary>
            ''' Spline B-splin alla Forsey-Bartels
            ''' </summary>
            B_Spline
            ''' <summary>
            ''' Bezier Americana
            ''' </summary>
            BezierA
            ''' <summary>
            ''' Bezier Passali (in realt la bezier americana ma fatta bene) 
            ''' </summary>
            BezierP
            ''' <summary>
            ''' Implementazione Framework (BETA)
            ''' </summary>
            NetFramework
        End Enum

        ''' <summary>
        ''' LineStyleSolid is 0 and is the default of an unset style.
        ''' </summary>
        Public Enum EnumLineStyle
            ''' <summary>
            ''' Stile linea continuo
            ''' </summary>
            LineStyleSolid
            ''' <summary>
            ''' Stile A-A-A-A-A-A-A-A-A-A-A
            ''' </summary>
            LineStyleDashDash
            ''' <summary>
            ''' Stile .  .  .  .  .  .  .  .  .  .  .  .
            ''' </summary>
            LineStyleDotDot
        End Enum

        Public Enum EnumFill
            None
            Color
            Bitmap
            Gradient
            Hatch
        End Enum
    End Module
End Namespace
