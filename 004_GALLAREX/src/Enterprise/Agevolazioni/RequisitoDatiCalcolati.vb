' Works out the figures for one applicant's benefit check, identified by a 16- or 11-character tax
' code (codice fiscale). Calcola loads the household (nucleo familiare), cadastral properties, tax
' rolls, waste-tax arrears and income declarations, and derives the equivalence scale, deductions
' and two ISEE computations. Every result goes into the Dc object, which the two helper Subs also
' read and write. Those helpers depend on fields that Calcola fills first, so they are only
' meaningful when Calcola calls them, at their current points. Calcola writes every result into Dc
' rather than returning anything.
Namespace Enterprise.Agevolazioni
Public Class RequisitoDatiCalcolati

  Public Sub Calcola(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, Optional ByVal CalcolaConConiugiAssociati As Boolean = False)

    ' VB's And binds tighter than Or, so this rejects a blank code, or a trimmed length that is
    ' neither 16 nor 11.
    If rdi.CodiceFiscale.Trim = "" Or Not rdi.CodiceFiscale.Trim.Length = 16 And Not rdi.CodiceFiscale.Trim.Length = 11 Then Throw New Exception("Codice fiscale vuoto o non valido")
    Dc.MotivazioneImportiAnno = (New MotivazioneImportoAnnuo).Ricerca(rdi.AnnoRiferimento, rdi.IDMotivazione)

    If rpc.TipoAnagrafeResidenti = RequisitoParametriControllo.ElencoTipoAnagrafeResidenti.AnagrafeResidenti Then
      ' For the residents register, the household is read twice: once for rpc.AnnoNucleoFamiliare
      ' and once for rpc.AnnoConfrontoNucleoFamiliare. Only the first lookup receives
      ' Dc.NumeroNucleiAnagrafici. The aliases FANA_DATA_NAS, ANA_COD_FIS and ANA_COD_RELAZ_PAR
      ' are read further down, so renaming them breaks the code-list and minor-child steps.
      Dc.AnagrafeNucleoFamiliare = AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare( _
                                                  "ANA_COD_FIS,ANA_COGNOME,ANA_NOME," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " FANA_DATA_NAS ,ANA_INDIRIZZO" & _
                                                  ",ANA_NUM_COMP_FAM,ANA_NUM_FAM,ENT_AnagrafeRelazioniParentela.Descrizione AS RelParent" & _
                                                  ",ANA_DES_STATO_CIV , ANA_COD_FIS_CONIUGE, ANA_COD_RELAZ_PAR " & _
                                                  ",GDT_comuni.comune ANA_DES_COM_NAS, " & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " FANA_DATA_MOR" & _
                                                  ",DATA_USCITA_FAMIGLIA" _
                                                  , "", "", rpc.AnnoNucleoFamiliare, rdi.CodiceFiscale, True, _
                                                  CalcolaConConiugiAssociati, Dc.NumeroNucleiAnagrafici)
      Dc.AnagrafeNucleoFamiliareAnnoConfrontare = AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare( _
                                                  "ANA_COD_FIS,ANA_COGNOME,ANA_NOME ," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " FANA_DATA_NAS ,ANA_INDIRIZZO" & _
                                                  ",ANA_NUM_COMP_FAM,ANA_NUM_FAM,ENT_AnagrafeRelazioniParentela.Descrizione AS RelParent" & _
                                                  ",ANA_DES_STATO_CIV , ANA_COD_FIS_CONIUGE ,ANA_COD_RELAZ_PAR" & _
                                                  ", GDT_comuni.comune ANA_DES_COM_NAS" & _
                                                  " , " & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " FANA_DATA_MOR" & _
                                                  " ,DATA_USCITA_FAMIGLIA", "", "", rpc.AnnoConfrontoNucleoFamiliare, _
                                                  rdi.CodiceFiscale, True, _
                                                  CalcolaConConiugiAssociati, 0)
    ElseIf rpc.TipoAnagrafeResidenti = RequisitoParametriControllo.ElencoTipoAnagrafeResidenti.AnagrafeISEE Then
      ' The ISEE-register branch makes no comparison-year lookup, so
      ' AnagrafeNucleoFamiliareAnnoConfrontare is left as it was. The check before the comparison
      ' code list copes with it being Nothing.
      Dc.AnagrafeNucleoFamiliare = AnagrafeISEEFileLAC.RicercaNucleoFamiliare( _
                                                  "ANA_COD_FIS,ANA_COGNOME,ANA_NOME ," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " FANA_DATA_NAS ,ANA_INDIRIZZO" & _
                                                  ",ANA_NUM_COMP_FAM,ANA_NUM_FAM,ENT_AnagrafeISEERelazioniParentela.Descrizione AS RelParent" & _
                                                  ",ANA_DES_STATO_CIV, ANA_COD_FIS_CONIUGE ,ANA_COD_RELAZ_PAR " & _
                                                  ",GDT_comuni.comune ANA_DES_COM_NAS, " & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " FANA_DATA_MOR" & _
                                                  " ,DATA_USCITA_FAMIGLIA" _
                                                  , "", rpc.AnnoNucleoFamiliare, rdi.CodiceFiscale, _
                                                  rpc.flIncrociaNucleoPerDataISEE, rdi.DataISEE)

    End If

    ' An empty household still yields a one-element list holding the applicant's own code, so the
    ' member count is at least 1 from here on.
    If Dc.AnagrafeNucleoFamiliare.Rows.Count = 0 Then
      Dc.AnagrafeNucleoFamiliareCodiciFiscali = New List(Of String)
      Dc.AnagrafeNucleoFamiliareCodiciFiscali.Add(rdi.CodiceFiscale)
    Else
      Dc.AnagrafeNucleoFamiliareCodiciFiscali = Fn.DatatableToList(Of String)(Dc.AnagrafeNucleoFamiliare, "ANA_COD_FIS")
    End If
    Dc.NumeroComponentiNucleoFamiliareAnagrafe = Dc.AnagrafeNucleoFamiliareCodiciFiscali.Count


    ' Same fallback as above for the comparison year, which also covers the ISEE branch where the
    ' table was never loaded.
    If Dc.AnagrafeNucleoFamiliareAnnoConfrontare Is Nothing OrElse Dc.AnagrafeNucleoFamiliareAnnoConfrontare.Rows.Count = 0 Then
      Dc.AnagrafeNucleoFamiliareCodiciFiscaliAnnoConfrontare = New List(Of String)
      Dc.AnagrafeNucleoFamiliareCodiciFiscaliAnnoConfrontare.Add(rdi.CodiceFiscale)
    Else
      Dc.AnagrafeNucleoFamiliareCodiciFiscaliAnnoConfrontare = _
        Fn.DatatableToList(Of String)(Dc.AnagrafeNucleoFamiliareAnnoConfrontare, "ANA_COD_FIS")
    End If
    Dc.NumeroComponentiNucleoFamiliareAnagrafeAnnoConfrontare = _
      Dc.AnagrafeNucleoFamiliareCodiciFiscaliAnnoConfrontare.Count


    ' The cadastre is queried for every household code, not only the applicant. The multiplier
    ' year is rdi.AnnoCatasto when flIncrociaFabbricatiPerAnnoCatasto is set, otherwise
    ' rpc.AnnoCatastoFabbricati.
    Dc.DatiCatasto = Catasto.OttieniDatiCatasto(Dc.AnagrafeNucleoFamiliareCodiciFiscali, _
                                                rpc.fIDImportCatastoFabbricati, rpc.flIncrociaFabbricatiPerAnnoCatasto, rdi.AnnoCatasto)
    Dc.MoltiplicatoriRendite = Richieste.OttieniMoltiplicatoriRendite(If(rpc.flIncrociaFabbricatiPerAnnoCatasto, rdi.AnnoCatasto, _
                                                                      rpc.AnnoCatastoFabbricati))
    ' Must run after DatiCatasto and MoltiplicatoriRendite are loaded, because it reads both. It
    ' must also run before the property-deduction cap below, which reads its result.
    CalcolaValorePatrimonioImmobiliare()

    ' The distinct projection on the six cadastral keys merges rows for the same unit, such as
    ' several owners sharing one unit, so each unit counts once. The A-count matches any category
    ' containing the letter A, and the blank count matches trimmed empty categories.
    Dim dtTempCatasto As DataTable = New DataView(Dc.DatiCatasto).ToTable(True, "SezioneUrbana", "Foglio", "Numero", "Denominatore", "Subalterno", "Categoria")
    Dc.NumeroImmobiliCatasto = dtTempCatasto.Rows.Count
    Dc.NumeroImmobiliCategoriaA = (From x In dtTempCatasto.AsEnumerable Where x.Field(Of String)("Categoria").Contains("A")).Count
    Dc.NumeroImmobiliSenzaCategoria = (From x In dtTempCatasto.AsEnumerable Where x.Field(Of String)("Categoria").Trim = "").Count

    ' Unlike the cadastre and income lookups, the tax roll and the TARSU arrears are searched for
    ' the applicant's code only. Arrears cover the years in rpc.AnniMorosita.
    Dc.DatiRuolo = Ruolo.RicercaCodiceFiscale(rdi.CodiceFiscale, "")
    Dc.MorositaTarsu = TARSUMorosi.Ricerca( _
                  "IDMorosiDati,fIDImportMorosi,Anno,[C.Fiscale]," & Dichiarazioni.DB.Concat("Cognome", "' '", "Nome") & " AS Denominazione,[Dt.Nas],[Da Pagare],Pagato,Differenza,[Ind. Res],Residenza", _
                  "", "", rdi.CodiceFiscale, rpc.AnniMorosita, True)

    Dim dtTemp As DataTable
    ' Synthetic declarations use rdi.AnnoISEE when flIncrociaRedditiPerAnnoIsee is set, otherwise
    ' rpc.AnnoRedditi. The analytic ones below always use rpc.AnnoRedditi.
    Dim AnnoDichiarazioni As String = If(rpc.flIncrociaRedditiPerAnnoIsee, rdi.AnnoISEE, rpc.AnnoRedditi)
    dtTemp = DichiarazioniRedditiSintetiche.OttieniRedditi(Dc.AnagrafeNucleoFamiliareCodiciFiscali, _
                                                              AnnoDichiarazioni, False, False)
    Dc.DichSintRedditoImponibileElenco = DichiarazioniRedditiSintetiche.FiltraRedditiImponibili(dtTemp, AnnoDichiarazioni, Dc.DichSintRedditoImponibileTotale)


    Dim DA As New DichiarazioniRedditiAnalitiche
    Dc.DichAnalRedditoDettagli = DichiarazioniRedditiAnalitiche.OttieniRedditi(Dc.AnagrafeNucleoFamiliareCodiciFiscali, _
                                                                                     rpc.AnnoRedditi, False, False)

    Dc.DichAnalRedditoImponibileElenco = DA.FiltraRedditiImponibiliTotali(Dc.DichAnalRedditoDettagli, Dc.DichAnalRedditoImponibileTotale)
    Dc.DichAnalNucleoFamiliareCodiciFiscali = DA.OttieniComponentiNucleo(Dc.DichAnalRedditoDettagli)
    Dc.NumeroComponentiNucleoFamiliareDichAnalitiche = Dc.DichAnalNucleoFamiliareCodiciFiscali.Count
    ' Properties in the analytic declarations are summed across all declarations, and a
    ' declaration with no ElencoImmobili table counts as 0. The next line counts only the rows
    ' whose Utilizzo is "1".
    Dc.NumeroImmobiliDichAnalitiche = (From x In Dc.DichAnalRedditoDettagli Select If(x.ElencoImmobili Is Nothing, 0, x.ElencoImmobili.Rows.Count)).Sum()
    Dc.NumeroAbitazioniPrincipaliDichAnalitiche = (From x In Dc.DichAnalRedditoDettagli Select If(x.ElencoImmobili Is Nothing, 0, (From y In x.ElencoImmobili Where y.Field(Of String)("Utilizzo") IsNot Nothing AndAlso y.Field(Of String)("Utilizzo").ToString = "1").Count)).Sum()
    ' DichAnalDetrazionePatrimonioImmobiliare is assigned only when at least one such row exists;
    ' otherwise it keeps its earlier value.
    If Dc.NumeroAbitazioniPrincipaliDichAnalitiche > 0 Then
      Dc.DichAnalDetrazionePatrimonioImmobiliare = If(Fn.isDouble(rpc.DetrazioneMinimaPatrimonioImmobiliare), Fn.cnDouble(rpc.DetrazioneMinimaPatrimonioImmobiliare), 0)
    End If
    ' The income total used for the recomputed ISEE comes from the analytic or the synthetic
    ' declarations, as chosen by rpc.TipoDichiarazioneRedditi.
    Dc.RedditoImponibileTotale = If(rpc.TipoDichiarazioneRedditi = RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Analitiche, Dc.DichAnalRedditoImponibileTotale, Dc.DichSintRedditoImponibileTotale)

    Dc.NumeroComponentiNucleoFamiliare = Dc.NumeroComponentiNucleoFamiliareAnagrafe

    ' The analytic-declaration count is used only if the register count is 0.
    If Dc.NumeroComponentiNucleoFamiliare = 0 Then
      Dc.NumeroComponentiNucleoFamiliare = Dc.NumeroComponentiNucleoFamiliareDichAnalitiche
    End If

    Dc.ScEqMaggiorazione1GenitoreFiglioMinorenneValida = False
    Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoValida = False
    ' Start from the base scale for the member count, then add each configured increment. For
    ' example, 2 disabled members times an increment of 0.5 adds 1.0. Both flags are reset first,
    ' so a value left from an earlier call on the same Dc cannot survive.
    Dc.ScalaEquivalenza = Richieste.OttieniScalaEquivalenzaBase(rdi.AnnoRiferimento, CStr(Dc.NumeroComponentiNucleoFamiliare))
    If Fn.isDouble(rdi.NumeroDiversamenteAbili) And Fn.isDouble(rpc.DetrazioneScalaEqDiversamenteAbili) Then
      Dc.ScalaEquivalenza += Fn.cnDouble(rdi.NumeroDiversamenteAbili) * Fn.cnDouble(rpc.DetrazioneScalaEqDiversamenteAbili)
    End If

    If rdi.FlagMaggiorazioneEntrambiGenitori And Fn.isDouble(rpc.ValoreMaggiorazioneEntrambiGenitori) Then
      Dc.ScalaEquivalenza += Fn.cnDouble(rpc.ValoreMaggiorazioneEntrambiGenitori)
    End If

    If Dc.AnagrafeNucleoFamiliare.Rows.Count > 0 Then
      Dim AnnoRif As String
      ' Ages are measured at rdi.DataISEE when it is a complete date, otherwise at 31/12 of the
      ' reference year.
      AnnoRif = If(Fn.IsDate(rdi.DataISEE, Fn.FormatoData.Completo), rdi.DataISEE, "31/12/" & rdi.AnnoRiferimento)
      ' Rows are picked by their ANA_COD_RELAZ_PAR code: 101 for rwCapoFamiglia, 102 or 112 for
      ' rwCapoFamigliaConiuge, and 103 for children. Children count only if younger than 18 at
      ' AnnoRif. Rows with a null code are skipped.
      Dim rwCapoFamiglia As DataRow = (From x In Dc.AnagrafeNucleoFamiliare Where CBool(x.Field(Of Integer?)("ANA_COD_RELAZ_PAR").HasValue AndAlso x.Field(Of Integer?)("ANA_COD_RELAZ_PAR") = 101)).FirstOrDefault
      Dim rwCapoFamigliaConiuge As DataRow = (From x In Dc.AnagrafeNucleoFamiliare Where CBool(x.Field(Of Integer?)("ANA_COD_RELAZ_PAR").HasValue AndAlso (x.Field(Of Integer?)("ANA_COD_RELAZ_PAR") = 102 OrElse x.Field(Of Integer)("ANA_COD_RELAZ_PAR") = 112))).FirstOrDefault
      Dim NumFigliMinorenni As Integer = (From x In Dc.AnagrafeNucleoFamiliare Where CBool(x.Field(Of Integer?)("ANA_COD_RELAZ_PAR").HasValue AndAlso x.Field(Of Integer?)("ANA_COD_RELAZ_PAR") = 103 AndAlso Fn.DifferenzaAnni(Fn.cnDate(x.Field(Of String)("FANA_DATA_NAS")), AnnoRif) < 18)).Count
      ' This increment applies when there is no 102/112 row and at least one minor child, and the
      ' configured value is numeric.
      If rwCapoFamigliaConiuge Is Nothing And NumFigliMinorenni >= 1 And Fn.isDouble(rpc.ValoreMaggiorazione1GenitoreFigliMinorenni) Then
        If Fn.isDouble(rpc.ValoreMaggiorazione1GenitoreFigliMinorenni) Then
          Dc.ScalaEquivalenza += Fn.cnDouble(rpc.ValoreMaggiorazione1GenitoreFigliMinorenni)
        End If
        Dc.ScEqMaggiorazione1GenitoreFiglioMinorenneValida = True

      End If
      ' Needs both rows and exactly one minor child. The flag is set only when both tax codes
      ' appear in the analytic or the synthetic taxable-income lists.
      If rwCapoFamiglia IsNot Nothing And rwCapoFamigliaConiuge IsNot Nothing And NumFigliMinorenni = 1 Then
        Dim CapoFamigliaRedditoAnalitico As Boolean = (From x In Dc.DichAnalRedditoImponibileElenco Where x.Field(Of String)("CodiceFiscale") = rwCapoFamiglia.Field(Of String)("ANA_COD_FIS")).Count > 0 Or _
                                                      (From x In Dc.DichSintRedditoImponibileElenco Where x.Field(Of String)("CodiceFiscale") = rwCapoFamiglia.Field(Of String)("ANA_COD_FIS")).Count > 0
        Dim CapoFamigliaConiugeAnalitico As Boolean = (From x In Dc.DichAnalRedditoImponibileElenco Where x.Field(Of String)("CodiceFiscale") = rwCapoFamigliaConiuge.Field(Of String)("ANA_COD_FIS")).Count > 0 Or _
                                                      (From x In Dc.DichSintRedditoImponibileElenco Where x.Field(Of String)("CodiceFiscale") = rwCapoFamigliaConiuge.Field(Of String)("ANA_COD_FIS")).Count > 0
        If CapoFamigliaRedditoAnalitico And CapoFamigliaConiugeAnalitico Then
          Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoValida = True
        End If


      End If
    End If
    ' True when the computed eligibility equals the applicant's declared
    ' FlagMaggiorazioneEntrambiGenitori, whether both are true or both are false.
    Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoConcordante = Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoValida = rdi.FlagMaggiorazioneEntrambiGenitori


    ' Must run after the household code list is built, because it searches rental contracts for
    ' those codes. It sets DetrazioneCanoneLocazione, which the deduction step below reads.
    CalcolaImportoDetrazioneLocazioni(rdi.AnnoRiferimento)
    ' The mortgage balance is raised to the minimum if below it; otherwise the analytic deduction
    ' is used. The result is capped at the property value. For example, MutuoResiduo 8000 with a
    ' minimum of 10000 gives 10000, which a property value of 6000 then cuts to 6000.
    Dc.DetrazionePatrimonioImmobiliare = 0
    Dim VLCSx As Double = If(Fn.isDouble(rpc.DetrazioneMinimaPatrimonioImmobiliare), Fn.cnDouble(rpc.DetrazioneMinimaPatrimonioImmobiliare), 0)
    If Fn.isDouble(rdi.MutuoResiduo) AndAlso Fn.cnDouble(rdi.MutuoResiduo) > 0 Then
      Dc.DetrazionePatrimonioImmobiliare = If(rdi.MutuoResiduo < VLCSx, VLCSx, rdi.MutuoResiduo)
    ElseIf Fn.isDouble(Dc.DichAnalDetrazionePatrimonioImmobiliare) AndAlso Fn.cnDouble(Dc.DichAnalDetrazionePatrimonioImmobiliare) > 0 Then
      Dc.DetrazionePatrimonioImmobiliare = Dc.DichAnalDetrazionePatrimonioImmobiliare
    End If
    If Dc.DetrazionePatrimonioImmobiliare > Dc.ValorePatrimonioImmobiliare Then
      Dc.DetrazionePatrimonioImmobiliare = Dc.ValorePatrimonioImmobiliare
    End If

    Dc.RendPatrMob = 0
    ' The yield is a percentage of the declared movable assets. For example, 20000 at 2 gives 400.
    If Fn.isDouble(rpc.RenditaPatrimonioMobiliarePercentuale) And Fn.isDouble(rdi.CSPatrimonioMobiliare) Then
      Dc.RendPatrMob = (Fn.cnDouble(rdi.CSPatrimonioMobiliare) / 100) * Fn.cnDouble(rpc.RenditaPatrimonioMobiliarePercentuale)
    End If

    Dc.DetrPatrMob = 0
    ' The deduction is the configured maximum, lowered to the assets themselves when they are
    ' smaller. For example, a 5000 maximum against 3000 of assets gives 3000. Zero or non-numeric
    ' assets leave it at 0.
    If Fn.isDouble(rdi.CSPatrimonioMobiliare) AndAlso Not Fn.cnDouble(rdi.CSPatrimonioMobiliare) = 0 Then
      If Fn.isDouble(rpc.DetrazioneMassimaPatrimonioMobiliare) Then
        Dc.DetrPatrMob = rpc.DetrazioneMassimaPatrimonioMobiliare
      End If
      If Dc.DetrPatrMob > Fn.cnDouble(rdi.CSPatrimonioMobiliare) Then
        Dc.DetrPatrMob = Fn.cnDouble(rdi.CSPatrimonioMobiliare)
      End If
    End If

    Dc.Detrazioni = 0
    ' A rent found in the rental data takes priority over rdi.Detrazioni. Either one is then
    ' capped at rpc.DetrazioneMassimaLocazioni when that is numeric.
    If Dc.DetrazioneCanoneLocazione > 0 Then
      Dc.Detrazioni = Dc.DetrazioneCanoneLocazione
    ElseIf Fn.isDouble(rdi.Detrazioni) Then
      Dc.Detrazioni = Fn.cnDouble(rdi.Detrazioni)
    End If
    If Fn.isDouble(rpc.DetrazioneMassimaLocazioni) AndAlso Dc.Detrazioni > Fn.cnDouble(rpc.DetrazioneMassimaLocazioni) Then
      Dc.Detrazioni = Fn.cnDouble(rpc.DetrazioneMassimaLocazioni)
    End If

    Dim REq As New Richieste
    ' The first computation uses the figures exactly as declared in rdi, with Dc.ISR, ISP, ISE and
    ' ISEE as the last four arguments. When flCalcolaISEE is false, Dc.ISEE is then overwritten
    ' with the declared ISEE value.
    REq.CalcolaDichiarazioneISEE(rdi.Redditi, rdi.RendimentoPatrimonioMobiliare, rdi.Detrazioni, _
                                 rdi.PatrimonioMobiliare, rdi.DetrazioniPatrimonioMobiliare, rdi.PatrimonioImmobiliare, _
                                 rdi.DetrazioniPatrimonioImmobiliare, rdi.ScalaEquivalenza, _
                                 Dc.ISR, Dc.ISP, Dc.ISE, Dc.ISEE)
    If Not rdi.flCalcolaISEE Then
      Dc.ISEE = rdi.ValoreISEEDichiarazione

    End If

    ' The second computation feeds in the totals derived from the databanks: income, property
    ' value and equivalence scale, each converted with CStr. Its outputs go to the Cs-prefixed
    ' fields, so the two results can be compared side by side.
    REq.CalcolaDichiarazioneISEE(CStr(Dc.RedditoImponibileTotale), rdi.CSRendimentoPatrimonioMobiliare, rdi.CSDetrazioni, _
                                 rdi.CSPatrimonioMobiliare, rdi.CSDetrazioniPatrimonioMobiliare, CStr(Dc.ValorePatrimonioImmobiliare), _
                                 rdi.CSDetrazioniPatrimonioImmobiliare, CStr(Dc.ScalaEquivalenza), _
                                 Dc.CsISR, Dc.CsISP, Dc.CsISE, Dc.CsISEE)

    ' The whole household code list is passed along with each ABD flag and its matching Dati
    ' table, paired by position.
    REq.ControllaAltreBancheDati(Dc.AnagrafeNucleoFamiliareCodiciFiscali, _
                                 Dc.ABDLocazioni, Dc.ABDSuccessioni, Dc.ABDUtenzeElettriche, Dc.ABDVariazioniImmobiliari, Dc.ABDUtenzeGas, _
                                 Dc.DatiLocazioni, Dc.DatiSuccessioni, Dc.DatiUtenzeElettriche, Dc.DatiVariazioniImmobiliari, Dc.DatiUtenzeGas)

  End Sub
  ''' <summary>
  ''' One DatiCalcolati is created per instance and reused across calls. Calcola overwrites most
  ''' fields on each run, but a field it assigns only conditionally can keep a value from a previous
  ''' run.
  ''' </summary>
  Public Property Dc As New DatiCalcolati
  ''' <summary>
  ''' Finds the rent used as a deduction: the highest canone among the household's rental records
  ''' whose Anno is at or before the given year.
  ''' </summary>
  Public Sub CalcolaImportoDetrazioneLocazioni(ByVal anno As Integer)
    Dim dtTemp As DataTable
    ' Physical table names for the rental databank are resolved through MappaTabella before the
    ' query text is built.
    Dim tblContrattiDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tblTipiSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tblContrattiSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tblComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tblTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tblOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tblVariazioniDati As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tblVariazioniSoggetti As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
    Dim tblContrattiImmobili As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)
    Dim tblContrattiNegozi As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)
    Dim tblAttiDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tblAttiSoggetti As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tblAttiNegozi As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)
    ' Three select lists, one per import flow (LT telematic contracts, LTI contracts with
    ' identifiers, AL manual acts), put columns in the same order. Missing fields are filled with
    ' '' literals. The stored amount is divided by 100.00 into ImpCanone, and rows are restricted
    ' to the household codes.
    dtTemp = Locazioni.Ricerca( _
       " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & tblContrattiDati & ".IDDati," & tblContrattiDati & ".Anno, " & _
       tblOggetti & ".DescrizioneOggetto, " & tblContrattiDati & ".Numero, " & tblContrattiSoggetti & ".CodiceFiscale, " & tblTipiSoggetti & ".DescrizioneTipoSoggetto,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Subalterno, " & tblComuni & ".comune, " & tblComuni & ".provincia, " & tblContrattiDati & ".Indirizzo, " & Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & tblTipiCanoni & ".Descrizione, " & Dichiarazioni.DB.fDateR(tblContrattiDati & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DB.fDateR(tblContrattiDati & ".DataFine") & " AS FDataFine,'' AS Negozio," & Dichiarazioni.DB.IIf(tblVariazioniDati & ".IDDati IS NULL AND " & tblVariazioniSoggetti & ".IDSoggetto IS NULL", "''", "'Con variazione'") & " AS Variazione " _
     , " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & tblContrattiDati & ".IDDati," & tblContrattiDati & ".Anno, " & _
       tblOggetti & ".DescrizioneOggetto, " & tblContrattiDati & ".Numero, " & tblContrattiSoggetti & ".CodiceFiscale, " & tblTipiSoggetti & ".DescrizioneTipoSoggetto," & tblContrattiImmobili & ".SezioneUrbana," & tblContrattiImmobili & ".Foglio," & tblContrattiImmobili & ".Particella," & tblContrattiImmobili & ".Subalterno, " & tblComuni & ".comune, " & tblComuni & ".provincia, " & tblContrattiDati & ".Indirizzo, " & Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & tblTipiCanoni & ".Descrizione, " & Dichiarazioni.DB.fDateR(tblContrattiDati & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DB.fDateR(tblContrattiDati & ".DataFine") & " AS FDataFine, " & _
       tblContrattiNegozi & ".DescrizioneNegozio,'' AS Variazione " _
     , " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & tblAttiDati & ".IDDati, " & tblAttiDati & ".Anno, " & _
       "'' AS DescrizioneOggetto, " & tblAttiDati & ".Numero, " & tblAttiSoggetti & ".CodiceFiscale, " & tblTipiSoggetti & ".DescrizioneTipoSoggetto,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Subalterno, '' AS Comune, '' AS Provincia, '' AS Indirizzo, " & Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, '' AS TipoCanone, " & Dichiarazioni.DB.fDateR(tblAttiDati & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DB.fDateR(tblAttiDati & ".DataFine") & " AS FDataFine," & tblAttiNegozi & ".DescrizioneNegozio, " & _
       "'' AS Variazione", "", "", "", "", "", "", False, True, _
       "", "", "", "", "", "", Dc.AnagrafeNucleoFamiliareCodiciFiscali _
                                              )

    ' A non-numeric ImpCanone sorts as 0. For example, canoni 400 (2020), 650 (2022) and 900
    ' (2025) with anno 2023 select 650.
    Dim rwLocazRS As DataRow = (From x In dtTemp.AsEnumerable Where x.Field(Of Long)("Anno") <= anno Order By If(Fn.isDouble(CStr(x.Item("ImpCanone"))), Fn.cnDouble(x.Item("ImpCanone")), 0) Descending).FirstOrDefault
    ' With no qualifying record the deduction is 0 and the Sub ends early.
    If rwLocazRS Is Nothing Then
      Dc.DetrazioneCanoneLocazione = 0
      Exit Sub
    End If
    ' If the chosen ImpCanone is not numeric, DetrazioneCanoneLocazione is not reassigned.
    If Fn.isDouble(rwLocazRS.Item("ImpCanone").ToString) Then Dc.DetrazioneCanoneLocazione = Fn.cnDouble(rwLocazRS.Item("ImpCanone").ToString)
    Return
  End Sub
  ''' <summary>
  ''' Sums the revalued cadastral income of the household's properties into
  ''' ValorePatrimonioImmobiliare. It also flags when any row had to be skipped for missing data.
  ''' </summary>
  Public Sub CalcolaValorePatrimonioImmobiliare()
    Dim CatNonValide As Boolean = False
    Dim VPI As Double = 0
    For Each rwC As DataRow In Dc.DatiCatasto.Rows
      ' Rows with CodiceDiritto "20" or "2s", or with category F05, are ignored entirely and do
      ' not raise the flag.
      If Not (rwC("CodiceDiritto").ToString = "20" Or rwC("CodiceDiritto").ToString = "2s") AndAlso Not rwC("Categoria").ToString = "F05" Then
        ' A blank category, blank income, or a blank or zero quota marks the data as incomplete,
        ' and the row adds nothing.
        If rwC("Categoria").ToString.Trim = "" Or rwC("RenditaEuro").ToString.Trim = "" Or (rwC("Quota").ToString.Trim = "" OrElse Fn.cnDouble(rwC("Quota").ToString) = 0) Then
          CatNonValide = True
        Else
          Dim Cat As String = rwC("Categoria").ToString.ToUpper
          ' The string values are converted implicitly to Double here.
          Dim Ren As Double = rwC("RenditaEuro").ToString
          Dim Quota As Double = rwC("Quota").ToString
          Dim Valore As Double = 0
          ' Categories starting with E or F contribute 0 but are not flagged.
          If Not (Cat.StartsWith("E") Or Cat.StartsWith("F")) Then
            Dim rwM As DataRow = Nothing
            ' The loop has no early exit, so if several multiplier rows match the category, the
            ' last one wins. If none matches, the data is flagged as incomplete.
            For Each x As DataRow In Dc.MoltiplicatoriRendite.Rows
              If x.Item("Categoria").ToString.ToUpper = Cat.ToUpper Then
                rwM = x
              End If
            Next
            If rwM Is Nothing Then
              CatNonValide = True
            Else
              ' Revalue the income, apply the multiplier, then take the quota as a percentage. For
              ' example, income 500 at 5% gives 525; times 120 gives 63000; at quota 50 that is
              ' 31500.
              Valore = Ren + (Ren / 100) * Fn.cnDouble(rwM("PercentualeRivalutazione").ToString)
              Valore *= Fn.cnDouble(rwM("Moltiplicatore").ToString)
              Valore = (Valore / 100) * Fn.cnDouble(Quota)
              VPI += Valore
            End If
          End If
        End If
      End If
    Next
    Dc.ValorePatrimonioImmobiliare = VPI
    Dc.ValorePatrimonioImmobiliareInformazioniMancanti = CatNonValide
  End Sub
#Region "Dati calcolati Interfaccia"
  ''' <summary>
  ''' Holds the inputs and results of one Calcola run. Cs-prefixed ISEE fields come from
  ''' databank-derived figures, and the plain ones from the applicant's declared figures.
  ''' </summary>
  Public Class DatiCalcolati
    Public Property DatiLocazioni As DataTable
    Public Property DatiSuccessioni As DataTable
    Public Property DatiUtenzeElettriche As DataTable
    Public Property DatiVariazioniImmobiliari As DataTable
    Public Property DatiUtenzeGas As DataTable
    ''' <summary>
    ''' Each ABD flag is passed to ControllaAltreBancheDati together with the Dati table of the same
    ''' name.
    ''' </summary>
    Public Property ABDLocazioni As Boolean
    Public Property ABDSuccessioni As Boolean
    Public Property ABDUtenzeElettriche As Boolean
    Public Property ABDVariazioniImmobiliari As Boolean
    Public Property ABDUtenzeGas As Boolean


    Public Property ISR As String
    Public Property ISP As String
    Public Property ISE As String
    Public Property ISEE As String
    Public Property CsISR As String
    Public Property CsISP As String
    Public Property CsISE As String
    Public Property CsISEE As String
    Public Property NumeroNucleiAnagrafici As Integer
    Public Property AnagrafeNucleoFamiliare As DataTable
    Public Property AnagrafeNucleoFamiliareAnnoConfrontare As DataTable
    Public Property AnagrafeNucleoFamiliareCodiciFiscali As List(Of String)
    Public Property AnagrafeNucleoFamiliareCodiciFiscaliAnnoConfrontare As List(Of String)
    Public Property DatiCatasto As DataTable
    Public Property NumeroImmobiliCatasto As Integer
    Public Property NumeroImmobiliCategoriaA As Integer
    Public Property NumeroImmobiliSenzaCategoria As Integer
    Public Property DatiRuolo As DataTable
    Public Property MorositaTarsu As DataTable
    ''' <summary>
    ''' Income totals are Integer, whereas property values and deductions are Double.
    ''' </summary>
    Public Property DichSintRedditoImponibileTotale As Integer
    Public Property DichSintRedditoImponibileElenco As DataTable
    Public Property NumeroAbitazioniPrincipaliDichAnalitiche As Integer

    Public Property DichAnalRedditoDettagli As List(Of DichiarazioniRedditiAnalitiche.DichiarazioneInfo)
    Public Property DichAnalRedditoImponibileTotale As Integer
    Public Property DichAnalRedditoImponibileElenco As DataTable
    Public Property DichAnalNucleoFamiliareCodiciFiscali As List(Of String)
    ''' <summary>
    ''' Set only when the analytic declarations show at least one property with Utilizzo "1", and
    ''' used only when no positive mortgage balance is given.
    ''' </summary>
    Public Property DichAnalDetrazionePatrimonioImmobiliare As Double
    Public Property DetrazionePatrimonioImmobiliare As Double
    Public Property RedditoImponibileTotale As Integer
    Public Property MoltiplicatoriRendite As DataTable
    Public Property ValorePatrimonioImmobiliare As Double
    ''' <summary>
    ''' True when at least one cadastral row was skipped for a missing category, income, quota or
    ''' multiplier, so ValorePatrimonioImmobiliare may understate the total.
    ''' </summary>
    Public Property ValorePatrimonioImmobiliareInformazioniMancanti As Boolean
    Public Property ScalaEquivalenza As Double
    Public Property MotivazioneImportiAnno As DataTable
    Public Property NumeroComponentiNucleoFamiliareDichAnalitiche As Integer
    Public Property NumeroImmobiliDichAnalitiche As Integer
    Public Property NumeroComponentiNucleoFamiliareAnagrafe As Integer
    Public Property NumeroComponentiNucleoFamiliareAnagrafeAnnoConfrontare As Integer
    Public Property NumeroComponentiNucleoFamiliare As Integer
    Public Property DetrazioneCanoneLocazione As Double
    Public Property Detrazioni As Double
    Public Property RendPatrMob As Double
    Public Property DetrPatrMob As Double
    Public Property ScEqMaggiorazione1GenitoreFiglioMinorenneValida As Boolean
    Public Property ScEqMaggiorazione1Figlio2GenitoriRedditoValida As Boolean
    ''' <summary>
    ''' Records whether the computed eligibility for the two-parent, one-child increment matches
    ''' what the applicant declared.
    ''' </summary>
    Public Property ScEqMaggiorazione1Figlio2GenitoriRedditoConcordante As Boolean
  End Class
#End Region

End Class
End Namespace
