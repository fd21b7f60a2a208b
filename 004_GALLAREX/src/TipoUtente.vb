''' <summary>
''' Names the three user kinds: Amministratore, Funzionario and Responsabile.
''' </summary>
Public Enum TipoUtente
    Amministratore
    Funzionario
    Responsabile
End Enum
