''' <summary>
''' Stringhe UI dell'updater: dialoghi di conferma, di errore, stati di
''' progress bar. <c>Tr(key, lang)</c> restituisce la traduzione con
''' l'inglese come fallback, e la chiave stessa se manca.
''' </summary>
Public Module UpdaterStrings
    ''' <summary>
    ''' This constant has two roles. It is the key under which D stores the English text, and it is
    ''' the language Tr falls back to, so the two always agree. If it were set to "IT", "ES" or "RO"
    ''' (in any case), D would add that key twice, and the module's dictionary initializer would
    ''' throw on first use.
    ''' </summary>
    Private Const FallbackLang As String = "EN"

    ' Catalogo testi: chiave -> (IT, EN, ES, RO).
    Private ReadOnly Texts As New Dictionary(Of String, Dictionary(Of String, String))(
        StringComparer.OrdinalIgnoreCase) From {
        {"title", D("Aggiornamento", "Update", "Actualización", "Actualizare")},
        {"up_to_date", D(
            "Il software è già aggiornato all'ultima versione ({0}).",
            "The software is already up to date (version {0}).",
            "El software ya está actualizado (versión {0}).",
            "Software-ul este deja actualizat (versiunea {0}).")},
        {"prompt_main", D(
            "È disponibile la versione {0} (attuale: {1}).",
            "Version {0} is available (current: {1}).",
            "Está disponible la versión {0} (actual: {1}).",
            "Versiunea {0} este disponibilă (curentă: {1}).")},
        {"prompt_major_warning", D(
            "Questo è un aggiornamento importante: la licenza verrà disattivata e " &
              "dovrà essere riattivata sulla nuova versione.",
            "This is a major update: the license will be deactivated and must be " &
              "reactivated on the new version.",
            "Es una actualización importante: la licencia será desactivada y deberá " &
              "reactivarse en la nueva versión.",
            "Aceasta este o actualizare majoră: licența va fi dezactivată și va trebui " &
              "reactivată pe noua versiune.")},
        {"prompt_question", D(
            "Scaricare e installare ora? L'applicazione verrà riavviata al termine.",
            "Download and install now? The application will be restarted when done.",
            "¿Descargar e instalar ahora? La aplicación se reiniciará al terminar.",
            "Descărcați și instalați acum? Aplicația se va reporni la final.")},
        {"license_block", D(
            "È disponibile la versione {0}, ma la licenza non consente " &
              "l'aggiornamento. Contattare DormeTo per il rinnovo.",
            "Version {0} is available, but your license does not allow " &
              "updates. Contact DormeTo to renew.",
            "Está disponible la versión {0}, pero la licencia no permite la " &
              "actualización. Contacte con DormeTo para la renovación.",
            "Versiunea {0} este disponibilă, dar licența nu permite actualizarea. " &
              "Contactați DormeTo pentru reînnoire.")},
        {"deactivate_fail", D(
            "Non è stato possibile disattivare la licenza. Aggiornamento annullato.",
            "Could not deactivate the license. Update cancelled.",
            "No se ha podido desactivar la licencia. Actualización cancelada.",
            "Nu s-a putut dezactiva licența. Actualizare anulată.")},
        {"deactivate_error", D(
            "Errore nella disattivazione della licenza: {0}",
            "Error deactivating the license: {0}",
            "Error al desactivar la licencia: {0}",
            "Eroare la dezactivarea licenței: {0}")},
        {"setup_required", D(
            "Questo aggiornamento richiede una nuova installazione completa.",
            "This update requires a full reinstall.",
            "Esta actualización requiere una nueva instalación completa.",
            "Această actualizare necesită o reinstalare completă.")},
        {"setup_url_empty", D(
            "Scarica il setup dall'area utente DormeTo.",
            "Download the setup from the DormeTo user area.",
            "Descargue el instalador desde el área de usuario de DormeTo.",
            "Descărcați programul de instalare din zona de utilizator DormeTo.")},
        {"setup_url", D(
            "Scaricare ed eseguire: {0}",
            "Download and run: {0}",
            "Descargar y ejecutar: {0}",
            "Descărcați și executați: {0}")},
        {"update_failed", D(
            "Aggiornamento non completato:",
            "Update did not complete:",
            "Actualización no completada:",
            "Actualizare neîncheiată:")},
        {"progress_start", D(
            "Avvio scaricamento...", "Starting download...", "Iniciando descarga...",
            "Începere descărcare...")},
        {"progress_cancel", D(
            "Annullamento...", "Cancelling...", "Cancelando...", "Anulare...")},
        {"btn_cancel", D("Annulla", "Cancel", "Cancelar", "Anulare")},
        {"progress_complete", D(
            "Aggiornamento pronto. L'applicazione verrà riavviata.",
            "Update ready. The application will restart.",
            "Actualización lista. La aplicación se reiniciará.",
            "Actualizarea este gata. Aplicația se va reporni.")},
        {"progress_download", D(
            "Download: {0}", "Download: {0}", "Descarga: {0}", "Descărcare: {0}")},
        {"progress_stats", D(
            "File {0} / {1}   {2} / {3}", "Files {0} / {1}   {2} / {3}",
            "Archivos {0} / {1}   {2} / {3}", "Fișiere {0} / {1}   {2} / {3}")}
    }

    ''' <summary>
    ''' Builds one catalog entry. The arguments are positional in the order IT, EN, ES, RO, so
    ''' swapping two of them silently shows the wrong language and raises no error.
    ''' </summary>
    Private Function D(it As String, en As String, es As String, ro As String) _
            As Dictionary(Of String, String)
        ' The entry ignores case, so a caller passing "es" or "ro" finds the "ES" or "RO" text.
        Return New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"IT", it},
            {FallbackLang, en},
            {"ES", es},
            {"RO", ro}
        }
    End Function

    ''' <summary>
    ''' The lookup runs in two stages. The key picks an entry from Texts, ignoring case, so "Title"
    ''' works like "title". Then lang picks the text within that entry. The returned text still
    ''' holds its {n} placeholders for the caller to fill. For example,
    ''' String.Format(Tr("prompt_main", "en"), newVer, curVer) gives "Version … is available
    ''' (current: …)." with the new version as {0}.
    ''' </summary>
    Public Function Tr(key As String, lang As String) As String
        Dim t As Dictionary(Of String, String) = Nothing
        ' A Nothing key is not guarded here, so Dictionary.TryGetValue throws
        ' ArgumentNullException for it.
        If Not Texts.TryGetValue(key, t) Then
            Return key  ' missing -> visible marker rather than empty
        End If
        Dim s As String = Nothing
        ' A Nothing or empty lang skips straight to the fallback, so no null key ever reaches
        ' TryGetValue. A language outside the four also misses here: Tr("btn_cancel", "FR")
        ' returns "Cancel".
        If Not String.IsNullOrEmpty(lang) AndAlso t.TryGetValue(lang, s) Then Return s
        ' Because the fallback is always English, a dialog can mix languages if only some keys
        ' ever lacked a translation. With this catalog every key has all four, so only an unknown
        ' lang lands here.
        If t.TryGetValue(FallbackLang, s) Then Return s
        ' This line is reached only when an entry lacks the fallback language. Every entry built
        ' by D includes it, so with this catalog an unknown key is the only case where the key
        ' itself comes back.
        Return key
    End Function
End Module
