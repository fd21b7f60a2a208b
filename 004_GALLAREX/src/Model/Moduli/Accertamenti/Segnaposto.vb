' Fills text templates by swapping delimited placeholder tokens for values. A Segnaposto instance
' builds a dictionary that maps the shared values in Tipo to one or more token names. Replace
' looks up one key and rewrites every occurrence of each of that key's names in the caller's
' string, with each name wrapped on both sides by PLACE_HOLDER_CHAR. Callers pass a Tipo value as
' the key and call Replace once per field, reusing the same string variable across calls.
Namespace Model.Moduli.Accertamenti
Public Class Segnaposto
    ''' <summary>
    ''' Placed both before and after a name to form a token, e.g. çCAPç. The closing delimiter keeps
    ''' short names from matching inside longer ones: replacing çFoglioç leaves çFoglio2ç intact,
    ''' because no ç follows Foglio there.
    ''' </summary>
    Public Const PLACE_HOLDER_CHAR As String = "ç"
    ''' <summary>
    ''' Built once per instance from the current values of Tipo's shared properties. The initializer
    ''' adds entries one at a time, so two Tipo properties holding equal strings would make
    ''' construction throw ArgumentException. The numbered blocks (2 to 4) and the CONF_ entries
    ''' carry a second spelling, so a template may use either çFoglio2ç or çFoglioDueç. The property
    ''' is public and settable, so a caller can supply its own map.
    ''' </summary>
    Public Property PlaceHolder As Dictionary(Of String, String()) = New Dictionary(Of String, String())() From {
        {Tipo.IDAccertamento, {"IDAccertamento"}},
        {Tipo.DescrizioneMotivazione, {"DescrizioneMotivazione"}},
        {Tipo.CodiceFiscale, {"CodiceFiscale"}},
        {Tipo.Cognome, {"Cognome"}},
        {Tipo.Nome, {"Nome"}},
        {Tipo.Denominazione, {"Denominazione"}},
        {Tipo.DataNascita, {"DataNascita"}},
        {Tipo.LuogoNascita, {"LuogoNascita"}},
        {Tipo.Indirizzo, {"Indirizzo"}},
        {Tipo.IndirizzoStorico, {"IndirizzoStorico"}},
        {Tipo.CAP, {"CAP"}},
        {Tipo.Comune, {"Comune"}},
        {Tipo.Provincia, {"Provincia"}},
        {Tipo.NoteAggiuntive, {"NoteAggiuntive"}},
        {Tipo.AnnoRiferimento, {"AnnoRiferimento"}},
        {Tipo.Sezione, {"Sezione"}},
        {Tipo.Foglio, {"Foglio"}},
        {Tipo.Numero, {"Numero"}},
        {Tipo.Denominatore, {"Denominatore"}},
        {Tipo.Subalterno, {"Subalterno"}},
        {Tipo.Categoria, {"Categoria"}},
        {Tipo.Rendita, {"Rendita"}},
        {Tipo.IndirizzoImmobile, {"IndirizzoImmobile"}},
        {Tipo.CivicoImmobile, {"CivicoImmobile"}},
        {Tipo.Sezione2, {"Sezione2", "SezioneDue"}},
        {Tipo.Foglio2, {"Foglio2", "FoglioDue"}},
        {Tipo.Numero2, {"Numero2", "NumeroDue"}},
        {Tipo.Denominatore2, {"Denominatore2", "DenominatoreDue"}},
        {Tipo.Subalterno2, {"Subalterno2", "SubalternoDue"}},
        {Tipo.Categoria2, {"Categoria2", "CategoriaDue"}},
        {Tipo.Rendita2, {"Rendita2", "RenditaDue"}},
        {Tipo.IndirizzoImmobile2, {"IndirizzoImmobile2", "IndirizzoImmobileDue"}},
        {Tipo.CivicoImmobile2, {"CivicoImmobile2", "CivicoImmobileDue"}},
        {Tipo.Sezione3, {"Sezione3", "SezioneTre"}},
        {Tipo.Foglio3, {"Foglio3", "FoglioTre"}},
        {Tipo.Numero3, {"Numero3", "NumeroTre"}},
        {Tipo.Denominatore3, {"Denominatore3", "DenominatoreTre"}},
        {Tipo.Subalterno3, {"Subalterno3", "SubalternoTre"}},
        {Tipo.Categoria3, {"Categoria3", "CategoriaTre"}},
        {Tipo.Rendita3, {"Rendita3", "RenditaTre"}},
        {Tipo.IndirizzoImmobile3, {"IndirizzoImmobile3", "IndirizzoImmobileTre"}},
        {Tipo.CivicoImmobile3, {"CivicoImmobile3", "CivicoImmobileTre"}},
        {Tipo.Sezione4, {"Sezione4", "SezioneQuattro"}},
        {Tipo.Foglio4, {"Foglio4", "FoglioQuattro"}},
        {Tipo.Numero4, {"Numero4", "NumeroQuattro"}},
        {Tipo.Denominatore4, {"Denominatore4", "DenominatoreQuattro"}},
        {Tipo.Subalterno4, {"Subalterno4", "SubalternoQuattro"}},
        {Tipo.Categoria4, {"Categoria4", "CategoriaQuattro"}},
        {Tipo.Rendita4, {"Rendita4", "RenditaQuattro"}},
        {Tipo.IndirizzoImmobile4, {"IndirizzoImmobile4", "IndirizzoImmobileQuattro"}},
        {Tipo.CivicoImmobile4, {"CivicoImmobile4", "CivicoImmobileQuattro"}},
        {Tipo.Protocollo, {"Protocollo"}},
        {Tipo.DataLettera, {"DataLettera"}},
        {Tipo.Responsabile, {"Responsabile"}},
        {Tipo.CONF_NOME_COMUNE, {"CONF_NOME_COMUNE", "ConfNomeComune"}},
        {Tipo.CONF_PROVINCIA_COMUNE, {"CONF_PROVINCIA_COMUNE", "ConfProvinciaComune"}},
        {Tipo.CONF_RIPARTIZIONE, {"CONF_RIPARTIZIONE", "ConfRipartizione"}},
        {Tipo.CONF_INDIRIZZO, {"CONF_INDIRIZZO", "ConfIndirizzo"}},
        {Tipo.CONF_RECAPITI, {"CONF_RECAPITI", "ConfRecapiti"}},
        {Tipo.CONF_PERIODI_RICEVIMENTO, {"CONF_PERIODI_RICEVIMENTO", "ConfPeriodiRicevimento"}},
        {Tipo.PeriodoDa, {"PeriodoDa"}},
        {Tipo.PeriodoA, {"PeriodoA"}},
        {Tipo.Periodi, {"Periodi"}}
    }

    ''' <summary>
    ''' Serves only as a holder of shared key strings; the code shown never creates an instance. The
    ''' properties have no As clause, so they are typed Object and can be reassigned at run time.
    ''' Such a change only affects PlaceHolder maps built afterwards, because existing dictionaries
    ''' keep the keys they were created with.
    ''' </summary>
    Public Structure Tipo
        Public Shared Property IDAccertamento = "IDAccertamento"
        Public Shared Property DescrizioneMotivazione = "DescrizioneMotivazione"
        Public Shared Property CodiceFiscale = "CodiceFiscale"
        Public Shared Property Cognome = "Cognome"
        Public Shared Property Nome = ""
        Public Shared Property Denominazione = "Nome"
        Public Shared Property DataNascita = "DataNascita"
        Public Shared Property LuogoNascita = "LuogoNascita"
        Public Shared Property Indirizzo = "Indirizzo"
        Public Shared Property IndirizzoStorico = "IndirizzoStorico"
        Public Shared Property CAP = "CAP"
        Public Shared Property Comune = "Comune"
        Public Shared Property Provincia = "Provincia"
        Public Shared Property NoteAggiuntive = "NoteAggiuntive"
        Public Shared Property AnnoRiferimento = "AnnoRiferimento"
        Public Shared Property Sezione = "Sezione"
        Public Shared Property Foglio = "Foglio"
        Public Shared Property Numero = "Numero"
        Public Shared Property Denominatore = "Denominatore"
        Public Shared Property Subalterno = "Subalterno"
        Public Shared Property Categoria = "Categoria"
        Public Shared Property Rendita = "Rendita"
        Public Shared Property IndirizzoImmobile = "IndirizzoImmobile"
        Public Shared Property CivicoImmobile = "CivicoImmobile"
        Public Shared Property Sezione2 = "Sezione2"
        Public Shared Property Foglio2 = "Foglio2"
        Public Shared Property Numero2 = "Numero2"
        Public Shared Property Denominatore2 = "Denominatore2"
        Public Shared Property Subalterno2 = "Subalterno2"
        Public Shared Property Categoria2 = "Categoria2"
        Public Shared Property Rendita2 = "Rendita2"
        Public Shared Property IndirizzoImmobile2 = "IndirizzoImmobile2"
        Public Shared Property CivicoImmobile2 = "CivicoImmobile2"
        Public Shared Property Sezione3 = "Sezione3"
        Public Shared Property Foglio3 = "Foglio3"
        Public Shared Property Numero3 = "Numero3"
        Public Shared Property Denominatore3 = "Denominatore3"
        Public Shared Property Subalterno3 = "Subalterno3"
        Public Shared Property Categoria3 = "Categoria3"
        Public Shared Property Rendita3 = "Rendita3"
        Public Shared Property IndirizzoImmobile3 = "IndirizzoImmobile3"
        Public Shared Property CivicoImmobile3 = "CivicoImmobile3"
        Public Shared Property Sezione4 = "Sezione4"
        Public Shared Property Foglio4 = "Foglio4"
        Public Shared Property Numero4 = "Numero4"
        Public Shared Property Denominatore4 = "Denominatore4"
        Public Shared Property Subalterno4 = "Subalterno4"
        Public Shared Property Categoria4 = "Categoria4"
        Public Shared Property Rendita4 = "Rendita4"
        Public Shared Property IndirizzoImmobile4 = "IndirizzoImmobile4"
        Public Shared Property CivicoImmobile4 = "CivicoImmobile4"
        Public Shared Property Protocollo = "Protocollo"
        Public Shared Property DataLettera = "DataLettera"
        Public Shared Property Responsabile = "Responsabile"
        Public Shared Property CONF_NOME_COMUNE = "CONF_NOME_COMUNE"
        Public Shared Property CONF_PROVINCIA_COMUNE = "CONF_PROVINCIA_COMUNE"
        Public Shared Property CONF_RIPARTIZIONE = "CONF_RIPARTIZIONE"
        Public Shared Property CONF_INDIRIZZO = "CONF_INDIRIZZO"
        Public Shared Property CONF_RECAPITI = "CONF_RECAPITI"
        Public Shared Property CONF_PERIODI_RICEVIMENTO = "CONF_PERIODI_RICEVIMENTO"
        Public Shared Property PeriodoDa = "PeriodoDa"
        Public Shared Property PeriodoA = "PeriodoA"
        Public Shared Property Periodi = "Periodi"
    End Structure

    ''' <summary>
    ''' text is ByRef, so the caller's variable receives the rewritten string. Example: with tipo =
    ''' Tipo.Foglio2, text = "Fg. çFoglio2ç (çFoglioDueç)" and val = "12", both aliases are replaced
    ''' and text becomes "Fg. 12 (12)". String.Replace matches ordinally and case-sensitively, so
    ''' çfoglio2ç is left unchanged.
    ''' </summary>
    Public Sub Replace(ByRef text As String, ByVal tipo As String, ByVal val As String)
        ' Scans the entries in sequence rather than using a keyed lookup; the = on the key is a
        ' string comparison. tipo must match a key: otherwise FirstOrDefault yields a default pair
        ' whose Value is Nothing, and the For Each below throws NullReferenceException.
        Dim ph = PlaceHolder.Where(Function(x) x.Key = tipo).FirstOrDefault()

        ' Aliases are applied in array order, so if val itself contains a token for a later alias
        ' of the same entry, that token is replaced as well.
        For Each placeHolderValue In ph.Value
            ' Each pass builds the delimited token fresh. If val is Nothing, String.Replace
            ' removes the tokens instead of inserting text.
            text = text.Replace(PLACE_HOLDER_CHAR & placeHolderValue & PLACE_HOLDER_CHAR, val)
        Next
    End Sub
End Class

End Namespace
