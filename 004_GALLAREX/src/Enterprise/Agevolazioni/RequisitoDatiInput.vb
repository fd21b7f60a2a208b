' Plain input record for a requirement check with no logic of its own, so any parsing, validation
' or defaults are left to the code that fills and reads it.
Namespace Enterprise.Agevolazioni
Public Class RequisitoDatiInput
    ''' <summary>
    ''' Amounts, counts, years and dates are all Strings, so nothing is checked when set, and an
    ''' unset value is Nothing rather than zero.
    ''' </summary>
    Public Property AnnoRiferimento As String
    Public Property CodiceFiscale As String
    Public Property IDMotivazione As String
    Public Property Redditi As String
    Public Property PatrimonioImmobiliare As String
    Public Property DataISEE As String
    Public Property AnnoISEE As String
    Public Property AnnoCatasto As String
    Public Property NumeroComponentiNucleo As String
    Public Property RendimentoPatrimonioMobiliare As String
    Public Property Detrazioni As String
    Public Property PatrimonioMobiliare As String

    Public Property DetrazioniPatrimonioMobiliare As String
    Public Property DetrazioniPatrimonioImmobiliare As String
    Public Property NumeroDiversamenteAbili As String
    Public Property ScalaEquivalenza As String
    Public Property CSRendimentoPatrimonioMobiliare As String
    Public Property CSDetrazioni As String
    Public Property CSPatrimonioMobiliare As String
    Public Property CSDetrazioniPatrimonioMobiliare As String
    Public Property CSDetrazioniPatrimonioImmobiliare As String
    Public Property MutuoResiduo As String
    ''' <summary>
    ''' The Boolean flags default to False when left unset.
    ''' </summary>
    Public Property FlagMaggiorazioneEntrambiGenitori As Boolean
    Public Property flCalcolaISEE As Boolean
    Public Property ValoreISEEDichiarazione As String

    Public Property IDRichiesta As String
End Class
End Namespace
