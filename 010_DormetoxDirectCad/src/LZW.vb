#Region "Support Classes"
'List class
Friend Class IntList
    Private m_Items() As Integer
    Private m_Count As Integer
    '
    ' Summary:
    '     Gets the number of indicies used in the array
    Public ReadOnly Property Count() As Integer
        Get
            Return m_Count
        End Get
    End Property 'Count
    '
    ' Summary:
    '     Gets a specific index in the array
    '
    ' Parameters:
    '   index:
    '     The index in the array to get
    Default Public ReadOnly Property Item(ByVal index As Integer) As Integer
        Get
            Return m_Items(index)
        End Get
    End Property

    ' Create -- Constructs a list
    Sub New()
        ' reserve some ammount of space
        ReDim m_Items(15)
    End Sub 'Create
    '
    ' Summary:
    '     Adds a new value
    Public Function Add(ByVal value As Integer) As Integer
        If m_Count = m_Items.Length Then
            Dim grown As Integer() = New Integer(m_Count * 2 - 1) {}
            Array.Copy(m_Items, 0, grown, 0, m_Count)
            m_Items = grown
        End If
        m_Items(m_Count) = value
        Dim num As Integer = m_Count
        m_Count = num + 1
        Return num
    End Function 'Add
    '
    ' Summary:
    '     Retrieve the list as an array
    Public Function ToArray() As Integer()
        Dim result As Integer() = New Integer(m_Count - 1) {}
        Array.Copy(m_Items, 0, result, 0, m_Count)
        Return result
    End Function

End Class 'IntList

'Tree node structure
Friend NotInheritable Class TreeNode2
    Friend IsRed As Boolean
    Friend Symbol As UInt16
    Friend Left As TreeNode2
    Friend Right As TreeNode2
End Class 'TreeNode2
'Pair of tree nodes
Friend NotInheritable Class NodePair
    Friend First As TreeNode2
    Friend Second As TreeNode2
End Class 'NodePair


#End Region 'Support Classes
