Imports DYNAMIC.DormetoMaintenance

Partial Public Class MDIFORM1
    Inherits System.Windows.Forms.Form

    ' Gestione evento di caricamento finestra MDI
    Private Sub DormetoMaint_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ''Mostra Manutenzione
        MostraBarraManutenzione()

    End Sub

    Private Sub MostraBarraManutenzione()

        ' Any failure leaves the form without the bar and never stops the window from loading.
        Try
            ' ── 1. Rimuove eventuali InfoBar preesistenti ────────────────────
            '    (soggetto a modifiche multiple al Load)
            For i As Integer = Controls.Count - 1 To 0 Step -1
                If TypeOf Controls(i) Is MaintenanceInfoBar Then
                    Dim old As Control = Controls(i)
                    Controls.Remove(old)
                    ' Remove only detaches the control from the form, so it is disposed here.
                    old.Dispose()
                End If
            Next

            Dim licenza = ClassRegistrazione.LicenzaGPA_WP
            If licenza Is Nothing Then Exit Sub

            ' ── 2. Recupera e valida la scadenza dalla licenza ──────────────
            Dim scadenza As Date
            ' If the licence expiry cannot be read as a Date, no bar is shown.
            Try
                scadenza = CType(licenza.ExpirationDateReturnedActivation, Date)
            Catch
                Return
            End Try

            ' ── 3. Crea e inserisci la barra solo se lo scadenzario riconosce la licenza ──
            If Not Maintenance.ShouldShow("103896", scadenza) Then Exit Sub

            Dim infoBar = Maintenance.CreateInfoBar("103896", scadenza)
            infoBar.Dock = DockStyle.Top
            Controls.Add(infoBar)
            C1Ribbon1.SendToBack()
            ' Controls docked Top are laid out from the highest index down. The ribbon, sent to
            ' the back, docks first and stays at the very top, and the bar at index Count - 2
            ' docks right after it, just below.
            Controls.SetChildIndex(infoBar, Controls.Count - 2)

        Catch
            ' SafeGuard
        End Try

    End Sub

    ' Restituisce True se la manutenzione del modulo indicato è scaduta
    ' (e mostra il messaggio),  False altrimenti o in caso di dato non disponibile.
    Friend Function ServiziWebBloccati() As Boolean
        ' Every failure or missing data answers False, so online services stay available unless
        ' expiry is confirmed.
        Try
            Dim licenza = ClassRegistrazione.LicenzaGPA_WP
            If licenza Is Nothing Then Return False

            Dim scadenza As Date
            Try
                scadenza = CType(licenza.ExpirationDateReturnedActivation, Date)
            Catch
                Return False
            End Try

            ' The expiry check uses its own module code, separate from the one for the banner.
            If Maintenance.IsExpired("103888", scadenza) Then
                Maintenance.ShowExpiredFeatureMessage(Me, scadenza)
                Return True
            End If

            Return False
        Catch
            Return False
        End Try
    End Function

    ' Funzione che permette l'importazione nell'elaborazione Dynamic di un file Cfg o Scpt, contenente
    ' risultati di prove penetrometriche

    Public Sub ImportaFile()
        Dim strSeparator As String = ""

        Dim Stringa As String
        Dim LineNum As Short
        Dim Errnum As Short
        Dim StrScpt As String
        Dim i As Integer
        Dim Id As Short

        Dim dialogoApri = New OpenFileDialog With {
            .Title = Lr(552, "") & "" & Lr(748, ""),
           .FileName = "",
            .Filter = "File di testo (*.Cfg)|*.cfg|File di Testo (*.Scpt)|*.Scpt"
        }
        dialogoApri.ShowDialog(Me)
        Stringa = dialogoApri.FileName

        ' Verifica che il file esista:

        LineNum = FreeFile()

        If FileExists(Stringa) Then
            FileOpen(LineNum, Stringa, OpenMode.Input)

            ' The first line only sets the separator. The file is then closed and read again from
            ' the start, so this line is also parsed as data.
            Try
                StrScpt = LineInput(LineNum)   ' Legge la prima riga di testo (formato di importazione)
            Finally
                FileClose(LineNum)
            End Try

            If InStr(StrScpt, "") > 0 Then strSeparator = "" ' Tabulazione

            If InStr(StrScpt, "") > 0 Then strSeparator = "" ' ;

            If strSeparator <> "" And strSeparator <> "" Then

                GMsgBox("", MsgBoxStyle.Information, Nothing) ' Formato non previsto
                Exit Sub
            End If

            Dim Prof As Single()
            Dim qc As Single()

            ReDim Prof(0)
            ReDim qc(0)

            FileOpen(LineNum, Stringa, OpenMode.Input)

            ' Arrays are 1-based and index 0 stays unused. Errnum ends up as the number of lines
            ' read that hold at least two fields.
            Try
            Do Until EOF(LineNum)
                Dim Arr
                StrScpt = LineInput(LineNum)   ' Legge una riga di testo
                Arr = Split(StrScpt, strSeparator)
                ' A line with fewer than two fields, such as an empty last line, is skipped.
                If UBound(Arr) < 1 Then Continue Do
                Errnum = Errnum + 1
                ReDim Preserve Prof(Errnum)
                ReDim Preserve qc(Errnum)
                ' The first field is the depth, the second the blow count.
                Prof(Errnum) = Arr(0)
                qc(Errnum) = Arr(1)
            Loop
            Finally
                FileClose(LineNum)
            End Try

            'Ora i dati sono nei due array Prof e qc (di ordine 1 a errnum)

            If Errnum > 2 Then ' a meno di 2 acquisizioni non è neppure verosimile !

                Dim i3 As Short
                Dim i2 As Integer

                'Inizializza nuova prova nelle strutture dati:

                i3 = UBound(ProvaX) + 1
                ' Aumenta dimensione vettore provaX:
                Provacorrente = i3 ' la assegna come corrente perché altrimenti non resterebbe in quella
                ' posizione... (Le prove sequenziali sono ammesse) !
                ReDim Preserve ProvaX(i3)

                ReDim Preserve ProvaX(i3).NColpi(0)
                ReDim Preserve ProvaX(i3).NColpiRivestimento(0)
                ReDim Preserve ProvaX(i3).rd(0)
                ReDim Preserve ProvaX(i3).Qfalda(0)
                ReDim Preserve ProvaX(i3).strati(0)

                ' ProvaXPasso, Fondaz and FondazP grow with ProvaX so the new test keeps the same
                ' index in all of them.
                ReDim Preserve ProvaXPasso(i3)

                ReDim Preserve ProvaXPasso(i3).NColpi(0)
                ReDim Preserve ProvaXPasso(i3).NColpiRivestimento(0)
                ReDim Preserve ProvaXPasso(i3).rd(0)
                ReDim Preserve ProvaXPasso(i3).Qfalda(0)
                ReDim Preserve ProvaXPasso(i3).strati(0)

                ReDim Preserve Fondaz(i3)
                ReDim Preserve FondazP(i3)

                ' Ora inserisce nei vari strati l'acquisizione presa per buona dal file:
                Dim ps As Single = (Prof(2) - Prof(1)) * 100
                ' ps is the depth step of the first two readings times 100, e.g. 0.2 and 0.4 give
                ' 20. The last instrument whose Passo matches wins. With no match, Id stays 0.
                For i = 1 To UBound(Strumenti)
                    If Math.Abs(Strumenti(i).Passo - ps) < 0.001 Then Id = Strumenti(i).Id
                Next
                With ProvaX(i3)
                    'Inizializzazione automatica:
                    .Tipo = 100 'Che sta per scpt-Penton
                    ' The test's Id equals its index in ProvaX.
                    .Id = i3
                    .calcolata = False

                    .SiglaProva = "" & CStr(i3) 'Prova scpt n. 
                    .Data = Today
                    .Vert(1).x = 0 ' Profondità quota zero assoluta in generale
                    .Vert(1).Y = 0 ' Profondità quota zero assoluta in generale
                    ' The test depth is the last depth read.
                    .Prof = Prof(Errnum)

                    .Selected = True
                    .StrumentoID = Id

                    ' Without Preserve this replaces the array with Errnum + 1 slots, one blow
                    ' count per reading from index 1.
                    ReDim ProvaX(i3).NColpi(Errnum)

                    For i2 = 1 To Errnum
                        ProvaX(i3).NColpi(i2) = qc(i2)
                    Next

                End With
            End If
        End If
        dialogoApri.Dispose()
    End Sub


End Class
