''' <summary>
''' Checks on the document just opened, run before the main window shows it.
''' </summary>
Module Updater_Mdi

    ''' <summary>
    ''' True when the document carries no general data at all (client, description, place, date,
    ''' operator, contractor and job code all blank).
    ''' </summary>
    Public Function ControllaAssenzaDatiGenerali() As Boolean
        With DatiG
            Return String.IsNullOrWhiteSpace(.Committente) AndAlso String.IsNullOrWhiteSpace(.Descrizione) AndAlso
                String.IsNullOrWhiteSpace(.Localita) AndAlso String.IsNullOrWhiteSpace(.Data) AndAlso
                String.IsNullOrWhiteSpace(.Operatore) AndAlso String.IsNullOrWhiteSpace(.ContraenteGenerale) AndAlso
                String.IsNullOrWhiteSpace(.CodiceCommessa)
        End With
    End Function

End Module
