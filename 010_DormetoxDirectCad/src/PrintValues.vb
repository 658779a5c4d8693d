''' <summary>
''' Groups enums for drawing units, page orientation and drawing position, with a shared lookup
''' giving each unit's size in millimeters.
''' </summary>
Public Class PrintValues

    Sub New()
    End Sub

    Public Enum DrawMeasureUnits

        METERS

        DECIMETERS

        CENTIMETERS

        MILLIMETERS

        INCHES

        CUSTOM

    End Enum

    Public Enum PageOrientation

        PORTRAIT

        LANDSCAPE

    End Enum

    ''' <summary>
    ''' Defines drawing position on the page
    ''' </summary>

    Public Enum DrawingPosition

        CENTER

        STANDARD

    End Enum


    ''' <summary>
    ''' Returns how many millimeters one unit spans, so a length times this factor gives
    ''' millimeters; for example 2 INCHES times 25.4 gives 50.8.
    ''' </summary>
    Friend Shared Function GetConvVal(dmu As DrawMeasureUnits) As Single
        Select Case dmu
            Case DrawMeasureUnits.METERS
                Return 1000.0F
            Case DrawMeasureUnits.DECIMETERS
                Return 100.0F
            Case DrawMeasureUnits.CENTIMETERS
                Return 10.0F
            Case DrawMeasureUnits.MILLIMETERS
                Return 1.0F
            Case DrawMeasureUnits.INCHES
                Return 25.4F
            ' CUSTOM or any unlisted value gets -1, a negative factor that no listed unit returns.
            Case Else
                Return -1.0F
        End Select
    End Function


End Class
