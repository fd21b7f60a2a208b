' Which database a connection takes. Only Prodotto differs in effect: Automatica and Enterprise both
' take the Enterprise database when the licence has it, and the GALLAREX database otherwise.
Public Enum TipoConnessioneDatabase
    Automatica
    Prodotto
    Enterprise
End Enum
