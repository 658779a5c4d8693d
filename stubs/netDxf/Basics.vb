' Stand-in for the netDxf library (not served by any registry here): points, colours, version, styles.
Imports System.Drawing

Namespace netDxf
    Public Structure Vector2
        Public X As Double, Y As Double
        Public Sub New(x As Double, y As Double)
            Me.X = x : Me.Y = y
        End Sub
    End Structure

    Public Structure Vector3
        Public X As Double, Y As Double, Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
    End Structure

    ''' <summary>An AutoCAD colour index (62) or, when IsTrueColor, a 24-bit colour (420).</summary>
    Public Class AciColor
        Private Shared ReadOnly Basic() As Color = {Color.Black, Color.Red, Color.Yellow, Color.Lime, Color.Cyan, Color.Blue, Color.Magenta, Color.Black, Color.Gray, Color.Silver}
        Public Index As Short = 7
        Public IsTrueColor As Boolean
        Public R As Byte, G As Byte, B As Byte
        ''' <summary>Index 7: drawn black on a light sheet.</summary>
        Public Shared ReadOnly Property [Default] As AciColor
            Get
                Return New AciColor With {.Index = 7}
            End Get
        End Property
        Public Sub New()
        End Sub
        Public Sub New(r As Byte, g As Byte, b As Byte)
            Me.R = r : Me.G = g : Me.B = b : IsTrueColor = True
        End Sub
        Public Function ToColor() As Color
            If IsTrueColor Then Return Color.FromArgb(R, G, B)
            Return If(Index >= 0 AndAlso Index < Basic.Length, Basic(Index), Color.Black)
        End Function
    End Class
End Namespace

Namespace netDxf.Header
    ''' <summary>Value = number of the $ACADVER code less 1000 (AC1032 = 32), so versions compare in release order.</summary>
    Public Enum DxfVersion
        Unknown = 0
        AutoCad12 = 9
        AutoCad2000 = 15
        AutoCad2004 = 18
        AutoCad2007 = 21
        AutoCad2010 = 24
        AutoCad2013 = 27
        AutoCad2018 = 32
    End Enum
End Namespace

Namespace netDxf.Tables
    Public Class TextStyle
        Public Name As String
        Public Property FontFamilyName As String = "Arial"
        ''' <summary>Fixed text height; 0 leaves the height to each text.</summary>
        Public Property Height As Double
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DimensionStyle
        Public Name As String
        Public Property TextHeight As Double = 2.5
        Public Property ArrowSize As Double = 2.5
        Public Property TextStyle As New TextStyle("Standard")
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
