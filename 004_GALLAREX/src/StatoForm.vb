''' <summary>
''' Names the two states a form can be in: Ricerca or Modifica.
''' </summary>
Public Enum StatoForm
    Ricerca
    Modifica
End Enum
