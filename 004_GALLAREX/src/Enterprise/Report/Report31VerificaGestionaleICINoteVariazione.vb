' Checks the rows returned by ICI.FabbricatoRicerca for one notes year against the declaration
' tables ENT_ICIOggetti, ENT_ICIDichiarazioni and ENT_ICIAnagraficheContribuenti, and writes the
' outcome to three CSV exports and a log. AvviaVerifica drives the run. For each note row it first
' searches the declarations by the full cadastral identifier, then falls back to foglio and numero
' only. It compares the two sets of holders by CodiceFiscale or PartitaIVA and hands the case to
' RenderImmobileIdentificativoCompleto, RenderImmobileIdentificativoParziale or
' RenderAltreCasistiche. Each of these writes a property record and then the holder records, using
' the nested ReportRecord subclasses as column layouts. Progress, error and per-export sequence
' counters are instance fields reset at the start of each run, and Annulla stops the loop at its
' next check.
Imports DataExporter

Namespace Enterprise.Report

    ''' <summary>
    ''' Classe che estrae le dichiarazioni riconciliandole con le note di variazione
    ''' </summary>
    Public Class Report31VerificaGestionaleICINoteVariazione


        ''' <summary>
        ''' Classe che espone le informazioni del report 31
        ''' </summary>
        Public Class IdCompletoRecordBase
            Inherits ReportRecord

            ''' <summary>
            ''' Filled on the "I" record by RenderImmobileIdentificativoCompleto; the "V" and "G"
            ''' records of the same block are passed through ReportRecord.CopiaRecord from that
            ''' record before their own fields are set. These columns carry True as the fourth
            ''' ExportDefinition argument while the subclass columns carry False, and they use
            ''' numbers 10 to 40, below the 100 and up used by the subclasses.
            ''' </summary>
            <Engine.ExportDefinition(10, "Propr.Diversi", False, True)>
            Public Property ProprietariDiversi As String

            ''' <summary>
            ''' "SI" when the text of RenditaDichiarata from the first declared row equals the text
            ''' of the note's Rendita, otherwise "NO"; the test is on strings, so the same amount
            ''' spelled 100.5 on one side and 100.50 on the other gives "NO".
            ''' </summary>
            <Engine.ExportDefinition(20, "Rendita Uguale", False, True)>
            Public Property RenditaUguale As String

            ''' <summary>
            ''' "SI" only when DenominazioneVia, a space and NumeroCivico from the first declared
            ''' row match the note's Indirizzo exactly, with no trimming or case folding: "VIA X"
            ''' and "5" give "VIA X 5", which does not match "Via X 5".
            ''' </summary>
            <Engine.ExportDefinition(30, "Indirizzo Uguale", False, True)>
            Public Property IndirizzoUguale As String

            ''' <summary>
            ''' Unlike the address, both categories are trimmed and upper-cased before the test, so
            ''' " a/2" and "A/2" count as equal.
            ''' </summary>
            <Engine.ExportDefinition(40, "Categoria Uguale", False, True)>
            Public Property CategoriaUguale As String

        End Class


        ''' <summary>
        ''' Classe che espone le informazioni dell'identificativo completo report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdCompletoImmobile
            Inherits IdCompletoRecordBase


            ''' <summary>
            ''' The render methods create the record with this constructor and then set every column
            ''' one by one.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Sezione, Foglio, Numero and Subalterno come from the first declared row
            ''' (SezioneCatastale, FoglioCatastale, Mappale, Subalterno) rather than from the note,
            ''' because this export is reached only when the search filtered on all four of the
            ''' note's identifier parts returned rows.
            ''' </summary>
            <Engine.ExportDefinition(100, "SEZ.", False, False)>
            Public Property Sezione As String

            <Engine.ExportDefinition(210, "FOG.", False, False)>
            Public Property Foglio As String

            <Engine.ExportDefinition(220, "NUM.", False, False)>
            Public Property Numero As String

            <Engine.ExportDefinition(230, "SUB.", False, False)>
            Public Property Subalterno As String

            ''' <summary>
            ''' CategoriaGestionale holds CodiceCategoriaCatastale of the first declared row and
            ''' CategoriaVariazioni holds the note's Categoria; both are trimmed and upper-cased
            ''' when filled.
            ''' </summary>
            <Engine.ExportDefinition(240, "CAT.GEST", False, False)>
            Public Property CategoriaGestionale As String

            <Engine.ExportDefinition(250, "CAT.VAR", False, False)>
            Public Property CategoriaVariazioni As String


            ''' <summary>
            ''' Raw text of RenditaDichiarata from row 0 of the declared table, which
            ''' GestionaleICIRicercaImmobile sorts so that the highest NumeroDichiarazione of the
            ''' one selected year comes first.
            ''' </summary>
            <Engine.ExportDefinition(260, "REND.GEST.", False, False)>
            Public Property RenditaGestionale As String


            <Engine.ExportDefinition(270, "REND.VAR.", False, False)>
            Public Property RenditaVariazioni As String


            ''' <summary>
            ''' Built as DenominazioneVia + " " + NumeroCivico; when both are empty the value is a
            ''' single space, so IndirizzoUguale is "NO" even against an empty note address.
            ''' </summary>
            <Engine.ExportDefinition(280, "INDIRIZZO GEST.", False, False)>
            Public Property IndirizzoGestionale As String

            ''' <summary>
            ''' The note's Indirizzo as returned, with no trimming.
            ''' </summary>
            <Engine.ExportDefinition(290, "INDIRIZZO VAR.", False, False)>
            Public Property IndirizzoVariazioni As String

        End Class


        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - note variazione - dell'identificativo completo report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdCompletoSoggettiVariazioni
            Inherits IdCompletoRecordBase

            '            Sezione è come sopra perciò non la ridefinisco
            <Engine.ExportDefinition(100, "Esiste VAR.", False, False)>
            Public Property EsisteVariazioni As String

            ''' <summary>
            ''' In these records EsisteVariazioni is always "SI", since each one is built from a
            ''' note holder. EsisteGestionale is "SI" when any declared holder's CodiceFiscale or
            ''' PartitaIVA equals this holder's CF after trimming and upper-casing.
            ''' </summary>
            <Engine.ExportDefinition(110, "Esiste GEST.", False, False)>
            Public Property EsisteGestionale As String

            ''' <summary>
            ''' DataAtto of the note holder, copied as text. The numbers 100 to 160 in this class
            ''' repeat the numbers that IdCompletoImmobile uses for other headers, such as 100 for
            ''' "SEZ." there.
            ''' </summary>
            <Engine.ExportDefinition(120, "Data reg.Variaz.", False, False)>
            Public Property DataRegVariaz As String

            ''' <summary>
            ''' Taken from the note holder's Nota column.
            ''' </summary>
            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            ''' <summary>
            ''' The note holder's CF as returned, not trimmed.
            ''' </summary>
            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            ''' <summary>
            ''' Filled from the note holder's Denominazione column.
            ''' </summary>
            <Engine.ExportDefinition(150, "VENDITORE", False, False)>
            Public Property Venditore As String


            ''' <summary>
            ''' Possesso copied as text with no formatting and no percent sign, unlike PercPoss in
            ''' the declared-holder records.
            ''' </summary>
            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String

        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - gestionale - dell'identificativo completo report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdCompletoSoggettiGestionale
            Inherits IdCompletoRecordBase

            '            Sezione è come sopra perciò non la ridefinisco
            <Engine.ExportDefinition(100, "Esiste VAR.", False, False)>
            Public Property EsisteVariazioni As String

            ''' <summary>
            ''' Always "SI" here. EsisteVariazioni, above, is "SI" when any note holder's CF equals
            ''' either this holder's CodiceFiscale or its PartitaIVA after trimming and
            ''' upper-casing, so a holder known only by partita IVA still matches a note carrying
            ''' that number in CF.
            ''' </summary>
            <Engine.ExportDefinition(110, "Esiste GEST.", False, False)>
            Public Property EsisteGestionale As String

            ''' <summary>
            ''' All holder rows in one block share this year, because the property search keeps only
            ''' the latest declaration year that is not later than the requested one.
            ''' </summary>
            <Engine.ExportDefinition(120, "Anno Dich.ICI", False, False)>
            Public Property AnnoDichiarazione As String

            ''' <summary>
            ''' Holds the declaration's NumeroDichiarazione under the same "Nr.Nota" header that the
            ''' "V" records use for the note number.
            ''' </summary>
            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            ''' <summary>
            ''' CodiceFiscale when it is not blank after trimming, otherwise PartitaIVA; the chosen
            ''' value is stored untrimmed.
            ''' </summary>
            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            ''' <summary>
            ''' Cognome, a space, Nome and RagioneSociale, with nothing between Nome and
            ''' RagioneSociale: Cognome "A", Nome "B" and an empty RagioneSociale give "A B", while
            ''' a row with only RagioneSociale "C" gives " C".
            ''' </summary>
            <Engine.ExportDefinition(150, "Denominazione", False, False)>
            Public Property Denominazione As String


            ''' <summary>
            ''' PercentualeDiPossesso passed through Fn.FormattaVirgola, with "%" appended.
            ''' </summary>
            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String


            ''' <summary>
            ''' AbitazionePrincipale of the matching ENT_ICIOggetti row, as text.
            ''' </summary>
            <Engine.ExportDefinition(170, "Abit.Pr.", False, False)>
            Public Property AbitazionePrincipale As String

        End Class

        ''' <summary>
        ''' Classe che espone le informazioni base dell'identificativo parziale report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdParzialeRecordBase
            Inherits ReportRecord

            ''' <summary>
            ''' The same four comparison columns as IdCompletoRecordBase, in a separate base type
            ''' for the partial-identifier export; RenderImmobileIdentificativoParziale fills them
            ''' from the first row of one identifier group.
            ''' </summary>
            <Engine.ExportDefinition(10, "Propr.Diversi", False, True)>
            Public Property ProprietariDiversi As String

            <Engine.ExportDefinition(20, "Rendita Uguale", False, True)>
            Public Property RenditaUguale As String

            <Engine.ExportDefinition(30, "Indirizzo Uguale", False, True)>
            Public Property IndirizzoUguale As String

            <Engine.ExportDefinition(40, "Categoria Uguale", False, True)>
            Public Property CategoriaUguale As String

        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dell'immobile - variazioni - dell'identificativo parziale report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdParzialeImmobile
            Inherits IdParzialeRecordBase


            ''' <summary>
            ''' The note's identifier (numbers 100 to 106) and the declared identifier (108 to 114)
            ''' appear side by side because here they can differ: the fallback search matches only
            ''' foglio and numero, so the Gest sezione and subalterno may not equal the Var ones.
            ''' </summary>
            <Engine.ExportDefinition(100, "Var SEZ.", False, False)>
            Public Property VarSezione As String

            <Engine.ExportDefinition(102, "Var FOG.", False, False)>
            Public Property VarFoglio As String

            <Engine.ExportDefinition(104, "Var NUM.", False, False)>
            Public Property VarNumero As String

            <Engine.ExportDefinition(106, "Var SUB.", False, False)>
            Public Property VarSubalterno As String

            ''' <summary>
            ''' The Gest values come from row 0 of the identifier group that is passed in, and every
            ''' row of that group shares the same sezione, foglio, mappale and subalterno, so row 0
            ''' gives the group's identifier.
            ''' </summary>
            <Engine.ExportDefinition(108, "Gest SEZ.", False, False)>
            Public Property GestSezione As String

            <Engine.ExportDefinition(110, "Gest FOG.", False, False)>
            Public Property GestFoglio As String

            <Engine.ExportDefinition(112, "Gest NUM.", False, False)>
            Public Property GestNumero As String

            <Engine.ExportDefinition(114, "Gest SUB.", False, False)>
            Public Property GestSubalterno As String

            ''' <summary>
            ''' The category, rendita and address pairs reuse numbers 240 to 290 from
            ''' IdCompletoImmobile and are filled and compared the same way.
            ''' </summary>
            <Engine.ExportDefinition(240, "CAT.GEST", False, False)>
            Public Property CategoriaGestionale As String

            <Engine.ExportDefinition(250, "CAT.VAR", False, False)>
            Public Property CategoriaVariazioni As String


            <Engine.ExportDefinition(260, "REND.GEST.", False, False)>
            Public Property RenditaGestionale As String


            <Engine.ExportDefinition(270, "REND.VAR.", False, False)>
            Public Property RenditaVariazioni As String


            <Engine.ExportDefinition(280, "INDIRIZZO GEST.", False, False)>
            Public Property IndirizzoGestionale As String

            <Engine.ExportDefinition(290, "INDIRIZZO VAR.", False, False)>
            Public Property IndirizzoVariazioni As String


        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - note variazione - dell'identificativo parziale report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdParzialeSoggettiVariazioni
            Inherits IdParzialeRecordBase

            '            Sezione è come sopra perciò non la ridefinisco
            <Engine.ExportDefinition(100, "Esiste VAR.", False, False)>
            Public Property EsisteVariazioni As String

            ''' <summary>
            ''' In partial records this flag is tested only against the holders of the one
            ''' identifier group being written, not against every row the fallback search returned.
            ''' </summary>
            <Engine.ExportDefinition(110, "Esiste GEST.", False, False)>
            Public Property EsisteGestionale As String

            <Engine.ExportDefinition(120, "Data reg.Variaz.", False, False)>
            Public Property DataRegVariaz As String

            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            <Engine.ExportDefinition(150, "VENDITORE", False, False)>
            Public Property Venditore As String

            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String

        End Class


        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - gestionale - dell'identificativo parziale report 31 verifica gestionale ICI
        ''' </summary>
        Public Class IdParzialeSoggettiGestionale
            Inherits IdParzialeRecordBase

            <Engine.ExportDefinition(100, "Esiste VAR.", False, False)>
            Public Property EsisteVariazioni As String

            <Engine.ExportDefinition(110, "Esiste GEST.", False, False)>
            Public Property EsisteGestionale As String

            <Engine.ExportDefinition(120, "Anno Dich.ICI", False, False)>
            Public Property AnnoDichiarazione As String

            ''' <summary>
            ''' Filled from NumeroDichiarazione, as in the complete export.
            ''' </summary>
            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            <Engine.ExportDefinition(150, "Denominazione", False, False)>
            Public Property Denominazione As String


            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String


            <Engine.ExportDefinition(170, "Abit.Pr.", False, False)>
            Public Property AbitazionePrincipale As String

        End Class

        ''' <summary>
        ''' Classe che espone le informazioni base delle altre fattispecie report 31 verifica gestionale ICI
        ''' </summary>
        Public Class AltreCasisticheRecordBase
            Inherits ReportRecord


            ''' <summary>
            ''' Text from ICI.Report31CasisticaDescrizione for the case AvviaVerifica passes:
            ''' IdCompletoIntestatariCorrispondenti, IdParzialeIntestatariCorrispondenti or
            ''' IdNonRiscontrato. This base has no ProprietariDiversi column, and
            ''' RenderAltreCasistiche never calls OttieniCasistica.
            ''' </summary>
            <Engine.ExportDefinition(5, "Casistica", False, True)>
            Public Property Report31Casistica As String

            ''' <summary>
            ''' When no declared property was found, the declared rendita stays Nothing, and VB
            ''' string equality treats Nothing as "", so an empty note Rendita gives "SI".
            ''' </summary>
            <Engine.ExportDefinition(20, "Rendita Uguale", False, True)>
            Public Property RenditaUguale As String

            ''' <summary>
            ''' The same rule applies to the address and the category: with no declared row they
            ''' match only an empty note value.
            ''' </summary>
            <Engine.ExportDefinition(30, "Indirizzo Uguale", False, True)>
            Public Property IndirizzoUguale As String

            <Engine.ExportDefinition(40, "Categoria Uguale", False, True)>
            Public Property CategoriaUguale As String
        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dell'immobile - variazioni - delle altre fattispecie report 31 verifica gestionale ICI
        ''' </summary>
        Public Class AltreCasisticheImmobile
            Inherits AltreCasisticheRecordBase

            ''' <summary>
            ''' The Var columns always come from the note row. The Gest columns (108 to 114) stay
            ''' empty for IdNonRiscontrato, because each of them is set only when a declared table
            ''' is passed.
            ''' </summary>
            <Engine.ExportDefinition(100, "Var SEZ.", False, False)>
            Public Property VarSezione As String

            <Engine.ExportDefinition(102, "Var FOG.", False, False)>
            Public Property VarFoglio As String

            <Engine.ExportDefinition(104, "Var NUM.", False, False)>
            Public Property VarNumero As String

            <Engine.ExportDefinition(106, "Var SUB.", False, False)>
            Public Property VarSubalterno As String

            ''' <summary>
            ''' In the IdCompletoIntestatariCorrispondenti case these come from the search that
            ''' matched all four identifier parts; in the partial case they come from the group's
            ''' row 0.
            ''' </summary>
            <Engine.ExportDefinition(108, "Gest SEZ.", False, False)>
            Public Property GestSezione As String

            <Engine.ExportDefinition(110, "Gest FOG.", False, False)>
            Public Property GestFoglio As String

            <Engine.ExportDefinition(112, "Gest NUM.", False, False)>
            Public Property GestNumero As String

            <Engine.ExportDefinition(114, "Gest SUB.", False, False)>
            Public Property GestSubalterno As String

            ''' <summary>
            ''' Left Nothing when no declared table is passed, while CategoriaVariazioni is always
            ''' filled from the note.
            ''' </summary>
            <Engine.ExportDefinition(240, "CAT.GEST", False, False)>
            Public Property CategoriaGestionale As String

            <Engine.ExportDefinition(250, "CAT.VAR", False, False)>
            Public Property CategoriaVariazioni As String


            <Engine.ExportDefinition(260, "REND.GEST.", False, False)>
            Public Property RenditaGestionale As String


            <Engine.ExportDefinition(270, "REND.VAR.", False, False)>
            Public Property RenditaVariazioni As String


            <Engine.ExportDefinition(280, "INDIRIZZO GEST.", False, False)>
            Public Property IndirizzoGestionale As String

            <Engine.ExportDefinition(290, "INDIRIZZO VAR.", False, False)>
            Public Property IndirizzoVariazioni As String


        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - note variazione - delle altre fattispecie report 31 verifica gestionale ICI
        ''' </summary>
        Public Class AltreCasisticheSoggettiVariazioni
            Inherits AltreCasisticheRecordBase

            '            Sezione è come sopra perciò non la ridefinisco

            <Engine.ExportDefinition(120, "Data reg.Variaz.", False, False)>
            Public Property DataRegVariaz As String

            ''' <summary>
            ''' These records have no EsisteVariazioni or EsisteGestionale columns, so their first
            ''' column number is 120 and RenderAltreCasistiche fills only the note data.
            ''' </summary>
            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            <Engine.ExportDefinition(150, "VENDITORE", False, False)>
            Public Property Venditore As String

            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String

        End Class

        ''' <summary>
        ''' Classe che espone le informazioni dei soggetti - gestionale - delle altre fattispecie report 31 verifica gestionale ICI
        ''' </summary>
        Public Class AltreCasisticheSoggettiGestionale
            Inherits AltreCasisticheRecordBase

            '            Sezione è come sopra perciò non la ridefinisco

            <Engine.ExportDefinition(120, "Anno Dich.ICI", False, False)>
            Public Property AnnoDichiarazione As String

            ''' <summary>
            ''' Written only when RenderAltreCasistiche receives a holder table; in the
            ''' IdNonRiscontrato case no "G" records exist.
            ''' </summary>
            <Engine.ExportDefinition(130, "Nr.Nota", False, False)>
            Public Property NrNota As String


            <Engine.ExportDefinition(140, "CF.PIVA", False, False)>
            Public Property CodFiscale As String

            <Engine.ExportDefinition(150, "Denominazione", False, False)>
            Public Property Denominazione As String


            <Engine.ExportDefinition(160, "% POSS.", False, False)>
            Public Property PercPoss As String


            <Engine.ExportDefinition(170, "Abit.Pr.", False, False)>
            Public Property AbitazionePrincipale As String

        End Class

        ''' <summary>
        ''' Connection used by GestionaleICIRicercaImmobile and GestionaleICIRicercaIntestatari.
        ''' AvviaVerifica assigns the result of DB.GetNewConnection to it at the start of each run
        ''' and closes it both on cancel and at the normal end of the loop.
        ''' </summary>
        Dim _ConnessionUtilizzare As System.Data.Common.DbConnection

        ''' <summary>
        ''' A caller that uses either search method on its own must set this first, because both
        ''' methods pass it to DB.ExecQry.
        ''' </summary>
        Property ConnessionUtilizzare() As System.Data.Common.DbConnection
            Get
                Return _ConnessionUtilizzare
            End Get
            Set(ByVal value As System.Data.Common.DbConnection)
                _ConnessionUtilizzare = value
            End Set
        End Property

        ''' <summary>
        ''' Set only by Annulla and reset to False when AvviaVerifica starts, so a cancel requested
        ''' before a run does not carry into that run.
        ''' </summary>
        Dim mElaborazioneAnnullata As Boolean

        ReadOnly Property ElaborazioneAnnullata() As Boolean
            Get
                Return mElaborazioneAnnullata
            End Get
        End Property

        Dim _NumeroErrori As Integer

        ''' <summary>
        ''' Dopo l'elaborazione fornisce il numero di errori di processo
        ''' </summary>
        Property NumeroErrori() As Integer
            Get
                Return _NumeroErrori
            End Get
            Set(ByVal value As Integer)
                _NumeroErrori = value
            End Set
        End Property

        ''' <summary>
        ''' Only raises the flag. AvviaVerifica reads it once per row, right after raising
        ''' AvanzamentoElaborazione, so a handler of that event can call Annulla and stop before the
        ''' current row is processed; a call from elsewhere takes effect at the next row.
        ''' </summary>
        Sub Annulla()
            mElaborazioneAnnullata = True
        End Sub

        ''' <summary>
        ''' Incremented before the event for each row, so the first event sees 1 and a full run ends
        ''' with this value equal to NumeroRecordElaborare; a cancelled run also counts the row it
        ''' did not process.
        ''' </summary>
        Dim _ProgressoCorrente As Integer
        Property ProgressoCorrente() As Integer
            Get
                Return _ProgressoCorrente
            End Get
            Set(ByVal value As Integer)
                _ProgressoCorrente = value
            End Set
        End Property

        ''' <summary>
        ''' Row count of the note table, set before the loop. With ProgressoCorrente it gives the
        ''' share done: 25 of 200 in an event means the 25th row is about to start.
        ''' </summary>
        Dim _NumeroRecordElaborare As Integer
        Property NumeroRecordElaborare() As Integer
            Get
                Return _NumeroRecordElaborare
            End Get
            Set(ByVal value As Integer)
                _NumeroRecordElaborare = value
            End Set
        End Property

        ''' <summary>
        ''' Sequence number for the complete-identifier export. RenderImmobileIdentificativoCompleto
        ''' increments it before copying it into ProgressivoVerifica, so after the reset in
        ''' AvviaVerifica the first block gets 1.
        ''' </summary>
        Dim _ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto As Integer
        Property ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto() As Integer
            Get
                Return _ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto
            End Get
            Set(ByVal value As Integer)
                _ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto = value
            End Set
        End Property

        ''' <summary>
        ''' Same scheme for the partial export, but one note row can raise it several times, once
        ''' for each distinct identifier the fallback search finds.
        ''' </summary>
        Dim _ProgressivoVerificaImmobileIncrociatiIdentificativoParziale As Integer
        Property ProgressivoVerificaImmobileIncrociatiIdentificativoParziale() As Integer
            Get
                Return _ProgressivoVerificaImmobileIncrociatiIdentificativoParziale
            End Get
            Set(ByVal value As Integer)
                _ProgressivoVerificaImmobileIncrociatiIdentificativoParziale = value
            End Set
        End Property

        ''' <summary>
        ''' Sequence number for the third export, incremented once per RenderAltreCasistiche call,
        ''' whichever of the three cases led there.
        ''' </summary>
        Dim _ProgressivoVerificaAltreCasistiche As Integer
        Property ProgressivoVerificaAltreCasistiche() As Integer
            Get
                Return _ProgressivoVerificaAltreCasistiche
            End Get
            Set(ByVal value As Integer)
                _ProgressivoVerificaAltreCasistiche = value
            End Set
        End Property

        ''' <summary>
        ''' Carries no arguments; handlers read ProgressoCorrente and NumeroRecordElaborare
        ''' themselves.
        ''' </summary>
        Public Delegate Sub AvanzamentoElaborazioneDelegato()

        ''' <summary>
        ''' Raised synchronously from the loop in AvviaVerifica, once per row and before anything of
        ''' that row is looked up.
        ''' </summary>
        Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato


        ''' <summary>
        ''' Returns the declared property rows that match the identifier in the latest declaration
        ''' year not later than annoDichiarazioneICI. Passing Nothing for filtroSez or filtroSub
        ''' drops that condition, which is what the fallback search does; foglio and numero are
        ''' always filtered. Example: rows exist for years P &lt; Q &lt; R and annoDichiarazioneICI
        ''' lies between Q and R, so the subquery yields Q and only year-Q rows return. With no row
        ''' up to that year, MAX gives NULL, the equality never holds and the table is empty.
        ''' </summary>
        Public Function GestionaleICIRicercaImmobile(annoDichiarazioneICI As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As System.Data.DataTable

            Dim Sql As String
            Dim Tbl As System.Data.DataTable = Nothing

            ' Later code reads these columns by name. The holder search uses AnnoDichiarazione,
            ' NumeroDichiarazione and CodiceOggetto. The fallback and the render methods use
            ' SezioneCatastale, FoglioCatastale, Mappale, Subalterno, DenominazioneVia,
            ' NumeroCivico, CodiceCategoriaCatastale and RenditaDichiarata. Renaming any of them
            ' breaks those readers.
            Sql = "  SELECT eio.AnnoDichiarazione,eio.NumeroDichiarazione,eid.CodiceContribuenteICI,eio.CodiceOggetto,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico,"
            Sql += DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso,eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico "
            Sql += " FROM ENT_ICIOggetti AS eio "
            Sql += "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
            Sql += "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
            ' "1=1" lets every following condition begin with AND, whether or not the optional
            ' ones are added.
            Sql += " WHERE 1=1 "
            ' The first call from AvviaVerifica passes the note's sezioneUrbana through ToString,
            ' which never returns Nothing, so this condition is always present there; only the
            ' fallback search passes Nothing.
            If filtroSez IsNot Nothing Then Sql += "  AND  " & DB.IsNULL("eio.SezioneCatastale", "''") & "=" & DB.fStr(filtroSez)
            Sql += "  AND  " & DB.IsNULL("eio.FoglioCatastale", "''") & "=" & DB.fStr(filtroFog)
            Sql += "  AND  " & DB.IsNULL("eio.Mappale", "''") & "=" & DB.fStr(filtroNum)
            If filtroSub IsNot Nothing Then Sql += "  AND  " & DB.IsNULL("eio.Subalterno", "''") & "=" & DB.fStr(filtroSub)
            ' l'istruzione per cui non permetto di trovare intestatari come prima con gli immobili posseduti date le variazioni
            Sql += "  AND eio.AnnoDichiarazione="
            ' The subquery repeats the outer identifier filters so that the maximum year is taken
            ' over the same property only. If the two sets of filters drift apart, the selected
            ' year can belong to other rows and the outer query can come back empty.
            Sql += " ( SELECT MAX(AnnoDichiarazione) "
            Sql += "   FROM  ENT_ICIOggetti AS eiosub "
            Sql += "   WHERE 1=1 "
            If filtroSez IsNot Nothing Then Sql += "        AND  " & DB.IsNULL("eiosub.SezioneCatastale", "''") & "=" & DB.fStr(filtroSez)
            Sql += "        AND  " & DB.IsNULL("eiosub.FoglioCatastale", "''") & "=" & DB.fStr(filtroFog)
            Sql += "        AND  " & DB.IsNULL("eiosub.Mappale", "''") & "=" & DB.fStr(filtroNum)
            If filtroSub IsNot Nothing Then Sql += "        AND  " & DB.IsNULL("eiosub.Subalterno", "''") & "=" & DB.fStr(filtroSub)
            ' This upper bound keeps later declarations out, so the result reflects the state at
            ' annoDichiarazioneICI even when newer years are loaded.
            Sql += "        AND eiosub.AnnoDichiarazione <=" & DB.fNum(annoDichiarazioneICI)
            Sql += " )"
            ' All rows share one year, so this order puts the highest NumeroDichiarazione first;
            ' the render methods take category, rendita and address from row 0, so this order
            ' decides which declaration is shown.
            Sql += " ORDER BY eio.AnnoDichiarazione DESC , eio.NumeroDichiarazione DESC "

            DB.ExecQry(Sql, Tbl, ConnessionUtilizzare, Nothing)
            Return Tbl
        End Function

        ''' <summary>
        ''' Returns the holders of each declaration that contains one of the given property rows,
        ''' one row per holder per listed object, with that object's PercentualeDiPossesso and
        ''' AbitazionePrincipale. tblImmobili must have AnnoDichiarazione, NumeroDichiarazione and
        ''' CodiceOggetto; if one declaration holds two listed objects, its holders appear twice.
        ''' </summary>
        Public Function GestionaleICIRicercaIntestatari(tblImmobili As System.Data.DataTable) As System.Data.DataTable
            Dim Sql As String
            Dim Tbl As System.Data.DataTable = Nothing

            ' The join to the holder registry uses year, number and CodiceContribuenteICI, while
            ' the join to the objects uses only year and number, so every object of a declaration
            ' pairs with each of its holder rows until the OR filter below narrows the objects.
            Sql = " SELECT ENT_ICIAnagraficheContribuenti.AnnoDichiarazione, ENT_ICIAnagraficheContribuenti.NumeroDichiarazione, ENT_ICIDichiarazioni.CodiceDichiaranteICI, ENT_ICIAnagraficheContribuenti.Cognome, "
            Sql += "        ENT_ICIAnagraficheContribuenti.Nome, ENT_ICIAnagraficheContribuenti.RagioneSociale, ENT_ICIAnagraficheContribuenti.CodiceFiscale, ENT_ICIAnagraficheContribuenti.PartitaIVA,ENT_ICIOggetti.PercentualeDiPossesso,ENT_ICIOggetti.AbitazionePrincipale  "
            Sql += "FROM    ENT_ICIAnagraficheContribuenti "
            Sql += "                INNER JOIN  ENT_ICIDichiarazioni ON ENT_ICIAnagraficheContribuenti.AnnoDichiarazione = ENT_ICIDichiarazioni.AnnoDichiarazione AND "
            Sql += "                            ENT_ICIAnagraficheContribuenti.NumeroDichiarazione = ENT_ICIDichiarazioni.NumeroDichiarazione AND "
            Sql += "                            ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI = ENT_ICIDichiarazioni.CodiceContribuenteICI "
            Sql += "INNER JOIN ENT_ICIOggetti ON ENT_ICIDichiarazioni.AnnoDichiarazione = ENT_ICIOggetti.AnnoDichiarazione AND "
            Sql += "                            ENT_ICIDichiarazioni.NumeroDichiarazione = ENT_ICIOggetti.NumeroDichiarazione"
            ' Starting from "1=0" lets each property row add an OR term: two rows give "1=0 OR (…)
            ' OR (…)", and an empty tblImmobili returns no holders rather than every holder.
            Sql += " WHERE 1=0 "
            'voglio trovare i titolari della medesima dichiarazione posseduti 

            For Each rigaImmobile In tblImmobili.Rows
                ' The same object listed twice only repeats a term and does not duplicate result
                ' rows; the SQL text grows by one term for each input row.
                Sql += " OR   (ENT_ICIOggetti.AnnoDichiarazione = " & DB.fNum(rigaImmobile("AnnoDichiarazione").ToString())
                Sql += "       AND ENT_ICIOggetti.NumeroDichiarazione = " & DB.fNum(rigaImmobile("NumeroDichiarazione").ToString())
                Sql += "       AND ENT_ICIOggetti.CodiceOggetto = " & DB.fNum(rigaImmobile("CodiceOggetto").ToString()) & ")"
            Next

            DB.ExecQry(Sql, Tbl, ConnessionUtilizzare, Nothing)
            Return Tbl
        End Function

        ''' <summary>
        ''' Opens a connection, loads the note rows for annoNoteVariazioneICI, creates the three CSV
        ''' exports and the log, resets the counters, and calls ICI.SvuotaDichiarazioniReport31 once
        ''' for the notes year. It then classifies every note row against declarations up to
        ''' annoDichiarazioneICI. A failing row is logged and counted in NumeroErrori, and the loop
        ''' goes on with the next row.
        ''' </summary>
        Public Sub AvviaVerifica(annoNoteVariazioneICI As String, annoDichiarazioneICI As String, fileOutput As String)
            ConnessionUtilizzare = DB.GetNewConnection
            mElaborazioneAnnullata = False
            ' Empty strings for every argument except the year. The columns read later from these
            ' rows are IDImport, immobili_id, ref_immobile, sezioneUrbana, Foglio, Numero,
            ' Subalterno, Indirizzo, Categoria, Rendita and FlagImmobile.
            Dim tblVariazioneICI_immobili As Data.DataTable = New ICI().FabbricatoRicerca("", "", "", "", "", "", annoNoteVariazioneICI, "")
            ' Insert at Length - 4 puts the suffix before a four-character extension, so "out.csv"
            ' becomes "out_IMM_ID_COMPLETO.csv". A fileOutput shorter than four characters makes
            ' Insert throw ArgumentOutOfRangeException here.
            Dim swImmobiliIdentificativoABCompleto As New DataExporter.Engine.CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_IMM_ID_COMPLETO"))
            Dim swImmobiliIdentificativoABParziale As New DataExporter.Engine.CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_IMM_ID_PARZIALE"))
            Dim swAltreFattispecie As New DataExporter.Engine.CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_ALTRE_CASISTICHE"))

            Dim sw As System.IO.StreamWriter = Nothing
            Try
                ' The log path is relative: "LOG\" plus the file name of fileOutput without its
                ' extension plus ".log", so "C:\x\out.csv" gives "LOG\out.log".
                sw = Fn.CreateStreamWriter("LOG\" & System.IO.Path.GetFileNameWithoutExtension(fileOutput) & ".log")
            Catch
                ' If the log cannot be opened, the three exports already created are closed and
                ' the same exception is rethrown to the caller.
                swImmobiliIdentificativoABCompleto.Close()
                swImmobiliIdentificativoABParziale.Close()
                swAltreFattispecie.Close()
                Throw
            End Try
            ' Every counter is reset here, so the same instance can be run again and each run
            ' reports only its own progress and errors.
            ProgressoCorrente = 0
            NumeroErrori = 0

            ' Set before the loop so the first progress event can already report the total.
            NumeroRecordElaborare = tblVariazioneICI_immobili.Rows.Count

            ' Reset so that ProgressivoVerifica in each export starts at 1 on every run.
            ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto = 0
            ProgressivoVerificaImmobileIncrociatiIdentificativoParziale = 0
            ProgressivoVerificaAltreCasistiche = 0

            Dim connTo As Integer      '0- default  1- produzione   2-tracciatura

            connTo = 1
            Dim ormConnect1 As Orm.Data.OrmDb = Nothing
            Dim ormConnect2 As Orm.Data.OrmDb = Nothing
            Dim ormConnect3 As Orm.Data.OrmDb = Nothing
            Dim ormConnect4 As Orm.Data.OrmDb = Nothing
            Dim ormConnect5 As Orm.Data.OrmDb = Nothing
            Dim ormConnect6 As Orm.Data.OrmDb = Nothing
            Dim ormConnect7 As Orm.Data.OrmDb = Nothing
            Dim ormConnect8 As Orm.Data.OrmDb = Nothing
            Dim ormConnect9 As Orm.Data.OrmDb = Nothing
            ' Called with connTo 1 before ICI.SvuotaDichiarazioniReport31 and with connTo 0 after
            ' it; this pair of calls surrounds the single call on the notes year, which runs
            ' before any row is classified.
            InizializzaConnessioneDatabaseProdotti(connTo, ormConnect1, ormConnect2, ormConnect3, ormConnect4, ormConnect5, ormConnect6, ormConnect7, ormConnect8, ormConnect9)
            ICI.SvuotaDichiarazioniReport31(annoNoteVariazioneICI)
            connTo = 0
            ' The nine variables are set back to Nothing so the second call receives the same
            ' starting values as the first.
            ormConnect1 = Nothing
            ormConnect2 = Nothing
            ormConnect3 = Nothing
            ormConnect4 = Nothing
            ormConnect5 = Nothing
            ormConnect6 = Nothing
            ormConnect7 = Nothing
            ormConnect8 = Nothing
            ormConnect9 = Nothing
            InizializzaConnessioneDatabaseProdotti(connTo, ormConnect1, ormConnect2, ormConnect3, ormConnect4, ormConnect5, ormConnect6, ormConnect7, ormConnect8, ormConnect9)

            ' The whole body sits inside Try, so a failure costs only the current row.
            For Riga As Integer = 0 To tblVariazioneICI_immobili.Rows.Count - 1
                Try
                    ProgressoCorrente += 1
                    RaiseEvent AvanzamentoElaborazione()
                    ' On cancel the log, the three exports and the connection are closed before
                    ' leaving. Records already written stay in the files, and the rows after this
                    ' one are neither classified nor passed to SettaTipoDichiarazioneLeggiDatiICI.
                    If ElaborazioneAnnullata Then
                        sw.Close()
                        swImmobiliIdentificativoABParziale.Close()
                        swImmobiliIdentificativoABCompleto.Close()
                        swAltreFattispecie.Close()
                        ConnessionUtilizzare.Close()

                        Exit Sub
                    End If

                    Dim tipoDichiarazione As ICI.Report31TipoDichiarazione
                    ' Note holders of this property; their CF column feeds the holder comparison
                    ' and the "V" records.
                    Dim tblVariazioneICI_intestatari As Data.DataTable = New ICI().FabbricatoOttieniIntestatari(tblVariazioneICI_immobili(Riga)("IDImport").ToString(), tblVariazioneICI_immobili(Riga)("immobili_id").ToString(), tblVariazioneICI_immobili(Riga)("ref_immobile").ToString(), ICI.FiltroTitolaritaValori.Contro)
                    ' First search, with all four identifier parts from the note. Empty note
                    ' values arrive as empty strings rather than Nothing, so an empty subalterno
                    ' is still a filter and is not dropped.
                    Dim tblGestionaleICI_immobili As Data.DataTable = GestionaleICIRicercaImmobile(annoDichiarazioneICI, tblVariazioneICI_immobili(Riga)("sezioneUrbana").ToString(), tblVariazioneICI_immobili(Riga)("Foglio").ToString(), tblVariazioneICI_immobili(Riga)("Numero").ToString(), tblVariazioneICI_immobili(Riga)("Subalterno").ToString())
                    'per la visualizzazione tabellare la query privilgia la sezione in inome su foglio e numero
                    If tblGestionaleICI_immobili.Rows.Count > 0 Then
                        Dim tblGestionaleICI_intestatari As Data.DataTable = GestionaleICIRicercaIntestatari(tblGestionaleICI_immobili)
                        ' Holders that differ go to the complete export; matching holders go to
                        ' the third export as IdCompletoIntestatariCorrispondenti. In both cases
                        ' tipoDichiarazione records the outcome for the registration step.
                        If Not ControllaICIVariazioniGestionaleStessiIntestatari(tblGestionaleICI_intestatari, tblVariazioneICI_intestatari) Then
                            RenderImmobileIdentificativoCompleto(swImmobiliIdentificativoABCompleto, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, tblGestionaleICI_immobili, tblGestionaleICI_intestatari)
                            tipoDichiarazione = ICI.Report31TipoDichiarazione.IdCompletoIntestatariNonCorrispondenti
                        Else
                            RenderAltreCasistiche(swAltreFattispecie, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, tblGestionaleICI_immobili, tblGestionaleICI_intestatari, ICI.Report31TipoDichiarazione.IdCompletoIntestatariCorrispondenti)
                            tipoDichiarazione = ICI.Report31TipoDichiarazione.IdCompletoIntestatariCorrispondenti
                        End If
                    Else
                        ' io faccio una ricerca aggiuntiva per determinare il caso B
                        ' solo dagli immobili trovati da questa query io controllo gli intestatari
                        Dim tblGestionaleICI_immobili1 As Data.DataTable = GestionaleICIRicercaImmobile(annoDichiarazioneICI, Nothing, tblVariazioneICI_immobili(Riga)("Foglio").ToString(), tblVariazioneICI_immobili(Riga)("Numero").ToString(), Nothing)
                        ' io cerco el immobile incrciadno solo foglio e numero in genere esce fuori solo un immobile
                        ' ma se ricerco la sezione con cui abbiamo cominciato è out order, in quanto va messa in fondo 
                        If tblGestionaleICI_immobili1.Rows.Count > 0 Then
                            'w rendo identificativo non completo alla stessa maniera di quello completo
                            For Each tblcasisCatastali In (From x In tblGestionaleICI_immobili1
                                                           Select Sez = x.Field(Of String)("SezioneCatastale"), Fog = x.Field(Of String)("FoglioCatastale"), Num = x.Field(Of String)("Mappale"), [Sub] = x.Field(Of String)("Subalterno")
                                                           ).Distinct
                                ' The fallback search passes Nothing for sezione and subalterno,
                                ' so GestionaleICIRicercaImmobile leaves those conditions out of
                                ' the SQL. Each distinct identifier it returns
                                ' is compared and reported on its own, with its own
                                ' ProgressivoVerifica. VB string equality treats Nothing and ""
                                ' alike, and every tuple comes from these same rows, so the group
                                ' is never empty. That matters because CopyToDataTable throws on
                                ' an empty source.
                                Dim SoggettiVariazioni = From x In tblGestionaleICI_immobili1 Where x.Field(Of String)("SezioneCatastale") = tblcasisCatastali.Sez And x.Field(Of String)("FoglioCatastale") = tblcasisCatastali.Fog And x.Field(Of String)("Mappale") = tblcasisCatastali.Num And x.Field(Of String)("Subalterno") = tblcasisCatastali.[Sub]

                                ' Holders are looked up for this group alone, so the comparison
                                ' and the Esiste flags see only the declarations of this one
                                ' identifier.
                                Dim tblGestioneICI_intestatari As Data.DataTable = GestionaleICIRicercaIntestatari(SoggettiVariazioni.CopyToDataTable)
                                If Not ControllaICIVariazioniGestionaleStessiIntestatari(tblGestioneICI_intestatari, tblVariazioneICI_intestatari) Then
                                    ' CopyToDataTable runs the group query again here; row 0 of
                                    ' the new table supplies the Gest columns and the group's
                                    ' identifier.
                                    RenderImmobileIdentificativoParziale(swImmobiliIdentificativoABParziale, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, SoggettiVariazioni.CopyToDataTable, tblGestioneICI_intestatari)
                                    ' tipoDichiarazione is overwritten for every group, so when
                                    ' the fallback finds several identifiers only the outcome of
                                    ' the last group reaches SettaTipoDichiarazioneLeggiDatiICI.
                                    tipoDichiarazione = ICI.Report31TipoDichiarazione.IdParzialeIntestatariNonCorrispondenti
                                Else
                                    RenderAltreCasistiche(swAltreFattispecie, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, SoggettiVariazioni.CopyToDataTable, tblGestioneICI_intestatari, ICI.Report31TipoDichiarazione.IdParzialeIntestatariCorrispondenti)
                                    tipoDichiarazione = ICI.Report31TipoDichiarazione.IdParzialeIntestatariCorrispondenti
                                End If
                            Next
                        Else
                            ' io devo distinguere per fogllio, numero e sezione, alcune variazioni riguardano due note per variazione
                            ' una note per variazione si è verificato il caso in cui nelle variazioni arriva anche una nota per variazione non accorpata e non solo per 
                            RenderAltreCasistiche(swAltreFattispecie, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, Nothing, Nothing, ICI.Report31TipoDichiarazione.IdNonRiscontrato)
                            ' Neither search matched. RenderAltreCasistiche gets Nothing for both
                            ' declared tables and writes only the "I" record and the note holders.
                            tipoDichiarazione = ICI.Report31TipoDichiarazione.IdNonRiscontrato
                        End If
                    End If
                    ' Every path above assigns tipoDichiarazione, including the fallback, whose
                    ' group loop runs at least once when rows were found. This call comes after
                    ' the CSV records are written, so if it throws, the row is counted as an error
                    ' although its records are already in the exports.
                    SettaTipoDichiarazioneLeggiDatiICI(tipoDichiarazione, tblVariazioneICI_immobili(Riga), tblVariazioneICI_intestatari, annoNoteVariazioneICI)


                Catch ex As Exception
                    NumeroErrori += 1
                    sw.WriteLine("Errore durante l'elaborazione della riga " & Riga.ToString() & ", Sez.: " & tblVariazioneICI_immobili(Riga)("sezioneUrbana").ToString() & ", Foglio: " & tblVariazioneICI_immobili(Riga)("Foglio").ToString() & ", Numero: " & tblVariazioneICI_immobili.Rows(Riga)("Numero").ToString() & ", Sub: " & tblVariazioneICI_immobili(Riga)("Subalterno").ToString() & ", Indirizzo: " & tblVariazioneICI_immobili(Riga)("Indirizzo").ToString() & ", Err:" & ex.Message)
                End Try
            Next

            ' Normal end: closes the same five resources as the cancel path, in the same order.
            sw.Close()
            swImmobiliIdentificativoABParziale.Close()
            swImmobiliIdentificativoABCompleto.Close()
            swAltreFattispecie.Close()
            ConnessionUtilizzare.Close()

        End Sub

        ''' <summary>
        ''' Registers each note holder of one property under tipoDichiarazione through
        ''' ICI.RegistraDichiarazioneReport31, between a call to
        ''' InizializzaConnessioneDatabaseProdotti with connTo 1 and one with connTo 2. An empty
        ''' holder table registers nothing but still makes both calls. AvviaVerifica passes the
        ''' notes year as annoDichiarazione, not the declarations year.
        ''' </summary>
        Public Sub SettaTipoDichiarazioneLeggiDatiICI(tipoDichiarazione As ICI.Report31TipoDichiarazione, rigaImmobile As Data.DataRow, intestatari As Data.DataTable, annoDichiarazione As String)
            Dim connTo As Integer '0- default  1- produzione   2td
            connTo = 1
            Dim ormConnect1 As Orm.Data.OrmDb = Nothing
            Dim ormConnect2 As Orm.Data.OrmDb = Nothing
            Dim ormConnect3 As Orm.Data.OrmDb = Nothing
            Dim ormConnect4 As Orm.Data.OrmDb = Nothing
            Dim ormConnect5 As Orm.Data.OrmDb = Nothing
            Dim ormConnect6 As Orm.Data.OrmDb = Nothing
            Dim ormConnect7 As Orm.Data.OrmDb = Nothing
            Dim ormConnect8 As Orm.Data.OrmDb = Nothing
            Dim ormConnect9 As Orm.Data.OrmDb = Nothing
            InizializzaConnessioneDatabaseProdotti(connTo, ormConnect1, ormConnect2, ormConnect3, ormConnect4, ormConnect5, ormConnect6, ormConnect7, ormConnect8, ormConnect9)

            ' Columns read from each holder are CF, Cognome, Nome, DataNascita and
            ' ComuneNascitaSede, and from the property sezioneUrbana, Foglio, Numero, Subalterno
            ' and FlagImmobile. A missing column makes the DataRow indexer throw ArgumentException
            ' after the earlier holders are already registered, and AvviaVerifica counts the row
            ' as an error.
            For Each rigaSoggetto As Data.DataRow In intestatari.Rows
                ICI.RegistraDichiarazioneReport31(tipoDichiarazione, rigaSoggetto("CF").ToString(), rigaSoggetto("Cognome").ToString(), rigaSoggetto("Nome").ToString(), rigaSoggetto("DataNascita").ToString(), rigaSoggetto("ComuneNascitaSede").ToString(), annoDichiarazione, rigaImmobile("sezioneUrbana").ToString(), rigaImmobile("Foglio").ToString(), rigaImmobile("Numero").ToString(), rigaImmobile("Subalterno").ToString(), rigaImmobile("FlagImmobile").ToString())
            Next

            ' Reset as in AvviaVerifica so the second call starts from Nothing. The next
            ' InizializzaConnessioneDatabaseProdotti call in this class is the connTo 1 call for
            ' the following row.
            connTo = 2
            ormConnect1 = Nothing
            ormConnect2 = Nothing
            ormConnect3 = Nothing
            ormConnect4 = Nothing
            ormConnect5 = Nothing
            ormConnect6 = Nothing
            ormConnect7 = Nothing
            ormConnect8 = Nothing
            ormConnect9 = Nothing
            InizializzaConnessioneDatabaseProdotti(connTo, ormConnect1, ormConnect2, ormConnect3, ormConnect4, ormConnect5, ormConnect6, ormConnect7, ormConnect8, ormConnect9)

        End Sub

        ''' <summary>
        ''' True only when both sides hold the same identifiers in the same count. The declared side
        ''' becomes the distinct values of CodiceFiscale, or of PartitaIVA when the trimmed
        ''' CodiceFiscale is blank, and Key makes Distinct compare by value. The note side keeps
        ''' every CF row. Example: declared A, A, B give A, B; note CFs B, A sort to A, B and match,
        ''' but note A, A, B give 3 against 2 and return False. A NULL CodiceFiscale makes Trim
        ''' throw, because Field(Of String) returns Nothing for DBNull.
        ''' </summary>
        Public Function ControllaICIVariazioniGestionaleStessiIntestatari(tblSoggettiGestionale As Data.DataTable, tblSoggettiVariazioni As Data.DataTable) As Boolean
            'Ordinare per alfabetico cond per CF e PIVA, ma l'utilizzo dello stesso sort nelle due tabelle consente di controllare che siano gli stessi 
            Dim SoggettiGestionale = (From soggettoGestionale In tblSoggettiGestionale
                                      Select New With {Key .CfPIVA = If(soggettoGestionale.Field(Of String)("CodiceFiscale").Trim <> "", soggettoGestionale.Field(Of String)("CodiceFiscale").Trim, soggettoGestionale.Field(Of String)("PartitaIVA").Trim)}).Distinct _
                                      .OrderBy(Function(x) x.CfPIVA)
            ' The note CFs are not trimmed here, so a trailing space on the note side makes that
            ' pair differ, whereas OttieniCasistica trims and upper-cases both sides.
            Dim SoggettiVariazioni = (From soggettoVariazione In tblSoggettiVariazioni
                                      Select New With {.CfPIVA = soggettoVariazione.Field(Of String)("CF")}).
                                       OrderBy(Function(x) x.CfPIVA)
            ' Unequal counts already mean different holders. With equal counts both lists are
            ' sorted the same way, so a position-by-position test is enough; two empty tables give
            ' True.
            If SoggettiGestionale.Count <> SoggettiVariazioni.Count Then Return False
            For i As Integer = 0 To SoggettiGestionale.Count - 1
                If SoggettiGestionale(i).CfPIVA <> SoggettiVariazioni(i).CfPIVA Then Return False
            Next
            Return True

        End Function

        ''' <summary>
        ''' Returns "" when no declared holder table is passed, "B" when at least one holder appears
        ''' on both sides after trimming and upper-casing, and "A" when none does, including when
        ''' either side is empty. The render methods store the result in ProprietariDiversi.
        ''' </summary>
        Public Function OttieniCasistica(tblSoggettiGestionale As Data.DataTable, tblSoggettiVariazioni As Data.DataTable) As String
            If tblSoggettiGestionale Is Nothing Then Return ""
            ' Without Key the anonymous values compare by reference, so Distinct keeps repeats;
            ' the any-match scan below gives the same answer either way, and the sorting does not
            ' affect it.
            Dim SoggettiGestionale = (From soggettoGestionale In tblSoggettiGestionale
                                      Select New With {.CfPIVA = If(soggettoGestionale.Field(Of String)("CodiceFiscale").Trim <> "", soggettoGestionale.Field(Of String)("CodiceFiscale").Trim, soggettoGestionale.Field(Of String)("PartitaIVA").Trim)}).Distinct() _
                                      .OrderBy(Function(x) x.CfPIVA)
            Dim SoggettiVariazioni = (From soggettoVariazione In tblSoggettiVariazioni
                                      Select New With {.CfPIVA = soggettoVariazione.Field(Of String)("CF")}) _
                                      .OrderBy(Function(x) x.CfPIVA)
            ' The nested scan stops at the first common value. Example: declared A, B against note
            ' C, B, which sorts to B, C: i = 0 finds nothing, and i = 1 matches at j = 0, so the
            ' result is "B".
            For i As Integer = 0 To SoggettiGestionale.Count - 1
                For j As Integer = 0 To SoggettiVariazioni.Count - 1
                    If (SoggettiGestionale(i).CfPIVA.ToUpper().Trim() = SoggettiVariazioni(j).CfPIVA.ToUpper().Trim()) Then
                        Return "B"
                    End If
                Next
            Next
            Return "A"
        End Function

        ''' <summary>
        ''' Writes one partial-identifier block through sw: an "I" record that compares the note's
        ''' property with row 0 of one identifier group, then one "V" record per note holder and one
        ''' "G" record per declared holder, in that order. Row 0 is read without a check, so
        ''' tblGestionaleICIImmobile must have rows; AvviaVerifica passes only non-empty groups.
        ''' </summary>
        Public Sub RenderImmobileIdentificativoParziale(sw As Engine.ExportProvider, rigaVariazioneICIImmobile As Data.DataRow, tblVariazioneICIIntestatari As Data.DataTable, tblGestionaleICIImmobile As Data.DataTable, tblGestionaleICIIntestatari As Data.DataTable)
            Dim rigaIDParzialeImmobile = New IdParzialeImmobile
            Dim idParzialeGestionale As New List(Of IdParzialeSoggettiGestionale)
            Dim listaIdParzialeSoggettiVariazioni As New List(Of IdParzialeSoggettiVariazioni)

            Try
                ' Incremented before any field is filled, so numbering starts at 1 and even a call
                ' that later throws uses up a number.
                ProgressivoVerificaImmobileIncrociatiIdentificativoParziale += 1

                rigaIDParzialeImmobile.TipoRecord = "I"


                rigaIDParzialeImmobile.ProgressivoVerifica = ProgressivoVerificaImmobileIncrociatiIdentificativoParziale
                rigaIDParzialeImmobile.CategoriaGestionale = tblGestionaleICIImmobile(0)("CodiceCategoriaCatastale").ToString.Trim.ToUpper()
                rigaIDParzialeImmobile.CategoriaVariazioni = rigaVariazioneICIImmobile("Categoria").ToString.Trim.ToUpper()
                rigaIDParzialeImmobile.CategoriaUguale = If(rigaIDParzialeImmobile.CategoriaGestionale = rigaIDParzialeImmobile.CategoriaVariazioni, "SI", "NO")
                rigaIDParzialeImmobile.IndirizzoGestionale = tblGestionaleICIImmobile(0)("DenominazioneVia").ToString + " " + tblGestionaleICIImmobile(0)("NumeroCivico").ToString
                rigaIDParzialeImmobile.IndirizzoVariazioni = rigaVariazioneICIImmobile("Indirizzo").ToString
                rigaIDParzialeImmobile.IndirizzoUguale = If(rigaIDParzialeImmobile.IndirizzoGestionale = rigaIDParzialeImmobile.IndirizzoVariazioni, "SI", "NO")
                rigaIDParzialeImmobile.ProprietariDiversi = OttieniCasistica(tblGestionaleICIIntestatari, tblVariazioneICIIntestatari)
                rigaIDParzialeImmobile.RenditaGestionale = tblGestionaleICIImmobile(0)("RenditaDichiarata").ToString
                rigaIDParzialeImmobile.RenditaVariazioni = rigaVariazioneICIImmobile("Rendita").ToString
                rigaIDParzialeImmobile.RenditaUguale = If(rigaIDParzialeImmobile.RenditaGestionale = rigaIDParzialeImmobile.RenditaVariazioni, "SI", "NO")

                rigaIDParzialeImmobile.GestSezione = tblGestionaleICIImmobile(0)("SezioneCatastale").ToString
                rigaIDParzialeImmobile.GestFoglio = tblGestionaleICIImmobile(0)("FoglioCatastale").ToString
                rigaIDParzialeImmobile.GestNumero = tblGestionaleICIImmobile(0)("Mappale").ToString
                rigaIDParzialeImmobile.GestSubalterno = tblGestionaleICIImmobile(0)("Subalterno").ToString

                ' The Var columns come from the note row and the Gest columns above come from the
                ' declared group, so a sezione or subalterno mismatch shows side by side.
                rigaIDParzialeImmobile.VarSezione = rigaVariazioneICIImmobile("sezioneUrbana").ToString
                rigaIDParzialeImmobile.VarFoglio = rigaVariazioneICIImmobile("Foglio").ToString
                rigaIDParzialeImmobile.VarNumero = rigaVariazioneICIImmobile("Numero").ToString
                rigaIDParzialeImmobile.VarSubalterno = rigaVariazioneICIImmobile("Subalterno").ToString

                ' The "I" record is written before the holder lists, so a failure inside a holder
                ' loop leaves a block holding only its "I" record, or its "I" and "V" records.
                sw.WriteRecord(rigaIDParzialeImmobile)


                For Each rigaSoggettoVariazioni In tblVariazioneICIIntestatari.Rows
                    Dim rigaIDParzialeSoggettiVariazioni = New IdParzialeSoggettiVariazioni
                    ' CopiaRecord gets the "I" record as source before the subject fields are set;
                    ' TipoRecord is set after it, so whatever the copy brings over, this record
                    ' ends as "V".
                    ReportRecord.CopiaRecord(rigaIDParzialeImmobile, rigaIDParzialeSoggettiVariazioni)
                    rigaIDParzialeSoggettiVariazioni.TipoRecord = "V"
                    rigaIDParzialeSoggettiVariazioni.CodFiscale = rigaSoggettoVariazioni("CF").ToString()
                    rigaIDParzialeSoggettiVariazioni.DataRegVariaz = rigaSoggettoVariazioni("DataAtto").ToString()
                    ' VB's Or evaluates both operands, so a NULL in either CodiceFiscale or
                    ' PartitaIVA of a declared holder makes Trim throw, even when the other column
                    ' would have matched.
                    rigaIDParzialeSoggettiVariazioni.EsisteGestionale = If(tblGestionaleICIIntestatari.AsEnumerable.Where(Function(x) x.Field(Of String)("CodiceFiscale").Trim.ToUpper = rigaSoggettoVariazioni("CF").ToString().Trim.ToUpper() Or x.Field(Of String)("PartitaIVA").Trim.ToUpper = rigaSoggettoVariazioni("CF").ToString().Trim.ToUpper()).Count <> 0, "SI", "NO")
                    rigaIDParzialeSoggettiVariazioni.EsisteVariazioni = "SI"
                    rigaIDParzialeSoggettiVariazioni.NrNota = rigaSoggettoVariazioni("Nota").ToString()
                    rigaIDParzialeSoggettiVariazioni.PercPoss = rigaSoggettoVariazioni("Possesso").ToString()
                    rigaIDParzialeSoggettiVariazioni.Venditore = rigaSoggettoVariazioni("Denominazione").ToString()
                    listaIdParzialeSoggettiVariazioni.Add(rigaIDParzialeSoggettiVariazioni)
                Next
                ' All "V" records go out in one WriteRecord call after the loop; an empty holder
                ' table passes an empty list.
                sw.WriteRecord(Of IdParzialeSoggettiVariazioni)(listaIdParzialeSoggettiVariazioni)


                For Each rigaSoggettiGestionale In tblGestionaleICIIntestatari.Rows
                    Dim RigaIDParzialeSoggettiGestionale = New IdParzialeSoggettiGestionale
                    ' Same ordering as for "V": copy from the "I" record first, then set
                    ' TipoRecord to "G" and the holder fields.
                    ReportRecord.CopiaRecord(rigaIDParzialeImmobile, RigaIDParzialeSoggettiGestionale)
                    RigaIDParzialeSoggettiGestionale.TipoRecord = "G"
                    RigaIDParzialeSoggettiGestionale.AbitazionePrincipale = rigaSoggettiGestionale("AbitazionePrincipale").ToString
                    RigaIDParzialeSoggettiGestionale.CodFiscale = If(rigaSoggettiGestionale("CodiceFiscale").ToString.Trim <> "", rigaSoggettiGestionale("CodiceFiscale").ToString, rigaSoggettiGestionale("PartitaIVA").ToString)
                    RigaIDParzialeSoggettiGestionale.AnnoDichiarazione = rigaSoggettiGestionale("AnnoDichiarazione").ToString
                    RigaIDParzialeSoggettiGestionale.Denominazione = rigaSoggettiGestionale("Cognome").ToString + " " + rigaSoggettiGestionale("Nome").ToString + rigaSoggettiGestionale("RagioneSociale").ToString
                    RigaIDParzialeSoggettiGestionale.EsisteGestionale = "SI"
                    'Esiste Var con join sul codice fiscale
                    RigaIDParzialeSoggettiGestionale.EsisteVariazioni = If(tblVariazioneICIIntestatari.AsEnumerable.Where(Function(x) x.Field(Of String)("CF").Trim.ToUpper = rigaSoggettiGestionale("CodiceFiscale").ToString().Trim.ToUpper() Or x.Field(Of String)("CF").Trim.ToUpper = rigaSoggettiGestionale("PartitaIVA").ToString().Trim.ToUpper()).Count <> 0, "SI", "NO")
                    RigaIDParzialeSoggettiGestionale.PercPoss = Fn.FormattaVirgola(rigaSoggettiGestionale("PercentualeDiPossesso").ToString) + "%"
                    RigaIDParzialeSoggettiGestionale.NrNota = rigaSoggettiGestionale("NumeroDichiarazione").ToString
                    idParzialeGestionale.Add(RigaIDParzialeSoggettiGestionale)
                Next
                sw.WriteRecord(Of IdParzialeSoggettiGestionale)(idParzialeGestionale)
            Catch ex As Exception
                Throw ex
            End Try


        End Sub


        ''' <summary>
        ''' Same block layout as RenderImmobileIdentificativoParziale but for a full identifier
        ''' match, with its own counter. The identifier columns come only from declared row 0, and
        ''' there are no separate Var columns. Row 0 is read without a check; AvviaVerifica calls
        ''' this only after the declared table has rows.
        ''' </summary>
        Public Sub RenderImmobileIdentificativoCompleto(sw As Engine.ExportProvider, rigaVariazioneICIImmobile As Data.DataRow, tblVariazioneICIIntestatari As Data.DataTable, tblGestionaleICIImmobile As Data.DataTable, tblGestionaleICIIntestatari As Data.DataTable)
            Dim rigaIdCompletoImmobile = New IdCompletoImmobile
            Dim idCompletoGestionale As New List(Of IdCompletoSoggettiGestionale)
            Dim listaIdCompletoSoggettiVariazioni As New List(Of IdCompletoSoggettiVariazioni)

            Try
                ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto += 1

                rigaIdCompletoImmobile.TipoRecord = "I"


                rigaIdCompletoImmobile.ProgressivoVerifica = ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto
                rigaIdCompletoImmobile.CategoriaGestionale = tblGestionaleICIImmobile(0)("CodiceCategoriaCatastale").ToString.Trim.ToUpper()
                rigaIdCompletoImmobile.CategoriaVariazioni = rigaVariazioneICIImmobile("Categoria").ToString.Trim.ToUpper()
                rigaIdCompletoImmobile.CategoriaUguale = If(rigaIdCompletoImmobile.CategoriaGestionale = rigaIdCompletoImmobile.CategoriaVariazioni, "SI", "NO")
                rigaIdCompletoImmobile.Foglio = tblGestionaleICIImmobile(0)("FoglioCatastale").ToString
                rigaIdCompletoImmobile.IndirizzoGestionale = tblGestionaleICIImmobile(0)("DenominazioneVia").ToString + " " + tblGestionaleICIImmobile(0)("NumeroCivico").ToString
                rigaIdCompletoImmobile.IndirizzoVariazioni = rigaVariazioneICIImmobile("Indirizzo").ToString
                rigaIdCompletoImmobile.IndirizzoUguale = If(rigaIdCompletoImmobile.IndirizzoGestionale = rigaIdCompletoImmobile.IndirizzoVariazioni, "SI", "NO")
                rigaIdCompletoImmobile.Numero = tblGestionaleICIImmobile(0)("Mappale").ToString
                ' Reached only when ControllaICIVariazioniGestionaleStessiIntestatari found the
                ' holder sets different, so "B" here marks a partial overlap and "A" marks no
                ' shared holder at all.
                rigaIdCompletoImmobile.ProprietariDiversi = OttieniCasistica(tblGestionaleICIIntestatari, tblVariazioneICIIntestatari)
                rigaIdCompletoImmobile.RenditaGestionale = tblGestionaleICIImmobile(0)("RenditaDichiarata").ToString

                rigaIdCompletoImmobile.RenditaVariazioni = rigaVariazioneICIImmobile("Rendita").ToString
                rigaIdCompletoImmobile.RenditaUguale = If(rigaIdCompletoImmobile.RenditaGestionale = rigaIdCompletoImmobile.RenditaVariazioni, "SI", "NO")

                rigaIdCompletoImmobile.Sezione = tblGestionaleICIImmobile(0)("SezioneCatastale").ToString
                rigaIdCompletoImmobile.Subalterno = tblGestionaleICIImmobile(0)("Subalterno").ToString

                sw.WriteRecord(rigaIdCompletoImmobile)


                For Each rigaSoggettoVariazioni In tblVariazioneICIIntestatari.Rows
                    Dim idCompletoSoggettiVariazione = New IdCompletoSoggettiVariazioni

                    ReportRecord.CopiaRecord(rigaIdCompletoImmobile, idCompletoSoggettiVariazione)

                    idCompletoSoggettiVariazione.TipoRecord = "V"
                    idCompletoSoggettiVariazione.CodFiscale = rigaSoggettoVariazioni("CF").ToString()
                    idCompletoSoggettiVariazione.DataRegVariaz = rigaSoggettoVariazioni("DataAtto").ToString()
                    idCompletoSoggettiVariazione.EsisteGestionale = If(tblGestionaleICIIntestatari.AsEnumerable.Where(Function(x) x.Field(Of String)("CodiceFiscale").Trim.ToUpper = rigaSoggettoVariazioni("CF").ToString().Trim.ToUpper() Or x.Field(Of String)("PartitaIVA").Trim.ToUpper = rigaSoggettoVariazioni("CF").ToString().Trim.ToUpper()).Count <> 0, "SI", "NO")
                    idCompletoSoggettiVariazione.EsisteVariazioni = "SI"
                    idCompletoSoggettiVariazione.NrNota = rigaSoggettoVariazioni("Nota").ToString()
                    idCompletoSoggettiVariazione.PercPoss = rigaSoggettoVariazioni("Possesso").ToString()
                    idCompletoSoggettiVariazione.Venditore = rigaSoggettoVariazioni("Denominazione").ToString()
                    listaIdCompletoSoggettiVariazioni.Add(idCompletoSoggettiVariazione)
                Next
                sw.WriteRecord(Of IdCompletoSoggettiVariazioni)(listaIdCompletoSoggettiVariazioni)

                ' Declared holders repeat when one declaration lists several matching objects, and
                ' each repeat still becomes its own "G" record.
                For Each rigaSoggettiGestionale In tblGestionaleICIIntestatari.Rows
                    Dim rigaIdCompletoSoggettiGestionale = New IdCompletoSoggettiGestionale

                    ReportRecord.CopiaRecord(rigaIdCompletoImmobile, rigaIdCompletoSoggettiGestionale)

                    rigaIdCompletoSoggettiGestionale.TipoRecord = "G"
                    rigaIdCompletoSoggettiGestionale.AbitazionePrincipale = rigaSoggettiGestionale("AbitazionePrincipale").ToString
                    rigaIdCompletoSoggettiGestionale.CodFiscale = If(rigaSoggettiGestionale("CodiceFiscale").ToString.Trim <> "", rigaSoggettiGestionale("CodiceFiscale").ToString, rigaSoggettiGestionale("PartitaIVA").ToString)
                    rigaIdCompletoSoggettiGestionale.AnnoDichiarazione = rigaSoggettiGestionale("AnnoDichiarazione").ToString
                    rigaIdCompletoSoggettiGestionale.Denominazione = rigaSoggettiGestionale("Cognome").ToString + " " + rigaSoggettiGestionale("Nome").ToString + rigaSoggettiGestionale("RagioneSociale").ToString
                    rigaIdCompletoSoggettiGestionale.EsisteGestionale = "SI"
                    'Esiste Var con join sul codice fiscale
                    rigaIdCompletoSoggettiGestionale.EsisteVariazioni = If(tblVariazioneICIIntestatari.AsEnumerable.Where(Function(x) x.Field(Of String)("CF").Trim.ToUpper = rigaSoggettiGestionale("CodiceFiscale").ToString().Trim.ToUpper() Or x.Field(Of String)("CF").Trim.ToUpper = rigaSoggettiGestionale("PartitaIVA").ToString().Trim.ToUpper()).Count <> 0, "SI", "NO")
                    rigaIdCompletoSoggettiGestionale.PercPoss = Fn.FormattaVirgola(rigaSoggettiGestionale("PercentualeDiPossesso").ToString) + "%"
                    rigaIdCompletoSoggettiGestionale.NrNota = rigaSoggettiGestionale("NumeroDichiarazione").ToString
                    idCompletoGestionale.Add(rigaIdCompletoSoggettiGestionale)
                Next
                sw.WriteRecord(Of IdCompletoSoggettiGestionale)(idCompletoGestionale)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Writes a block to the third export for the cases that need no mismatch report, with
        ''' casistica turned into text for the Casistica column. Each declared field is set only
        ''' when a declared table is passed, and "G" records only when a holder table is passed, so
        ''' IdNonRiscontrato produces just the "I" record and its "V" records.
        ''' </summary>
        Public Sub RenderAltreCasistiche(sw As Engine.ExportProvider, rigaVariazioneICIImmobile As Data.DataRow, tblVariazioneICIIntestatari As Data.DataTable, tblGestionaleICIImmobile As Data.DataTable, tblGestionaleICIIntestatari As Data.DataTable, casistica As ICI.Report31TipoDichiarazione)



            Dim rigaCasisticheImmobile = New AltreCasisticheImmobile
            Dim casisticheGestionale As New List(Of AltreCasisticheSoggettiGestionale)
            Dim casisticheSoggettiVariazioni As New List(Of AltreCasisticheSoggettiVariazioni)

            Try
                ProgressivoVerificaAltreCasistiche += 1

                rigaCasisticheImmobile.TipoRecord = "I"
                rigaCasisticheImmobile.Report31Casistica = ICI.Report31CasisticaDescrizione(casistica)
                rigaCasisticheImmobile.ProgressivoVerifica = ProgressivoVerificaAltreCasistiche
                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.CategoriaGestionale = tblGestionaleICIImmobile(0)("CodiceCategoriaCatastale").ToString.Trim.ToUpper()
                rigaCasisticheImmobile.CategoriaVariazioni = rigaVariazioneICIImmobile("Categoria").ToString.Trim.ToUpper()
                rigaCasisticheImmobile.CategoriaUguale = If(rigaCasisticheImmobile.CategoriaGestionale = rigaCasisticheImmobile.CategoriaVariazioni, "SI", "NO")
                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.IndirizzoGestionale = tblGestionaleICIImmobile(0)("DenominazioneVia").ToString + " " + tblGestionaleICIImmobile(0)("NumeroCivico").ToString
                rigaCasisticheImmobile.IndirizzoVariazioni = rigaVariazioneICIImmobile("Indirizzo").ToString
                rigaCasisticheImmobile.IndirizzoUguale = If(rigaCasisticheImmobile.IndirizzoGestionale = rigaCasisticheImmobile.IndirizzoVariazioni, "SI", "NO")

                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.RenditaGestionale = tblGestionaleICIImmobile(0)("RenditaDichiarata").ToString

                rigaCasisticheImmobile.RenditaVariazioni = rigaVariazioneICIImmobile("Rendita").ToString
                rigaCasisticheImmobile.RenditaUguale = If(rigaCasisticheImmobile.RenditaGestionale = rigaCasisticheImmobile.RenditaVariazioni, "SI", "NO")

                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.GestSezione = tblGestionaleICIImmobile(0)("SezioneCatastale").ToString
                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.GestFoglio = tblGestionaleICIImmobile(0)("FoglioCatastale").ToString
                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.GestNumero = tblGestionaleICIImmobile(0)("Mappale").ToString
                If tblGestionaleICIImmobile IsNot Nothing Then rigaCasisticheImmobile.GestSubalterno = tblGestionaleICIImmobile(0)("Subalterno").ToString

                rigaCasisticheImmobile.VarSezione = rigaVariazioneICIImmobile("sezioneUrbana").ToString
                rigaCasisticheImmobile.VarFoglio = rigaVariazioneICIImmobile("Foglio").ToString
                rigaCasisticheImmobile.VarNumero = rigaVariazioneICIImmobile("Numero").ToString
                rigaCasisticheImmobile.VarSubalterno = rigaVariazioneICIImmobile("Subalterno").ToString

                sw.WriteRecord(rigaCasisticheImmobile)


                For Each rigaSoggettoVariazioni In tblVariazioneICIIntestatari.Rows
                    ' io qui non ho il numero delle dichiarazioni
                    Dim casisticheSoggettiVariazione = New AltreCasisticheSoggettiVariazioni
                    ' As in the other render methods, TipoRecord is set after the copy from the
                    ' "I" record.
                    ReportRecord.CopiaRecord(rigaCasisticheImmobile, casisticheSoggettiVariazione)
                    casisticheSoggettiVariazione.TipoRecord = "V"
                    casisticheSoggettiVariazione.CodFiscale = rigaSoggettoVariazioni("CF").ToString()
                    casisticheSoggettiVariazione.DataRegVariaz = rigaSoggettoVariazioni("DataAtto").ToString()
                    casisticheSoggettiVariazione.NrNota = rigaSoggettoVariazioni("Nota").ToString()
                    casisticheSoggettiVariazione.PercPoss = rigaSoggettoVariazioni("Possesso").ToString()
                    casisticheSoggettiVariazione.Venditore = rigaSoggettoVariazioni("Denominazione").ToString()
                    casisticheSoggettiVariazioni.Add(casisticheSoggettiVariazione)
                Next
                sw.WriteRecord(Of AltreCasisticheSoggettiVariazioni)(casisticheSoggettiVariazioni)

                ' Nothing is passed only for IdNonRiscontrato; the other two cases always pass a
                ' table, which may still have no rows.
                If tblGestionaleICIIntestatari IsNot Nothing Then
                    For Each rigaSoggettiGestionale In tblGestionaleICIIntestatari.Rows
                        Dim casisticheSoggettiGestionale = New AltreCasisticheSoggettiGestionale

                        ReportRecord.CopiaRecord(rigaCasisticheImmobile, casisticheSoggettiGestionale)

                        casisticheSoggettiGestionale.TipoRecord = "G"
                        casisticheSoggettiGestionale.AbitazionePrincipale = rigaSoggettiGestionale("AbitazionePrincipale").ToString
                        casisticheSoggettiGestionale.CodFiscale = If(rigaSoggettiGestionale("CodiceFiscale").ToString.Trim <> "", rigaSoggettiGestionale("CodiceFiscale").ToString, rigaSoggettiGestionale("PartitaIVA").ToString)
                        casisticheSoggettiGestionale.AnnoDichiarazione = rigaSoggettiGestionale("AnnoDichiarazione").ToString
                        casisticheSoggettiGestionale.Denominazione = rigaSoggettiGestionale("Cognome").ToString + " " + rigaSoggettiGestionale("Nome").ToString + rigaSoggettiGestionale("RagioneSociale").ToString
                        casisticheSoggettiGestionale.PercPoss = Fn.FormattaVirgola(rigaSoggettiGestionale("PercentualeDiPossesso").ToString) + "%"
                        casisticheSoggettiGestionale.NrNota = rigaSoggettiGestionale("NumeroDichiarazione").ToString
                        casisticheGestionale.Add(casisticheSoggettiGestionale)
                    Next
                    sw.WriteRecord(Of AltreCasisticheSoggettiGestionale)(casisticheGestionale)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

    End Class

End Namespace
