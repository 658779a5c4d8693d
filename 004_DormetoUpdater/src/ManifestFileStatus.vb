''' <summary>
''' Stato di un file confrontando manifest e file locale.
''' </summary>
Public Enum ManifestFileStatus
    Unchanged
    Changed
    Missing
End Enum
