' Holds, saves and looks up the control parameters used to check eligibility for a benefit, one
' row of ENT_AgevolazioniParametriControlloRequisiti per reference year and motivation ID. Numeric
' properties are kept as strings, formatted through DB.fNum, DB.fDbl, DB.fStr or DB.fBool when SQL
' is built, and read back with ToString. Carica fills the properties from the row and also derives
' AnnoCatastoFabbricati by querying CAT_ImportParametri. Salva deletes the row for the current key
' and inserts it again, while Modifica updates it in place. Ricerca returns a joined list with
' optional filters.
Namespace Enterprise.Agevolazioni
Public Class RequisitoParametriControllo


    ''' <summary>
    ''' Stored as an integer in TipoFlussoDichiarazioni through Fn.cnInt and converted back the same
    ''' way in Carica, so the values 0 and 1 are what saved rows mean; renumbering the members would
    ''' change the meaning of existing data.
    ''' </summary>
    Public Enum ElencoTipoDichiarazioniRedditi
        Sintetiche = 0
        Analitiche = 1
    End Enum

    ''' <summary>
    ''' Saved as an integer in the TipoAnagrafeResidenti column in the same way, so the member
    ''' values must stay fixed.
    ''' </summary>
    Public Enum ElencoTipoAnagrafeResidenti
        AnagrafeResidenti = 0
        AnagrafeISEE = 1
    End Enum

    ''' <summary>
    ''' Together with fIDAgevolazioneMotivazione this forms the key that Carica, Elimina, Salva and
    ''' Modifica use to pick the single row.
    ''' </summary>
    Public Property AnnoRiferimento As String
    Public Property fIDAgevolazioneMotivazione As String
    Public Property AnnoNucleoFamiliare As String
    Public Property AnnoConfrontoNucleoFamiliare As String
    Public Property AnnoRedditi As String
    Public Property AnniMorosita As String
    ''' <summary>
    ''' May hold several import IDs separated by commas; Salva and Modifica save it as text with
    ''' DB.fStr, and OttieniAnnoIDImportCatastoFabbricati splits it on commas.
    ''' </summary>
    Public Property fIDImportCatastoFabbricati As String
    ''' <summary>
    ''' Salva and Modifica never write this value; only Carica sets it, deriving it from
    ''' fIDImportCatastoFabbricati, so changing it by hand does not reach the database.
    ''' </summary>
    Public Property AnnoCatastoFabbricati As String
    Public Property TipoAnagrafeResidenti As ElencoTipoAnagrafeResidenti
    Public Property flIncrociaNucleoPerDataISEE As Boolean
    Public Property flIncrociaRedditiPerAnnoIsee As Boolean
    Public Property flIncrociaFabbricatiPerAnnoCatasto As Boolean
    Public Property TipoDichiarazioneRedditi As ElencoTipoDichiarazioniRedditi
    Public Property DetrazioneMassimaLocazioni As String
    Public Property RenditaPatrimonioMobiliarePercentuale As String
    Public Property DetrazioneMassimaPatrimonioMobiliare As String
    ''' <summary>
    ''' Salva, Carica and Modifica all map this property to the
    ''' DetrazioneMassimaPatrimonioImmobiliare column.
    ''' </summary>
    Public Property DetrazioneMinimaPatrimonioImmobiliare As String
    Public Property DetrazioneScalaEqDiversamenteAbili As String
    Public Property ValoreMaggiorazioneEntrambiGenitori As String
    Public Property ValoreMaggiorazione1GenitoreFigliMinorenni As String

    Sub Salva()
        ' Deleting any row with the same year and motivation first lets Salva work for both new
        ' and existing keys without leaving a duplicate; the insert then rebuilds the whole row
        ' from the properties.
        Elimina(AnnoRiferimento, fIDAgevolazioneMotivazione)
        DB.ExecQry(" INSERT INTO ENT_AgevolazioniParametriControlloRequisiti(" & _
                   "AnnoRiferimento," & _
                   "fIDAgevolazioneMotivazione," & _
                   "AnnoVerificaNucleoFamiliare," & _
                   "AnnoConfrontoNucleoFamiliare," & _
                   "AnnoVerificaDichiarazioniRedditi," & _
                   "AnniVerificaMorosita," & _
                   "fIDImportCatastoFabbricati," & _
                   "TipoAnagrafeResidenti," & _
                   "flIncrociaNucleoPerDataISEE," & _
                   "flIncrociaRedditiPerAnnoIsee," & _
                   "flIncrociaFabbricatiPerAnnoCatasto," & _
                   "TipoFlussoDichiarazioni," & _
                   "DetrazioneMassimaLocazioni," & _
                   "RenditaPatrimonioMobiliarePercentuale," & _
                   "DetrazioneMassimaPatrimonioMobiliare," & _
                   "DetrazioneMassimaPatrimonioImmobiliare," & _
                   "DetrazioneScalaEqDiversamenteAbili," & _
                   "ValoreMaggiorazioneEntrambiGenitori," & _
                   "ValoreMaggiorazione1GenitoreFigliMinorenni" & _
                   ") VALUES (" & _
                   "                " & DB.fNum(AnnoRiferimento) & "," & _
                   DB.fNum(fIDAgevolazioneMotivazione) & "," & _
                   DB.fNum(AnnoNucleoFamiliare) & "," & _
                   DB.fNum(AnnoConfrontoNucleoFamiliare) & "," & _
                   DB.fNum(AnnoRedditi) & "," & _
                   DB.fStr(AnniMorosita) & "," & _
                   DB.fStr(fIDImportCatastoFabbricati) & "," & _
                   DB.fNum(Fn.cnInt(TipoAnagrafeResidenti)) & "," & _
                   DB.fBool(flIncrociaNucleoPerDataISEE) & "," & _
                   DB.fBool(flIncrociaRedditiPerAnnoIsee) & "," & _
                   DB.fBool(flIncrociaFabbricatiPerAnnoCatasto) & "," & _
                   DB.fNum(Fn.cnInt(TipoDichiarazioneRedditi)) & "," & _
                   DB.fDbl(DetrazioneMassimaLocazioni) & "," & _
                   DB.fDbl(RenditaPatrimonioMobiliarePercentuale) & "," & _
                   DB.fDbl(DetrazioneMassimaPatrimonioMobiliare) & "," & _
                   DB.fDbl(DetrazioneMinimaPatrimonioImmobiliare) & "," & _
                   DB.fDbl(DetrazioneScalaEqDiversamenteAbili) & "," & _
                   DB.fDbl(ValoreMaggiorazioneEntrambiGenitori) & "," & _
                   DB.fDbl(ValoreMaggiorazione1GenitoreFigliMinorenni) & _
                   ")")
    End Sub

    ''' <summary>
    ''' Returns the earliest DataSelezione year among the given imports as a string, or an empty
    ''' string when the input is blank or no import matches. For example, "12, 15" is split into 12
    ''' and 15, and each part is trimmed and formatted with DB.fNum before both go into the IN
    ''' clause; ascending order with TOP 1 keeps the smaller of their two years. Carica passes the
    ''' result of ToString, which is empty for a null column, so this call returns early.
    ''' </summary>
    Public Function OttieniAnnoIDImportCatastoFabbricati(ByVal idImport As String) As String
        If idImport.Trim = "" Then Return ""

        ' Each ID is formatted by DB.fNum on its own, so the list is rebuilt piece by piece rather
        ' than inserted as the caller wrote it.
        Dim idImportSicuri As String = String.Join(",", idImport.Split(","c).Select(Function(id) DB.fNum(id.Trim)))

        Dim DTImportFabbricati As DataTable = Nothing
        DB.ExecQry("SELECT TOP 1 YEAR(DataSelezione) AS AnnoFlussoCatasto " & _
                   "FROM CAT_ImportParametri " & _
                   "WHERE IDImport IN (" & idImportSicuri & ") " & _
                   "ORDER BY YEAR(DataSelezione)", DTImportFabbricati)

        ' An empty result means no matching import, and callers get an empty string meaning no
        ' cadastral year is known.
        If DTImportFabbricati.Rows.Count > 0 Then
            Return DTImportFabbricati.Rows(0).Item("AnnoFlussoCatasto").ToString
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Loads the row for the given year and motivation ID into the properties, replacing every
    ''' saved field and AnnoCatastoFabbricati. When no row matches, it throws before any property is
    ''' assigned, so the object keeps its previous values.
    ''' </summary>
    Sub Carica(ByVal AnnoRiferimento As String, ByVal idAgevolazioneMotivazione As String)
        Dim DTImp As New DataTable


        DB.ExecQry("SELECT AnnoRiferimento,fIDAgevolazioneMotivazione,AnnoVerificaNucleoFamiliare,AnnoConfrontoNucleoFamiliare,AnnoVerificaDichiarazioniRedditi,fIDImportCatastoFabbricati,TipoAnagrafeResidenti,flIncrociaNucleoPerDataISEE,flIncrociaRedditiPerAnnoIsee,flIncrociaFabbricatiPerAnnoCatasto,AnniVerificaMorosita,TipoFlussoDichiarazioni,DetrazioneMassimaLocazioni,RenditaPatrimonioMobiliarePercentuale,DetrazioneMassimaPatrimonioMobiliare,DetrazioneMassimaPatrimonioImmobiliare,DetrazioneScalaEqDiversamenteAbili,ValoreMaggiorazioneEntrambiGenitori,ValoreMaggiorazione1GenitoreFigliMinorenni" & _
          " FROM ENT_AgevolazioniParametriControlloRequisiti" & _
         " WHERE  AnnoRiferimento=" & DB.fNum(AnnoRiferimento) & " AND fIDAgevolazioneMotivazione=" & DB.fNum(idAgevolazioneMotivazione), DTImp)

        If DTImp.Rows.Count = 0 Then Throw New Exception("Impossibile trovare i parametri di controllo per l'anno di riferimento '" & AnnoRiferimento & "'")

        ' Me. is required because the AnnoRiferimento parameter hides the property of the same
        ' name.
        Me.AnnoRiferimento = DTImp.Rows(0).Item("AnnoRiferimento").ToString
        fIDAgevolazioneMotivazione = DTImp.Rows(0).Item("fIDAgevolazioneMotivazione").ToString
        AnnoNucleoFamiliare = DTImp.Rows(0).Item("AnnoVerificaNucleoFamiliare").ToString
        AnnoConfrontoNucleoFamiliare = DTImp.Rows(0).Item("AnnoConfrontoNucleoFamiliare").ToString
        AnnoRedditi = DTImp.Rows(0).Item("AnnoVerificaDichiarazioniRedditi").ToString
        AnniMorosita = DTImp.Rows(0).Item("AnniVerificaMorosita").ToString
        fIDImportCatastoFabbricati = DTImp.Rows(0).Item("fIDImportCatastoFabbricati").ToString
        ' Triggers a second query, so loading also reads CAT_ImportParametri to derive the
        ' cadastral year from the stored import IDs.
        AnnoCatastoFabbricati = OttieniAnnoIDImportCatastoFabbricati(DTImp.Rows(0).Item("fIDImportCatastoFabbricati").ToString)
        ' The stored integer is turned back into the enum through Fn.cnInt, mirroring how Salva
        ' and Modifica write it.
        TipoAnagrafeResidenti = Fn.cnInt(DTImp.Rows(0).Item("TipoAnagrafeResidenti").ToString)
        flIncrociaNucleoPerDataISEE = DB.Bool(DTImp.Rows(0).Item("flIncrociaNucleoPerDataISEE").ToString)
        flIncrociaRedditiPerAnnoIsee = DB.Bool(DTImp.Rows(0).Item("flIncrociaRedditiPerAnnoIsee").ToString)
        flIncrociaFabbricatiPerAnnoCatasto = DB.Bool(DTImp.Rows(0).Item("flIncrociaFabbricatiPerAnnoCatasto").ToString)
        TipoDichiarazioneRedditi = Fn.cnInt(DTImp.Rows(0).Item("TipoFlussoDichiarazioni").ToString)
        DetrazioneMassimaLocazioni = DTImp.Rows(0).Item("DetrazioneMassimaLocazioni").ToString
        RenditaPatrimonioMobiliarePercentuale = DTImp.Rows(0).Item("RenditaPatrimonioMobiliarePercentuale").ToString
        DetrazioneMassimaPatrimonioMobiliare = DTImp.Rows(0).Item("DetrazioneMassimaPatrimonioMobiliare").ToString
        ' Reads the Massima column into the Minima property, which matches how Salva and Modifica
        ' write it.
        DetrazioneMinimaPatrimonioImmobiliare = DTImp.Rows(0).Item("DetrazioneMassimaPatrimonioImmobiliare").ToString
        DetrazioneScalaEqDiversamenteAbili = DTImp.Rows(0).Item("DetrazioneScalaEqDiversamenteAbili").ToString
        ValoreMaggiorazioneEntrambiGenitori = DTImp.Rows(0).Item("ValoreMaggiorazioneEntrambiGenitori").ToString
        ValoreMaggiorazione1GenitoreFigliMinorenni = DTImp.Rows(0).Item("ValoreMaggiorazione1GenitoreFigliMinorenni").ToString

    End Sub

    ''' <summary>
    ''' Deletes the row matching the year and motivation key; Salva calls it before inserting again.
    ''' </summary>
    Function Elimina(ByVal AnnoRiferimento As String, ByVal idAgevolazioneMotivazione As String) As Boolean
        DB.ExecQry("DELETE FROM ENT_AgevolazioniParametriControlloRequisiti WHERE AnnoRiferimento=" & DB.fNum(AnnoRiferimento) & " AND fIDAgevolazioneMotivazione=" & DB.fNum(idAgevolazioneMotivazione))
    End Function

    ''' <summary>
    ''' colonneElenco goes verbatim after SELECT, so callers choose the columns and must qualify
    ''' names that appear in both joined tables. The LEFT JOIN keeps parameter rows that have no
    ''' matching motivation.
    ''' </summary>
    Function Ricerca(ByVal colonneElenco As String, ByVal filtroAnnoRiferimento As String, ByVal filtroIDMotivazione As String) As DataTable
        Dim DTRis As New DataTable


        Dim SQL As String = "  SELECT  " & colonneElenco

        SQL = SQL & " FROM ENT_AgevolazioniParametriControlloRequisiti "
        SQL = SQL & "  LEFT JOIN ENT_AgevolazioniMotivazioni ON ENT_AgevolazioniParametriControlloRequisiti.fIDAgevolazioneMotivazione = ENT_AgevolazioniMotivazioni.IDAgevolazioneMotivazione "
        ' 1=1 lets each optional filter below be appended with AND whether or not an earlier one
        ' was added; when both filters are blank, every row is returned.
        SQL = SQL & " WHERE 1=1 "


        If filtroAnnoRiferimento.Trim <> "" Then
            SQL = SQL & " AND ENT_AgevolazioniParametriControlloRequisiti.AnnoRiferimento=" & DB.fNum(filtroAnnoRiferimento)
        End If

        If filtroIDMotivazione.Trim <> "" Then
            SQL = SQL & " AND ENT_AgevolazioniParametriControlloRequisiti.fIDAgevolazioneMotivazione=" & DB.fNum(filtroIDMotivazione)
        End If

        ' Rows come back ordered by reference year; rows with the same year are in no set order.
        SQL = SQL & " ORDER BY AnnoRiferimento"

        DB.ExecQry(SQL, DTRis)

        Return DTRis
    End Function

    ''' <summary>
    ''' Updates the row picked by the current AnnoRiferimento and fIDAgevolazioneMotivazione. These
    ''' two are not in the SET list, so the key cannot change here, and nothing is written if no row
    ''' has that key. AnnoCatastoFabbricati is not stored.
    ''' </summary>
    Sub Modifica()

        DB.ExecQry(" UPDATE ENT_AgevolazioniParametriControlloRequisiti SET " & _
                   " AnnoVerificaNucleoFamiliare=" & DB.fNum(AnnoNucleoFamiliare) & _
                   " ,AnnoConfrontoNucleoFamiliare=" & DB.fNum(AnnoConfrontoNucleoFamiliare) & _
                   " ,AnnoVerificaDichiarazioniRedditi=" & DB.fNum(AnnoRedditi) & _
                   " ,AnniVerificaMorosita=" & DB.fStr(AnniMorosita) & _
                   " ,fIDImportCatastoFabbricati=" & DB.fStr(fIDImportCatastoFabbricati) & _
                   " ,TipoAnagrafeResidenti=" & DB.fNum(Fn.cnInt(TipoAnagrafeResidenti)) & _
                   " ,flIncrociaNucleoPerDataISEE=" & DB.fBool(flIncrociaNucleoPerDataISEE) & _
                   " ,flIncrociaRedditiPerAnnoIsee=" & DB.fBool(flIncrociaRedditiPerAnnoIsee) & _
                   " ,flIncrociaFabbricatiPerAnnoCatasto=" & DB.fBool(flIncrociaFabbricatiPerAnnoCatasto) & _
                   " ,TipoFlussoDichiarazioni=" & DB.fNum(Fn.cnInt(TipoDichiarazioneRedditi)) & _
                   " ,DetrazioneMassimaLocazioni=" & DB.fDbl(DetrazioneMassimaLocazioni) & _
                   " ,RenditaPatrimonioMobiliarePercentuale=" & DB.fDbl(RenditaPatrimonioMobiliarePercentuale) & _
                   " ,DetrazioneMassimaPatrimonioMobiliare=" & DB.fDbl(DetrazioneMassimaPatrimonioMobiliare) & _
                   " ,DetrazioneMassimaPatrimonioImmobiliare=" & DB.fDbl(DetrazioneMinimaPatrimonioImmobiliare) & _
                   " ,DetrazioneScalaEqDiversamenteAbili=" & DB.fDbl(DetrazioneScalaEqDiversamenteAbili) & _
                   " ,ValoreMaggiorazioneEntrambiGenitori=" & DB.fDbl(ValoreMaggiorazioneEntrambiGenitori) & _
                   " ,ValoreMaggiorazione1GenitoreFigliMinorenni=" & DB.fDbl(ValoreMaggiorazione1GenitoreFigliMinorenni) & _
                   " WHERE AnnoRiferimento=" & DB.fNum(AnnoRiferimento) & " AND fIDAgevolazioneMotivazione=" & DB.fNum(fIDAgevolazioneMotivazione))
    End Sub

End Class
End Namespace
