' Decides which licence edition the program runs as, and drives the activation, about and
' demo-notice windows around the shared LicenzaGPA_WP object. Most public methods call
' CheckUpdateUserCor on that object first and then read utilizzoFalsoUtente, so LicenzaGPA_WP must
' be assigned before any of them runs. VersioneGPA_WP maps that result to an EVersion, and
' VersioneDiprovaGPA_WP uses that value to block demo and trial use. LimiteSuperato keeps a use
' counter in the VB registry settings area. Private helpers derive an RC2 key from a password to
' encrypt and decrypt strings, and build random or fixed strings.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports RenbeRel

Public Class ClassRegistrazione

  ''' <summary>
  ''' Shared licence object read and changed by every licence method here; it is never created in
  ''' this class, so it must be set first.
  ''' </summary>
  Public Shared LicenzaGPA_WP As Class_WPActivation
  ''' <summary>
  ''' Set True by the activation window only when a trial has no countdown left, and set False when
  ''' the check returns 0.
  ''' </summary>
  Public Shared DEMO As Boolean


  ''' <summary>
  ''' The values are distinct powers of two (64 to 1024), so they could also be combined as flags.
  ''' </summary>
  Public Enum EVersion
    DEMO = 64
    BASIC = 128
    FULL = 256
    TRIAL = 512
    LITE = 1024
  End Enum

  Public Shared URLPATH As String = ax.ir(87063)


  ''' <summary>
  ''' With pr = "DE" this only counts a use and always returns False. With any other pr it reports
  ''' True when the licence data looks invalid and the stored counter is above 10. For example, 10
  ''' stored gives False and 11 gives True.
  ''' </summary>
  Public Shared Function LimiteSuperato(pr As String) As Boolean
    Dim utilizzoFalsoUtente As Short
    Dim trial As Boolean
    Dim destroy As Boolean
    ' utilizzoFalsoUtente is read after this call; any non-zero value counts as True in the If
    ' below.
    LicenzaGPA_WP.CheckUpdateUserCor("", utilizzoFalsoUtente, trial, destroy)

    Dim i As Integer
    ' The licence data is treated as invalid when the activation code is shorter than 3 characters
    ' or the email has no "@". Or evaluates both sides.
    Dim lic1 As Boolean = LicenzaGPA_WP.ActivationCode.Length < 3 Or Not LicenzaGPA_WP.Email.Contains("@")
    Dim bllimit = False
    If pr = "DE" Then
      'se licenza falsa
      If utilizzoFalsoUtente Then
        If lic1 Then
          ' Val turns a missing or non-numeric setting into 0, so the counter starts from 1.
          i = Val(GetSetting(ClassPub.Aggiornamenti.KeyReg, "GPA_WP", "limit", 0))
          i += 1
          SaveSetting(ClassPub.Aggiornamenti.KeyReg, "GPA_WP", "limit", i)
        End If
      End If
    Else
      If lic1 Then
        bllimit = (Val(GetSetting(ClassPub.Aggiornamenti.KeyReg, "GPA_WP", "limit", 0)) > 10)
      End If
    End If
    Return bllimit
  End Function

  ''' <summary>
  ''' Returns True, and shows a notice, only for DEMO or TRIAL; BASIC, FULL and LITE return False.
  ''' An empty or blank message is replaced by a default in the current language.
  ''' </summary>
  Public Shared Function VersioneDiprovaGPA_WP(messaggio As String) As Boolean
    Dim lingua As String
    lingua = Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage

    VersioneDiprovaGPA_WP = False

    Select Case VersioneGPA_WP()
      Case EVersion.DEMO, EVersion.TRIAL
        If String.IsNullOrWhiteSpace(messaggio) Then
          If lingua = "en" Then
            messaggio = "DEMO version, SaveAs function is disabled"
          ElseIf lingua = "fr-FR" Then
            messaggio = "Version démo, la fonction Enregistrer sous est désactivée"
          ElseIf lingua = "it" Then
            messaggio = "Versione DEMO, funzione Salva con nome Disabilitata"
          Else
            messaggio = "DEMO version, SaveAs function is disabled"
          End If
        End If
        DormetoNotification.Notifica(messaggio, 2500)
        VersioneDiprovaGPA_WP = True
    End Select

  End Function

  ''' <summary>
  ''' A result of 1 gives FULL; an active trial with a countdown above zero gives TRIAL; anything
  ''' else gives DEMO. BASIC and LITE are never returned here.
  ''' </summary>
  Public Shared Function VersioneGPA_WP() As EVersion
    Dim utilizzoFalsoUtente As Short
    Dim trial As Boolean
    Dim destroy As Boolean

    ' This call sits outside the Try, so an exception it raises reaches the caller instead of
    ' becoming TRIAL.
    LicenzaGPA_WP.CheckUpdateUserCor("", utilizzoFalsoUtente, trial, destroy)

    Try
      If utilizzoFalsoUtente = 1 Then
        VersioneGPA_WP = EVersion.FULL
        Exit Function
      End If

      If (LicenzaGPA_WP.trial And LicenzaGPA_WP.CountDown > 0) Then
        VersioneGPA_WP = EVersion.TRIAL
      Else
        VersioneGPA_WP = EVersion.DEMO
      End If
    Catch ex As Exception
      ' An error while reading trial or CountDown falls back to TRIAL, not DEMO.
      VersioneGPA_WP = EVersion.TRIAL
    End Try

  End Function

  ''' <summary>
  ''' Reverses CriptDes after Base64 decoding by the caller. Only arData.Length - 1 bytes are
  ''' decrypted, which leaves out the extra trailing byte that CriptDes appends.
  ''' </summary>
  Private Shared Function DecriptDes(ByVal arData() As Byte, ByVal PASSWORD As String) As String
    ' Mi serve qualcosa di grosso forse superiore al mio pwd quindi lo specifico
    Dim hexStr As String = ax.ir(88888)

    Dim CSP As New CspParameters(1, hexStr)

    ' crea oggetto PasswordDeriveBytes, seguendo l'eventuale CSP
    Dim sok As PasswordDeriveBytes = _
    New PasswordDeriveBytes(PASSWORD, Nothing, ax.ir(88941), 1, CSP)

    ' Crea la chiave e IV che verranno utilizzati nel Des
    Dim IV() As Byte = New Byte(7) {}
    ' Key size 0 lets the provider choose its default length. The 8-byte IV starts all zero and
    ' matches RC2's 64-bit block.
    Dim key() As Byte = sok.CryptDeriveKey(ax.ir(89778), ax.ir(89234), 0, IV)

    ' Crea il gestore di criptaggio
    Dim RC2 As System.Security.Cryptography.RC2 = System.Security.Cryptography.RC2.Create()
    ' Assegna chiave criptaggio allo stesso valore dell'expanded password
    RC2.Key = key
    RC2.IV = IV

    ' Crea il decoder 
    Dim objDESDecrypter As ICryptoTransform = RC2.CreateDecryptor()

    ' Il byte[] decriptato
    Dim arDecryptedData() As Byte = objDESDecrypter.TransformFinalBlock(arData, 0, arData.Length - 1)

    Return Encoding.ASCII.GetString(arDecryptedData)
  End Function

  ''' <summary>
  ''' Must use the same password, hash, algorithm names and zero IV as DecriptDes, or decryption
  ''' will fail or give other text.
  ''' </summary>
  Private Shared Function CriptDes(ByVal sSource As String, ByVal PASSWORD As String) As String
    ' Mi serve qualcosa di grosso forse superiore al mio pwd quindi lo specifico
    Dim hexStr As String = ax.ir(81937)

    Dim CSP As New CspParameters(1, hexStr)

    ' crea oggetto PasswordDeriveBytes, seguendo l'eventuale CSP
    Dim sok As PasswordDeriveBytes = _
    New PasswordDeriveBytes(PASSWORD, Nothing, ax.ir(85095), 1, CSP)

    ' Crea la chiave e IV, impostarle come array di byte e con la lunghezza CORRETTA!
    Dim IV() As Byte = New Byte(7) {}
    Dim key() As Byte = sok.CryptDeriveKey(ax.ir(85089), ax.ir(85117), 0, IV)

    ' Create a new RC2 object
    Dim DES As System.Security.Cryptography.RC2 = System.Security.Cryptography.RC2.Create()

    ' assegna chiave criptaggio allo stesso valore dell'expanded password
    DES.Key = key
    DES.IV = IV

    ' Crea l'oggetto con il criptaggio
    Dim objDESEncrypter As ICryptoTransform = DES.CreateEncryptor()

    Dim arData() As Byte = Encoding.ASCII.GetBytes(sSource)
    'se necessario (compatibiltà con versioni PHP bugrate) eseguire la conversione seguente
    'set padding
    ReDim Preserve arData(arData.Length + 0)
    Dim arCriptedData() As Byte = objDESEncrypter.TransformFinalBlock(arData, 0, arData.Length - 1)

    ' set padding
    ReDim Preserve arCriptedData(arCriptedData.Length)

    Return Convert.ToBase64String(arCriptedData)

  End Function

  ''' <summary>
  ''' Fills all 30 slots of flag(29) one character at a time and returns them as a 30-character
  ''' ASCII string.
  ''' </summary>
  Private Shared Function PTNK() As String
    Dim flag(29) As Byte
    Dim st As Integer = 0

    flag(st) = Asc("K")
    st += 1
    flag(st) = Asc("E")
    st += 1
    flag(st) = Asc("Y")
    st += 1
    flag(st) = Asc("_")
    st += 1
    flag(st) = Asc("P")
    st += 1
    flag(st) = Asc("L")
    st += 1
    flag(st) = Asc("A")
    st += 1
    flag(st) = Asc("C")
    st += 1
    flag(st) = Asc("E")
    st += 1
    flag(st) = Asc("H")
    st += 1
    flag(st) = Asc("O")
    st += 1
    flag(st) = Asc("L")
    st += 1
    flag(st) = Asc("D")
    st += 1
    flag(st) = Asc("E")
    st += 1
    flag(st) = Asc("R")
    st += 1
    flag(st) = Asc("_")
    st += 1
    flag(st) = Asc("0")
    st += 1
    flag(st) = Asc("1")
    st += 1
    flag(st) = Asc("2")
    st += 1
    flag(st) = Asc("3")
    st += 1
    flag(st) = Asc("4")
    st += 1
    flag(st) = Asc("5")
    st += 1
    flag(st) = Asc("6")
    st += 1
    flag(st) = Asc("7")
    st += 1
    flag(st) = Asc("8")
    st += 1
    flag(st) = Asc("9")
    st += 1
    flag(st) = Asc("A")
    st += 1
    flag(st) = Asc("B")
    st += 1
    flag(st) = Asc("C")
    st += 1
    flag(st) = Asc("D")
    st += 1
    Dim retKey As String = System.Text.Encoding.ASCII.GetString(flag)
    Return retKey
  End Function

  ''' <summary>
  ''' Builds the alphabet from a hidden string, its upper-case copy and a second hidden string. It
  ''' then picks lenght characters at random; zero or a negative length gives an empty string.
  ''' </summary>
  Private Shared Function CreateRandom(lenght As Integer) As String

    Randomize()

    Dim str As String = ax.ir(85129)
    str += UCase(str) & ax.ir(85166)
    Dim sb As String = ""

    Dim num As Single
    Dim i As Long
    For i = 1 To lenght
      ' Rnd is in [0, 1), so this gives a 1-based position from 1 to Len(str), as Mid needs. With
      ' 36 characters, Rnd = 0.999 gives Int(36.96) = 36.
      num = Int(Rnd() * Len(str) + 1)
      sb += Mid(str, num, 1)
    Next

    Return sb
  End Function

  ''' <summary>
  ''' ByRef lets a caller that passes an empty string get back the executable path that was used.
  ''' The normal path and a missing file return ""; only a runtime error returns the non-empty text
  ''' after the message box.
  ''' </summary>
  Public Shared Function AgeExe(Optional ByRef NomeFileEXE As String = "") As String
    On Error GoTo Exception

    AgeExe = ""
    Dim DATA As Date
    If Len(NomeFileEXE) = 0 Then NomeFileEXE = Application.ExecutablePath
    'estrae data del file
    If Not File.Exists(NomeFileEXE) Then Exit Function
    DATA = FileDateTime(NomeFileEXE)
    Dim delta = DateDiff(DateInterval.Day, DATA, Now())
    Return ""

Exception:
    MessageBox.Show(ax.ir(85178) & Environment.NewLine & ax.ir(85219) & Environment.NewLine & ax.ir(85262), ax.ir(85309), MessageBoxButtons.OK, MessageBoxIcon.Error)
    Return ax.ir(85301)
  End Function

  ''' <summary>
  ''' Hides licence information only when the check returns exactly 1 and a marker file named by a
  ''' hidden string exists in the startup folder.
  ''' </summary>
  Public Shared Function NascondiInfoLicenza() As Boolean
    Dim ascondi As Boolean = False
    Dim utilizzoFalsoUtente As Short
    Dim trial As Boolean
    Dim destroy As Boolean
    LicenzaGPA_WP.CheckUpdateUserCor("", utilizzoFalsoUtente, trial, destroy)
    If utilizzoFalsoUtente = 1 Then
      If File.Exists(Application.StartupPath & ax.ir(85342)) Then
        ascondi = True
      End If

    End If
    Return ascondi
  End Function

  Public Shared Sub MostraAbout()
    If NascondiInfoLicenza() Then
      Exit Sub
    End If

    LicenzaGPA_WP.ShowAbout(LicenzaGPA_WP, 1)
  End Sub


  ''' <summary>
  ''' An empty lng uses the current translation language. Of the listed cases, only the first
  ''' changes the texts; the others set the defaults again.
  ''' </summary>
  Public Shared Sub MostraFinestraAttivazioneGPA_WP(lng As String)
    Dim utilizzoFalsoUtente As Short
    Dim trial As Boolean
    Dim destroy As Boolean
    If lng.Length = 0 Then lng = Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage
    Dim flText As String = ax.ir(85333)
    Dim DemoText As String = ax.ir(85349)

    Select Case lng
      Case ax.ir(85383)
        flText = ax.ir(85403)
        DemoText = ax.ir(85411)
      Case ax.ir(85380)
        flText = ax.ir(85333)
        DemoText = ax.ir(85349)
      Case ax.ir(85377)
        flText = ax.ir(85333)
        DemoText = ax.ir(85349)
      Case ax.ir(85406)
        flText = ax.ir(85333)
        DemoText = ax.ir(85349)
    End Select

    ' The texts are already chosen at this point, but nothing is shown when licence information is
    ' hidden.
    If NascondiInfoLicenza() Then
      Exit Sub
    End If

    If LicenzaGPA_WP.trial Then
      LicenzaGPA_WP.trial = False
      ' -1 is passed into the check right after the trial flag is cleared, before the activation
      ' window opens.
      utilizzoFalsoUtente = -1
      LicenzaGPA_WP.CheckUpdateUserCor("", utilizzoFalsoUtente, trial, destroy)

    End If


    LicenzaGPA_WP.ShowWindowActivation(Application.ProductName, LicenzaGPA_WP)
    ' The countdown is taken straight after the window closes, before the check below can change
    ' trial.
    Dim count As Integer = LicenzaGPA_WP.CountDown
    LicenzaGPA_WP.CheckUpdateUserCor("", utilizzoFalsoUtente, trial, destroy)
    ' A result of 0 switches the object back to trial mode and clears DEMO, so the messages below
    ' depend on the count taken above.
    If utilizzoFalsoUtente = 0 Then
      LicenzaGPA_WP.trial = True
      DEMO = False
    End If

    If LicenzaGPA_WP.trial Then
      If count > 0 Then
        flText += ax.ir(94913) & count.ToString
        MessageBox.Show(flText, ax.ir(94939), MessageBoxButtons.OK, MessageBoxIcon.Information)
      Else
        DEMO = True
        MessageBox.Show(DemoText, ax.ir(94939), MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    End If
    ' Saved whenever the window was shown, even when the user stays on demo.
    ' The section and name are hidden strings: a blank one is not stored (as with My.Settings).
    If ClassPub.Aggiornamenti.KeySectionSettings <> "" And ax.ir(95013) <> "" Then SaveSetting(ClassPub.Aggiornamenti.KeyReg, ClassPub.Aggiornamenti.KeySectionSettings, ax.ir(95013), LicenzaGPA_WP.Email)
  End Sub


End Class
