' The program's own hidden-string lookups (their module is missing): each returns String.Empty for every id.
Friend Module ax
    Friend Function ir(n As Integer) As String
        Return String.Empty
    End Function
End Module

Friend NotInheritable Class StringResources
    Friend Shared Function Decode(n As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class EncodedStrings
    Friend Shared Function Decode(n As Integer) As String
        Return String.Empty
    End Function
End Class

Partial Module Module_Report
    Private Const Tr1 As String = "", Tr17 As String = "", Tr31 As String = "", Tr34 As String = "", Tr39 As String = "", Tr40 As String = "", Tr41 As String = "", Tr42 As String = "",
        Tr44 As String = "", Tr47 As String = "", Tr48 As String = "", Tr82 As String = "", Tr84 As String = "", Tr85 As String = "", Tr92 As String = "", Tr98 As String = "",
        Tr99 As String = "", Tr101 As String = "", Tr102 As String = "", Tr103 As String = "", Tr104 As String = "", Tr105 As String = "", Tr107 As String = "", Tr108 As String = "",
        Tr109 As String = "", Tr111 As String = "", Tr112 As String = "", Tr113 As String = "", Tr115 As String = "", Tr116 As String = "", Tr117 As String = "", Tr118 As String = "",
        Tr119 As String = "", Tr120 As String = "", Tr126 As String = "", Tr127 As String = "", Tr128 As String = "", Tr129 As String = "", Tr132 As String = "", Tr148 As String = "",
        Tr151 As String = "", Tr152 As String = "", Tr169 As String = "", Tr173 As String = "", Tr174 As String = "", Tr176 As String = "", Tr181 As String = ""
End Module

Partial Class FRM_CLASSIFICAZIONE
    Private Shared Function L(n As String) As String
        Return String.Empty
    End Function
End Class

Partial Class FRM_Correlazioni
    Private Shared Function s(n As Integer) As String
        Return String.Empty
    End Function
End Class

Partial Class FRM_ColorLitologia1
    Private Shared Function TRt(n As Integer) As String
        Return String.Empty
    End Function
End Class

Partial Class Frm_Strati
    Private Const DEFAULT_PRESET_GRAPHIC As String = "", PRESET_GRAPHIC As String = "", PRESET_GRAPHIC1 As String = "", PRESET_PRESSIOMETER As String = "",
        DESC As String = ""
    Private Shared Function getLiteral(n As Integer) As String
        Return String.Empty
    End Function
End Class

Partial Class USC_PREFER
    Private Shared Function translateForms(n As Integer) As String
        Return String.Empty
    End Function
    Private Shared Function translateNotForm(n As Integer) As String
        Return String.Empty
    End Function
End Class
