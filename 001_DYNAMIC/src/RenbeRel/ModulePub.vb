Imports DYNAMIC
Imports System.IO
Imports System.IO.File
Namespace Global.RenbeRel
Module ModulePub

    ''' <summary>
    ''' WinINet values for the access type or flags of the declarations below; &amp;H80000000 sets
    ''' only the top bit, so as a signed Integer INTERNET_FLAG_RELOAD equals -2147483648.
    ''' </summary>
    Public Const INTERNET_OPEN_TYPE_PRECONFIG As Short = 0
    Public Const INTERNET_FLAG_RELOAD As Integer = &H80000000
    Public Const INTERNET_FLAG_KEEP_CONNECTION As Integer = &H400000
    Public Const INTERNET_FLAG_NO_CACHE_WRITE As Integer = &H4000000

    ''' <summary>
    ''' Shared string table filled by LoadResourcesFromFile or LoadResourcesFromDictionary and read
    ''' by Lr; entries live at Res(1) to Res(Count) and Res(0) is never written, so each loader
    ''' replaces what the other stored.
    ''' </summary>
    Public ResFile As ResourceType
    Public Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA" (ByVal lpszAgent As String, ByVal dwAccessType As Integer, ByVal lpszProxyName As String, ByVal lpszProxyBypass As String, ByVal dwFlags As Integer) As Integer
    Public Declare Function InternetOpenUrl Lib "wininet.dll" Alias "InternetOpenUrlA" (ByVal hInet As Integer, ByVal lpszUrl As String, ByVal lpszHeaders As String, ByVal dwHeadersLength As Integer, ByVal dwFlags As Integer, ByVal dwContext As Integer) As Integer
    Public Declare Function InternetCloseHandle Lib "wininet.dll" (ByVal hInet As Integer) As Integer

    ''' <summary>
    ''' Fills ResFile from Lang.LNG beside the executable. Each line is split on ';' and column 0 is
    ''' the numeric ID. The first line is a header, and the column whose name matches llanguage
    ''' (ignoring case) picks the text column; without a match, column 2 is used. The function
    ''' returns True in every case, and a missing file leaves Count at 0.
    ''' </summary>
    Public Function LoadResourcesFromFile(ByRef llanguage As String) As Boolean
        ' Every runtime error is skipped and the next statement runs, so a line with more than 11
        ' fields, or a file over 200 lines, loses whatever falls outside the lines array instead
        ' of stopping the load.
        On Error Resume Next

        Dim i As Integer
        Dim w As Short
        Dim url As String
        Dim buf() As String
        Dim c As Short
        ' Rows 1 to 200 receive file lines and columns 0 to 10 receive their fields; row 0 stays
        ' empty because w is raised before each store, and unfilled cells stay Nothing.
        Dim lines(200, 10) As String
        Dim target As Short
        ' url first holds the file path and is then reused as the buffer for each line read.
        url = My.Application.Info.DirectoryPath & "\Lang.LNG"
        ResFile.Count = 0
        w = 0
        target = 2
        If FileExists(url) Then
            FileOpen(1, url, OpenMode.Input)
            While Not EOF(1)
                w = w + 1
                url = LineInput(1)
                ' Split keeps empty fields, so "12;Yes;;" yields four entries and column 2 becomes
                ' an empty string rather than Nothing.
                buf = Split(url, ";")
                For c = 0 To UBound(buf)
                    lines(w, c) = CStr(buf(c))
                Next
            End While
            FileClose(1)
            ' Searches header columns 1 to 10; for a header "ID;ENG;ITA" and llanguage "ita",
            ' UCase turns both into "ITA" and target becomes 2.
            For i = 1 To UBound(lines, 2)
                If UCase(lines(1, i)) = UCase(llanguage) Then
                    target = i
                    Exit For
                End If
            Next

        End If


        ' Count includes the header row, so Res(1) holds the header with ID Val("ID") = 0, which
        ' Lr never matches because it returns early for IDs of 0 or less.
        ResFile.Count = w
        ' Indices 0 to Count exist after this; with an empty or missing file Count is 0 and only
        ' the unused slot 0 remains.
        ReDim Preserve ResFile.Res(ResFile.Count)
        For i = 1 To ResFile.Count
            ' Val reads the leading number of the field, so a non-numeric ID becomes 0 and is
            ' never found by Lr.
            ResFile.Res(i).ID = Val(lines(i, 0))
            ' A line with fewer fields than target leaves this Value as Nothing, which makes Lr
            ' fall back to its default text.
            ResFile.Res(i).Value = lines(i, target)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Returns the trimmed text stored for ID. It returns substring unchanged when ID is 0 or less,
    ''' when no entry has that ID, or when the entry's Value is Nothing; an empty Value is not
    ''' Nothing, so it yields "" rather than the default.
    ''' </summary>
    Public Function Lr(ID As Integer, Optional ByRef substring As String = "") As String
        On Error Resume Next
        Dim X As Short
        If ID <= 0 Then
            Lr = substring
            Exit Function
        End If
        Lr = substring
        ' Linear scan over the filled entries; with duplicate IDs the first one wins, since the
        ' loop exits on the first match.
        For X = 1 To ResFile.Count
            If ResFile.Res(X).ID = ID Then
                If ResFile.Res(X).Value IsNot Nothing Then Lr = Trim(ResFile.Res(X).Value)
                Exit For
            End If
        Next 'X For

    End Function
    ''' <summary>
    ''' Built-in language table; item 0 is the header naming the column order, and each later item
    ''' is an ID followed by one text per language.
    ''' </summary>
    Public LngDictionary As List(Of String)
    ''' <summary>
    ''' Builds LngDictionary and loads one of its columns into ResFile in the same shape as
    ''' LoadResourcesFromFile. Because Lng is ByRef and reassigned, the caller's variable comes back
    ''' upper-cased.
    ''' </summary>
    Public Sub LoadResourcesFromDictionary(ByRef Lng As String)
        Lng = Lng.ToUpper
        LngDictionary = New List(Of String)


        ' Column indexes follow this header: 1 ENG, 2 ITA, 3 FRA, 5 DEU, which are the values
        ' chosen for dvar below.
        LngDictionary.Add("ID;ENG;ITA;FRA;SPA;DEU;POR;CHN;GRA;RUS;UKR;TUR")
        LngDictionary.Add("625;Check Info;Controllo licenze;Vérifier les licences;;;Überprüfen Lizenzen;; ; ; ; ")
        LngDictionary.Add("626;Check & Update License;Controlla e aggiorna licenze;Vérifier et mettre à jour les licences;;;Überprüfen und Updaten der Lizenzen;;;;;")
        LngDictionary.Add("5037;Hardware;Hardware;Hardware;;;Hardware;;;")
        LngDictionary.Add("5038;Software;Software;Software;;;Software;;;")
        LngDictionary.Add("2857;Program starting. Please wait...;Programma in avvio. Attendere prego...;;;Programm start. Bitte warten Sie...;;"
                          )
        LngDictionary.Add("2858;Transfer starting. Please wait...;Trasferimento in avvio. Attendere prego...;;;Berechnung starten. Bitte warten…;;"
                          )
        LngDictionary.Add("2859;Insert the serial number of your product here&;Inserire qui il numero della vostra licenza &;;;Hier geben Sie bitte Ihre Seriennummer ein.;;")
        LngDictionary.Add("84606;How to Activate the Program&;Commento della DORMETO WEBPAY&;;;Wie Sie Ihr Programm freischalten können.&;;")
        LngDictionary.Add("84634;How to activate the program via Internet&;Commento aggiuntivo a Ordine&;;;Aktivierung Ihres Programms über das Internet.&;;")
        LngDictionary.Add("84713;Transfer starting. Please wait...;Trasferimento in avvio. Attendere prego...;;;Übertrag wird gemacht.Bitte warten.;;")
        LngDictionary.Add("84738;The PC is not connected to Internet?&;Il PC non è connesso ad Internet?&;;;Sind Sie nicht mit dem Internet verbunden?&;;")
        LngDictionary.Add("84771;The computer is not connected to Internet or the site www.vendor.example is not available.&;Il PC non è connesso ad Internet o il sito www.vendor.example non è raggiungile.;;;Ihr PC ist nicht mit dem I. verbunden oder unsere Seite www.vendor.example ist zur Zeit nicht erreichbar.&;;")
        LngDictionary.Add("84978;Please try using the WebPay for Offline activating. &;Qui potrete scaricare il manuale. Suggeriamo intanto di provare dalla WebPay la via offline&;;;Versuchen Sie bitte den Offline Weg auf DormetoWebPay. Sie finden die Anleitung unten :-)&;;")
        LngDictionary.Add("84106;Contact Us&;Contattateci&;;;Kontakt&;;")
        LngDictionary.Add("85821;Update Info&;Update Info&;Etat de votre update&;;Update Info&;;")
        LngDictionary.Add("85950;Cannot Find Order&;Impossibile trovare l'ordine&;Impossible de voir votre commande&;;Cannot Find Order&;;")
        LngDictionary.Add("85008;There must have been an error connecting to the resource.&;Deve esserci stato un errore connessione alla risorsa.&;Erreur de connexion à la ressource.&;;Es muss ein fehler bei der Verbindung zum Server aufgetreten sein.&;;")
        LngDictionary.Add("95089;Computer Code&;Codice pc&;Code de l'ordinateur&;;Computer Code&;;")
        LngDictionary.Add("94264;Animate&;Animate&;Animer&;;Animate&;;")
        LngDictionary.Add("94324;Start Program&;Avvi programma&;Démarrer le programme&;;Start Program&;;")
        LngDictionary.Add("94506;Insert Activation Code&;Inserisci codice di attiv.&;Entrer le code d'activation&;;Insert Activation Code&;;")
        LngDictionary.Add("94620;Exit Animation&;Esci da animazione&;Sortir de l'animation&;;Exit Animation&;;")
        LngDictionary.Add("94705;Lock/Unlock&;Lock/Unlock&;Vérouiller/dévérrouiller&;;Lock/Unlock&;;")
        LngDictionary.Add("95771;Click this button to start program.&;Clicca questo bottone per iniziare il programma.&;Cliquer le bouton pour démarrer le programme.&;;Click this button to start program.&;;")
        LngDictionary.Add("95808;Click to obtain the activation code according to the order placed in GeoWebPay.Enter the Activation code in the field below and press the Activate button.&;Clicca per ottenere il codice di attivaz. in base agli ordini presenti in GeoWebPay.Inserire il Codice di attivaz. nel campo sotto e premere il bottone Attiva-Registra.&;Cliquer pour obenir le code d'activation suivant votre commande dans GeoWebPay. Enter le code d'activation dans le champ ci-dessous et cliquer le bouton Activer-Enregistrer.&;;Click to obtain the activation code according to the order placed in GeoWebPay.Enter the Activation code in the field below and press the Activate button.&;;")
        ' A ';' inside the Italian text starts a new field, so for this row column 2 ends at
        ' "usare ", column 3 holds the rest of that sentence, the French text moves to column 4
        ' and column 5 is empty.
        LngDictionary.Add("95877;Click here to read again this animation. Click inside to go ahead with the animation or use the keyboard's arrows.&;Click qui per ripetere l'animazione. Click all'interno per andare avanti o indietro nell'animazione usare ; le frecce della tastiera.&;Cliquer ici pour relire l'animation. Cliquer dedans afin d'avancer ou utiliser les flèches du clavier pour avancer ou reculer l'animation.&;;Click here to read again this animation. Click inside to go ahead with the animation or use the keyboard's arrows.&;;")
        LngDictionary.Add("95966;Cick here to close or click inside to go ahead with the animation.&;Click qui per chiudere o click all'interno per andare avanti o indietro nell'animazione.&;Click ici pour fermer ou cliquer dedans afin d'avancer ou de reculer l'animation.&;;Cick here to close or click inside to go ahead with the animation.&;;")
        LngDictionary.Add("2860;Click Here to Obtain your licance key&;Clicca Qui per Ottenere la tua licensia&;;;Klicken Sie hier um Info Mailen lassen :-(&;;")
        LngDictionary.Add("2861;Insert the received installation key&;Inserire qui la tua chiave di attivazione&;;;Geben Sie hier bitte Ihren Aktivierungsschlüssel ein :-)&;;")
        LngDictionary.Add("2862;Insert the serial number of your product into the field serial number, which can you find on the product package packaging and on our invoice.&;Inserire qui il numero della vostra licenza sul campo numero di serie. Il numero seriale può essere trovato sul packaging del prodotto e nella fattura.&;;;Bitte geben Sie die Seriennummer Ihres produkts in das Feld Seriennummer ein. Die Seriennummer finden Sie in ihrem Produktpaket und unserer Rechnung.&;;")
        LngDictionary.Add("2863;We send you per e-mail the file for the activation (License file)&;Le verra inviato l'archivio personalizzato per l'attivazione al vostro indirizzo e-mail specificato&;;;Wir schicken Ihnen per E-Mail die Aktivierungsdatei zu. (Lizenzdatei)&;;")
        LngDictionary.Add("96825;Lock&Click here to completely lock the program (the software won't start) or Unlock ( make the program available).&;Lock&Click qui per bloccare completamente il programma (se bloccato il software non partirà) o per sbloccare (renderlo di nuovo utilizzabile).&;Lock&Cliquer ici pour bloquer ou débloquer le programme complètement. (Si bloqué, le logiciel ne démarre pas.);;Lock&Click here to completely lock the program (the software won't start) or Unlock ( make the program available).&;;")
        LngDictionary.Add("96851;Correct&Click here after have applied the activation change, or to reset field data.&;Correct&Click qui dopo avere effettuato le modifiche del campo, oppure per resettare allo stato iniziale.&;Corriger&Cliquer ici après avoir appliquer votre changement et cliquer sur le champ pour réintiatiser les données.;;Correct&Click here after have applied the activation change, or to reset field data.&;;")
        LngDictionary.Add("96979;Browse&Click here to reload the file. After Unzipping the file License in flash.&;Browse&Cliquer ici pour recharger le fichier après déflation du fichier License.Lizenz (Pourquoi de-zipper? Si il y a erreur lors de l'Update, le fichier qui a servi n'a pas été zippé après traitement (MD5). NSChale &;;Browse&Click here to reload the file. After Unzipping the file License in flash.&;;")
        LngDictionary.Add("97062;Activate&Click here to apply the modifications. The data will be written into file. In case of errors, there is the Restore button to reload the initial data.&;Activate&Click qui per attivare le modifiche. I dati verranno scritti nella licenza. Nel caso di errori, si può ricaricore la situazione iniziale con il bottone Restore.&;Cliquer ici pour appliquer votre changement. Claquer qui pour activer vos changements. Vos données seront inclus automatiquement dans le fichier License suivent le code de protection. En cas d'erreur, vous pouvez pencher votre situtation par le bouton Restaurer.;;Activate&Click here to apply the modifications. The data will be written into file. In case of errors, there is the Restore button to reload the initial data.&;;")
        LngDictionary.Add("96295;Soft&HARDLOC is the choice if you haveget http://www.sample-site.example German Shepherd and if you can't Find a register. Code Simply choose SOFTLOC instead (At laeast they distinguish German Shepherds from Irish Wolfhounds in Electra N Glide in Blue) If you are on a network, see http://www.sample-site.example (!), but if not, then just write here what this line says.&;Soft&HARDLOC è SOLO per chi ha buon ingegno e se non trova raccomandazione sia. In tal caso procuri SOFTLOC in laboratorio.&;;;Soft&HARDLOC is only an evidence if you have computer to compare with the sealed one. In this case, if so, get SOFTLOC of the company.&;;")
        ' This row splits into three fields (the trailing ';' adds an empty one), so ITA gets ""
        ' while FRA and DEU hit the index error handled below.
        LngDictionary.Add("91882;Certified &Certifica&Certifié&Bescheinigt!&;")
        LngDictionary.Add("91985;license if you are all up to date or asking to update the license if you fail. The program, however, will be continued.&;la licenza, indicandovi quanti giorni mancano alla scadenza della vostra licenza oppure chiedendovi di aggiornare la licenza qualora fosse scaduta il programma, comunque possa proseguire.")
        LngDictionary.Add("92092;All 2015 products have to be activated. The activation consists of - Inserting your serial number;;")
        LngDictionary.Add("92530;Using your activation code during the process of activation provided by Dormeto;")
        LngDictionary.Add("92634;After activation process you have to run updating check server Dormeto.")
        LngDictionary.Add("93956;Update is an on-line procedure via internet that will update the program on your computer to last version available - the program should have active license.;")
        ' Rows with only an ID and one text give a Value only for ENG; any other column raises the
        ' index error caught below.
        LngDictionary.Add("67241;Get protezione hardware, legale")
        LngDictionary.Add("68004;Get legale")
        LngDictionary.Add("79123;Chì sa?")
        LngDictionary.Add("81747;Pin")
        LngDictionary.Add("76260;Pin")
        ' Column 2 (ITA) is the default. It stays so when Lng is absent from the header, or when
        ' Lng is a listed code with no Case, such as "SPA". Contains tests a substring of the
        ' whole header line, so "NG" passes the test but still ends with 2.
        Dim dvar As Integer = 2
        If LngDictionary.Item(0).Contains(Lng) Then
            Select Case Lng.ToUpper
                Case "ENG"
                    dvar = 1
                Case "ITA"
                    dvar = 2
                Case "FRA"
                    dvar = 3
                Case "DEU"
                    dvar = 5
            End Select
        End If

        ResFile.Count = LngDictionary.Count
        ' Indices 0 to Count; Preserve keeps earlier entries in that range, but every slot from 1
        ' to Count is overwritten by the loop.
        ReDim Preserve ResFile.Res(ResFile.Count)
        Dim x As Integer = 0
        For Each lngrec In LngDictionary
            x += 1
            ' The header item gives Val("ID") = 0, so, as with the file loader, it sits in Res(1)
            ' but Lr never returns it.
            ResFile.Res(x).ID = Val(lngrec.Split(";")(0))

            Try


                ' A row with fewer than dvar + 1 fields throws IndexOutOfRangeException here; the
                ' handler stores Nothing so Lr returns the caller's default, e.g. "68004;Get
                ' legale" with dvar 2.
                ResFile.Res(x).Value = lngrec.Split(";")(dvar)
            Catch ex As Exception
                ResFile.Res(x).Value = Nothing

            End Try

        Next
    End Sub
    ''' <summary>
    ''' Holds the loaded table; Count is the number of filled slots, counted from Res(1).
    ''' </summary>
    Public Structure ResourceType
        Dim Lenguage As String
        Dim Res() As ResCore
        Dim Count As Integer
    End Structure

    Public Structure ResCore
        Dim ID As Integer
        Dim Value As String
        Dim Value1 As String
    End Structure

    ''' <summary>
    ''' Returns -1 (True converted to Short) when Dir$ finds a match for FileName. It returns 0 when
    ''' the name is empty, nothing matches or Dir$ raises an error. Callers test it as a Boolean,
    ''' where -1 is True; since Dir$ takes a pattern, a wildcard name counts as existing if any file
    ''' matches.
    ''' </summary>
    Public Function FileExists(ByRef FileName As String) As Short
        On Error Resume Next

        If Len(FileName) = 0 Then Exit Function
        Dim i As Short
        i = Len(Dir$(FileName))
        ' '=' binds tighter than 'Or', so this is Err.Number Or (i = 0): any error code or a zero
        ' length makes the expression non-zero and the result 0.
        If Err.Number Or i = 0 Then FileExists = 0 Else FileExists = True

    End Function


End Module
End Namespace
