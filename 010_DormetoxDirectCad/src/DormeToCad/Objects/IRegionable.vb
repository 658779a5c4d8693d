' Lets an object supply its shape as a System.Drawing Region.
Imports System.Drawing

Namespace DormeToCad.Objects
    Friend Interface IRegionable
        Function GetRegion() As Region
    End Interface
End Namespace
