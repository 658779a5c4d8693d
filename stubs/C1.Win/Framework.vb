' Stand-in for the ComponentOne C1.Framework library: the bitmap icon and icon set used by ribbon items.
Imports System.Collections.ObjectModel

Namespace C1.Framework

    Public Enum ShowAsMonochrome
        Never
        Auto
        Always
    End Enum

    Public Enum AutoSizeElement
        None
        Width
        Height
        Both
    End Enum

    ''' <summary>An image of a given size, kept in an item's IconSet.</summary>
    Public Class C1BitmapIcon
        Public Sub New(name As String, size As Size, color As Color, image As Image)
            Me.Name = name
            Me.Size = size
            Me.Color = color
            Me.Image = image
        End Sub
        Public Property Name As String
        Public Property Size As Size
        Public Property Color As Color
        Public Property Image As Image
        Public Property ShowAsMonochrome As ShowAsMonochrome = ShowAsMonochrome.Never
    End Class

    ''' <summary>The icons of one item; the one nearest the wanted size is shown.</summary>
    Public Class C1IconSet
        Inherits Collection(Of C1BitmapIcon)

        Friend Event Changed As EventHandler

        Protected Overrides Sub InsertItem(index As Integer, item As C1BitmapIcon)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As C1BitmapIcon)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function GetImage(side As Integer) As Image
            Dim best As C1BitmapIcon = Nothing
            For Each ic As C1BitmapIcon In Me
                If ic.Image Is Nothing Then Continue For
                If best Is Nothing OrElse Math.Abs(ic.Size.Width - side) < Math.Abs(best.Size.Width - side) Then best = ic
            Next
            Return If(best Is Nothing, Nothing, best.Image)
        End Function
    End Class

End Namespace
