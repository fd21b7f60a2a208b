''' <summary>
''' Lists the three operations a form can be asked to perform: Nuovo, Modifica and Ricerca.
''' </summary>
Public Enum OperazioneRichiestaForm
    Nuovo
    Modifica
    Ricerca
End Enum
