Public Enum TipoConnessioneDatabase
    Automatica
    Prodotto
    Enterprise
End Enum
