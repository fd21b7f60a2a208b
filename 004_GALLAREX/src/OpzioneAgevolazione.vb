''' <summary>
''' Kind of an ICI relief (ENT_ICI_AgevolazioniTipi.Tipo): a special rate, a deduction, a reduction
''' or an exclusion.
''' </summary>
Public Enum OpzioneAgevolazione
    Aliquota = 1
    Detrazione = 2
    Riduzione = 3
    Esclusione = 4
End Enum
