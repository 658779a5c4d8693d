Imports System.Windows.Forms
Imports System.IO
Imports Dormeto.Translation


Module Module_Wrapper

    ''' <summary>
    ''' metodo traduttore
    ''' </summary>
    ''' <param name="v">riferimento ad un oggetto form</param>
    ''' <remarks></remarks>
    Public Sub Translate_TranslateForm(ByVal v As System.Windows.Forms.Form)

        ClassTranslate.Translate().translateForm(v)

    End Sub
    ''' <summary>
    ''' Torna il label relativo all'ID se è inferiore al numero totale 
    ''' delle righe lette nel file di testo
    ''' </summary>
    ''' <param name="Id"></param>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Lr(ByRef Id As Integer, Optional ByRef s As String = "") As String

        Lr = ClassTranslate.Translate().Lr(Id, s)


    End Function

    ''' <summary>
    ''' The extension test is case-insensitive, and help files other than CHM, PDF, DOC or DOCX open
    ''' nothing. ClassPub.HelpFile must not be Nothing here. Always returns 0.
    ''' </summary>
    Public Function HTMLHelpContextual(parent As Windows.Forms.Control, ByVal IDANCHOR As Long, Optional ByVal Topicname As String = "") As Integer

        Dim sTITOLO As String
        Dim FileHelpExt As String = Path.GetExtension(ClassPub.HelpFile).ToUpper


        Select Case FileHelpExt

            Case ".CHM"
                'Legge un argomento specifico
                Help.ShowHelp(parent, ClassPub.HelpFile, HelpNavigator.Topic Or HelpNavigator.KeywordIndex, CStr(IDANCHOR))

            Case ".PDF", ".DOC", ".DOCX"
                ' A positive IDANCHOR takes precedence over Topicname. With neither, the whole
                ' file opens without a search fragment.
                If IDANCHOR > 0 Then
                    sTITOLO = ClassPub.HelpFile & "#search='" & IDANCHOR & "'"
                ElseIf Len(Topicname) > 0 Then
                    sTITOLO = ClassPub.HelpFile & "#search='" & Topicname & "'"
                Else
                    sTITOLO = ClassPub.HelpFile
                End If


                Help.ShowHelpIndex(parent, sTITOLO)
        End Select

    End Function

    Public Function HTMLHelpGeneral(parent As Control) As Integer
        ' A blank help file path makes this a no-op.
        If String.IsNullOrWhiteSpace(ClassPub.HelpFile) Then Return 0

        If (Path.GetExtension(ClassPub.HelpFile).ToUpper = ".CHM") Then
            'SHOW HELP MANUAL
            Help.ShowHelp(parent, ClassPub.HelpFile)
            Return 0
        End If

        ' Non-CHM files open in their associated application, and launch failures are ignored.
        Try
            Process.Start(New ProcessStartInfo() With {.FileName = ClassPub.HelpFile, .UseShellExecute = True})
        Catch ex As Exception
        End Try

        Return 0

    End Function


End Module
