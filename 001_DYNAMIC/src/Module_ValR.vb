''' V A L Replace
Module Module_ValR
    ''' <summary>
    ''' Substitutes one string for another before calling Val. Val reads only the leading numeric
    ''' part, and text with no readable leading number yields 0.
    ''' </summary>
    Public Function ValR(ByVal Number As String) As Double
        Return Val(Replace(Number, ax.ir(&HFFE6), ax.ir(&HFFFD)))
    End Function

    ''' <summary>
    ''' Each typed numeric overload simply widens its argument to Double.
    ''' </summary>
    Public Function ValR(ByVal Number As Double) As Double
        Return Number
    End Function

    Public Function ValR(ByVal Number As Short) As Double
        Return Number
    End Function
    Public Function ValR(ByVal Number As Integer) As Double
        Return Number
    End Function
    Public Function ValR(ByVal Number As Long) As Double
        Return Number
    End Function
    Public Function ValR(ByVal Number As Single) As Double
        Return Number
    End Function
    ''' <summary>
    ''' Dispatches on the runtime type. Strings go through the text overload, and every listed
    ''' numeric type converts with CDbl. Anything else, including Nothing or a Boolean, returns 0.
    ''' </summary>
    Public Function ValR(ByVal Number As Object) As Double
        If TypeOf (Number) Is String Then
            Return ValR(CStr(Number))
        ElseIf TypeOf (Number) Is Double Then
            Return CDbl(Number)
        ElseIf TypeOf (Number) Is Byte OrElse
             TypeOf (Number) Is SByte OrElse
             TypeOf (Number) Is Short OrElse
             TypeOf (Number) Is UShort OrElse
             TypeOf (Number) Is Integer OrElse
             TypeOf (Number) Is UInteger OrElse
             TypeOf (Number) Is Long OrElse
             TypeOf (Number) Is ULong OrElse
             TypeOf (Number) Is Single OrElse
             TypeOf (Number) Is Decimal Then
            Return CDbl(Number)
        Else
            Return 0
        End If
    End Function

End Module
