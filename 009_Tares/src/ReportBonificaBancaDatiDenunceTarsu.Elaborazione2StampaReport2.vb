' Writes one subject's comparison block to an already open writer as semicolon-separated lines,
' setting a TARSU declaration next to metric data, DOCFA records, SISTER cadastre records and ICI
' objects. Before any output, a few lookups run: the ICI main-dwelling value, the pertinence
' check, the DOCFA search and the SISTER search. Their results also fill the summary row, so they
' must be ready first. The sections then follow a fixed order: DTIMMSOG, DTSOGG, DMIMM and DMSOGG
' per metric unit, DOC, CATIMM and CATS per SISTER property, then ICI. Each section has a "T"
' label row followed by "D" data rows. Every row repeats the same seven-field prefix so it can be
' grouped by subject. The writer is never flushed or closed here.
Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' The caller owns sw and keeps it open. cfpiva is passed unchanged to both the DOCFA and
    ''' SISTER searches. tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu and
    ''' tblIntestatariDatiMetriciSister are read for their row counts or first rows without a
    ''' Nothing check. Only the DOCFA, SISTER and ICI tables are tested for Nothing before use.
    ''' </summary>
    Public Sub Elaborazione2StampaReport2(ByVal sw As IO.StreamWriter, ByVal cfpiva As List(Of String), _
    ByVal tblImmobiliDenunceTarsu As DataTable, _
    ByVal tblIntestatariDenunceTarsu As DataTable, _
    ByVal tblIntestatariDatiMetriciSister As DataTable, _
    ByVal fIDCatastoSister As String, _
    ByVal filtroSoloPosizioniAttive As Boolean, _
    ByVal tblOggettiICI As DataTable)

        Dim rigaCSV As String
        ' Defaults to "0" so the "Catasto SISTER Num.Imm" column still reads 0 when the SISTER
        ' search returns Nothing.
        Dim numeroVers As String = "0"
        ' Set once and reused in the sixth prefix field of every row, which holds "PERTINENZA"
        ' when True and is empty otherwise.
        Dim pertinenza As Boolean
        ' Stays empty when there are no TARSU owners, so the seventh prefix field then reads "
        ' altre den." with no number in front.
        Dim numeroDenunce As String = String.Empty
        ' Computed before any output because its result is written only in the DTIMMSOG data row.
        Dim abitazionePrincipaleIci As String = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        ' Derived from the metric-data owners table, so that table must already hold this
        ' subject's units.
        pertinenza = Elaborazione2VerificaCasisticaPertinenza(tblIntestatariDatiMetriciSister)
        ' The result drives the Docfa S/N flag in the summary row and whether the DOC section is
        ' written at all.
        Dim tblDocfa As DataTable = Elaborazione2DocfaRicercaIntestatario(cfpiva)

        Dim tblCatastoSister As DataTable
        ' Searches SISTER by the import id and the cfpiva list, with the four empty filters and
        ' False passed as they stand. The returned table feeds both the summary columns and the
        ' CATIMM/CATS loop.
        tblCatastoSister = Elaborazione2OttieniImmobiliCatastoSISTER(fIDCatastoSister, "", "", "", "", False, cfpiva)

        Dim numeroRighe As Integer
        ' numeroVers keeps the SISTER row count as text at this point, because numeroRighe is
        ' reused for the metric-data count before the summary row is finished. For example, 4
        ' SISTER rows give numeroVers "4".
        If Not tblCatastoSister Is Nothing Then
            numeroRighe = tblCatastoSister.Rows.Count
            numeroVers = numeroRighe.ToString
        End If


        ' Taken from the first TARSU owner row only; these two values go into the prefix of every
        ' later row, including the rows for other owners.
        Dim CodiceFiscale As String = String.Empty
        Dim PartitaIVA As String = String.Empty
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CodiceFiscale = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString
            PartitaIVA = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString
            ' The count returned for this subject is reduced by one and stored as text. For
            ' example, a result of 3 gives "2", which prints as "2 altre den.". The filter flag
            ' decides which positions are counted.
            numeroDenunce = NumeroDenunceSoggetto(CodiceFiscale, PartitaIVA, filtroSoloPosizioniAttive) - 1
        End If

        ' Summary label row. The fixed prefix here is verification number, T, section tag, fiscal
        ' code, VAT number, pertinence flag and other-declarations count. The padded labels that
        ' follow name the columns of the DTIMMSOG data row written next.
        rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;DTIMMSOG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & " " & ";" & _
        "Sezione                                                                                     " & ";" & _
        "Foglio                                                                                     " & ";" & _
        "Numero                                                                                            " & ";" & _
        "Subalterno                                                                                     " & ";" & _
        "DT Superfice                                                                                    " & ";" & _
        "DT Cat.                                                                                             " & ";" & _
        "DT Indirizzo                                                                                                                                                " & ";" & _
        "Abitazione principale                                    " & ";" & _
        "Docfa                                                                             " & ";" & _
        "Dati Metrici                                                                                                                    " & ";" & _
        "Dati Metrici Num.Imm                                                               ;" & _
        "Catasto SISTER                                                                                                    " & ";" & _
        "Catasto SISTER Num.Imm                              ;" & _
        ""
        sw.WriteLine(rigaCSV)

        ' Summary data row. Only the first TARSU property row is used, so that table must have at
        ' least one row or Rows(0) throws. The address is street and house number joined by one
        ' space. The Docfa and Dati Metrici columns are "S" only when the matching table exists
        ' and has rows, and "N" otherwise.
        rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;DTIMMSOG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString) & ";" & _
        Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString + " " + tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString) & ";" & _
        Fn.FormattaValoreCsv(abitazionePrincipaleIci) & ";" & _
        IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" & _
        IIf(Not tblIntestatariDatiMetriciSister Is Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0, "S", "N") & ";"

        ' Reusing numeroRighe is harmless here because the SISTER count was already saved in
        ' numeroVers.
        numeroRighe = tblIntestatariDatiMetriciSister.Rows.Count
        ' Completes the same summary row with the metric-data unit count, the SISTER S/N flag and
        ' the saved SISTER count. The two halves are concatenated before one WriteLine.
        rigaCSV += Fn.FormattaValoreCsv(numeroRighe.ToString) & ";" & _
        IIf(Not tblCatastoSister Is Nothing AndAlso tblCatastoSister.Rows.Count > 0, "S", "N") & ";" & _
        Fn.FormattaValoreCsv(numeroVers) & ";"

        sw.WriteLine(rigaCSV)

        ' Owner section label row. It is written even when the owner table is empty, in which case
        ' no DTSOGG data rows follow.
        rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;DTSOGG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
        "Cod.Contribuente" & ";" & _
        "PartitaIVA" & ";" & _
        "CodiceFiscale" & ";" & _
        "Cognome" & ";" & _
        "Nome" & ";" & _
        "RagioneSociale" & ";" & _
        "Via" & ";" & _
        "Civico" & ""
        sw.WriteLine(rigaCSV)

        ' One data row per TARSU owner. Each row still carries the first owner's fiscal code and
        ' VAT number in its prefix, with that owner's own codes repeated in the body.
        For iRow As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;DTSOGG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("CodiceContribuente").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("PartitaIVA").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("CodiceFiscale").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("Cognome").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("Nome").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("RagioneSociale").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("DescrizioneVia").ToString) & ";" & _
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow).Item("NumeroCivico").ToString)
            sw.WriteLine(rigaCSV)
        Next

        ' For each metric-data unit, the DMIMM label row is repeated before the unit's data row.
        ' Its owners follow as DMSOGG rows, so labels appear once per unit rather than once per
        ' section.
        For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
            ' Looked up by Uiu_Id. Only the first row of the result is written, so each Uiu_Id
            ' must return at least one row.
            Dim tblDati As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblIntestatariDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)
            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;DMIMM;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            "Sezione                                                            " & ";" & _
            "Foglio                                                             " & ";" & _
            "Numero                                                             " & ";" & _
            "Subalterno                                                      " & ";" & _
            "Indirizzo                                                                       " & ";" & _
            "Categoria                                                             " & ";" & _
            "Superifcie;" & _
            ""
            sw.WriteLine(rigaCSV)
            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;DMIMM;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("SezUrb").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("Foglio").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("Numero").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("Sub").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("IndirizzoFabbricato").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("Categoria").ToString) + ";" + _
            Fn.FormattaValoreCsv(tblDati.Rows(0).Item("Superficie").ToString) + ";"
            sw.WriteLine(rigaCSV)

            ' Fetched with the same Uiu_Id as the unit details above, so the owner rows that
            ' follow belong to the unit just written.
            Dim tblInte As DataTable = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblIntestatariDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)
            ' The two empty fields after the prefix shift the owner columns two places right of
            ' the DMIMM columns. The data rows below repeat the same two empties so they stay
            ' aligned with these labels.
            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;DMSOGG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            ";" + _
            ";" + _
            "Cod.Fiscale/P.IVA                                                                     " + ";" + _
            "Cognome/Denominazione                                                                            " + ";" + _
            "Nome                                                                                    " + ";" + _
            "Sesso                                                                                    " + ";" + _
            "DataNascita                                                                                    " + ";" + _
            "Comune                                                                                    " + ";" + _
            "Provincia                                                                                   " + ";" + _
            ""
            sw.WriteLine(rigaCSV)
            ' Writes every owner of the unit, so a unit with no owners gets only the DMSOGG label
            ' row.
            For i2 As Integer = 0 To tblInte.Rows.Count - 1
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;DMSOGG;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                ";" + _
                ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("CF").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("Denominazione").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("Nome").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("Sesso").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("DataNascita").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("comune").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblInte.Rows(i2).Item("provincia").ToString) + ";" + _
                ""
                sw.WriteLine(rigaCSV)
            Next
        Next

        ' The DOC section appears only when the DOCFA search returned at least one row. The label
        ' row is written once, before all the DOCFA records.
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then

            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;DOC    ;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            "Periodo Riferimento                                                            " + ";" + _
            "Prot.DOCFA                                                                   " + ";" + _
            "Cod.Fiscale/P.IVA                                                 " + ";" + _
            "Denominazione                                                             " + ";" + _
            "Indirizzo                                                                     " + ";" + _
            "Tipo Variazione                                                       " + ";" + _
            "Categoria                                                                      " + ";" + _
            "Superfice" + _
            ""
            sw.WriteLine(rigaCSV)
            ' One data row per DOCFA record, using its period, protocol, code, name, address,
            ' variation type, category and cadastral surface columns.
            For iDocfa As Integer = 0 To tblDocfa.Rows.Count - 1
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;DOC;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("PeriodoRiferimento").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("ProtocolloDOCFA").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("CFPIVA").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("Denominazione").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("IndirizzoIncrocio").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("DescrizioneVariazione").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("Categoria").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDocfa.Rows(iDocfa).Item("SuperficieCatastale").ToString) + ";" + _
                ""
                sw.WriteLine(rigaCSV)
            Next

        End If

        ' Skipped entirely when the SISTER search returned Nothing or no rows, which matches the
        ' "N" and "0" already written in the summary row.
        If Not tblCatastoSister Is Nothing AndAlso tblCatastoSister.Rows.Count > 0 Then

            For i As Integer = 0 To tblCatastoSister.Rows.Count - 1


                ' The CATIMM label row is repeated for every SISTER property, so each property
                ' block stands on its own together with its owner rows.
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;CATIMM;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                "SEZIONE                                                                                   " & ";" & _
                "INDIRIZZO                                                                                   " & ";" & _
                "Categoria                                                                             " & ";" & _
                "Classe                                                                             " & ";" & _
                "Consistenza                                                                             " & ";" & _
                "Superficie                                                                             " & ";" & _
                "RenditaLire                                                                             " & ";" & _
                "RenditaEuro                                                                             " & ";" & _
                "Annotazione; " & _
                ""
                sw.WriteLine(rigaCSV)
                ' One data row from the current SISTER row. Its fIDImport and
                ' IdentificativoImmobile columns are then used to fetch that property's owners.
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";D;CATIMM;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("SezioneUrbana").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("IndirizImmobile").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("Categoria").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("Classe").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("Consistenza").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("Superficie").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("RenditaLire").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("RenditaEuro").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblCatastoSister.Rows(i).Item("Annotazione").ToString) & ";" & _
                ""
                sw.WriteLine(rigaCSV)

                ' Owners are fetched per property by import id and property identifier, so a
                ' property with no owners yields only the CATS label row below.
                Dim TblIntestatariCatastoSister = Elaborazione2OttieniIntestatariCatastoSISTER(tblCatastoSister.Rows(i).Item("fIDImport").ToString, tblCatastoSister.Rows(i).Item("IdentificativoImmobile").ToString)

                ' Label row for this property's owners, covering registration date, note number,
                ' code, name, birth date, share and right description.
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;CATS;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                "DataReg.                                                                                          " + ";" + _
                "Num.Nota                                                                                      " + ";" + _
                "Cod.Fiscale/P.IVA                                                                                    " + ";" + _
                "Denominazione                                                                                       " + ";" + _
                "DataNas                                                                                      " + ";" + _
                "Quota                                                                                      " + ";" + _
                "Descrizione diritto                                                                                       " + ";" + _
                ""
                sw.WriteLine(rigaCSV)
                ' One CATS data row per owner row returned for the current property.
                For i1 As Integer = 0 To TblIntestatariCatastoSister.Rows.Count - 1
                    rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";D;CATS;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("DataReg").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("NumNota").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("CodiceFiscale").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("Denominazione").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("DatNas").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("Quota").ToString) + ";" + _
                    Fn.FormattaValoreCsv(TblIntestatariCatastoSister.Rows(i1).Item("DescrizioneDirittto").ToString) + ";" + _
                    ""
                    sw.WriteLine(rigaCSV)
                Next

            Next
        End If

        ' The ICI section is written only when there are ICI objects. The same table was already
        ' used before any output to compute the main-dwelling value in the summary row.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";T;ICI     ;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
            "AnnoDich.                                                                      " + ";" + _
            "Num.Dich.                                                                         " + ";" + _
            "CodiceFiscale                                                               " + ";" + _
            "PartitaIVA                                                               " + ";" + _
            "Cognome                                                              " + ";" + _
            "Nome                                                                " + ";" + _
            "RagioneSociale                                                               " + ";" + _
            "CodiceOggetto                                                               " + ";" + _
            "Abit.Princ.                                                                        " + ";" + _
            "Sezione                                                                        " + ";" + _
            "Foglio                                                                        " + ";" + _
            "Numero                                                                " + ";" + _
            "Subalterno                                                               " + ";" + _
            "Indirizzo                                                                      " + ";" + _
            "Civico" + ";" + _
            ""
            sw.WriteLine(rigaCSV)
            ' For each ICI object, the detail is looked up by declaration year, declaration number
            ' and object code. One data row is written per object, even if the detail lookup
            ' returns several rows.
            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1
                Dim tblDettaglioICI As DataTable
                tblDettaglioICI = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString, tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString, tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString)
                ' Uses only the first detail row, so every object must have at least one detail
                ' row or Rows(0) throws. The catastral fields come from the detail table, not from
                ' tblOggettiICI.
                rigaCSV = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) + ";D;ICI;" + Fn.FormattaValoreCsv(CodiceFiscale) + ";" + Fn.FormattaValoreCsv(PartitaIVA) + ";" + IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(numeroDenunce & " altre den.") & ";" & _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("AnnoDichiarazione").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("NumeroDichiarazione").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("CodiceFiscale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("PartitaIVA").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("Cognome").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("Nome").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("RagioneSociale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("CodiceOggetto").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("AbitazionePrincipale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("SezioneCatastale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("FoglioCatastale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("Mappale").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("Subalterno").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("DenominazioneVia").ToString) + ";" + _
                Fn.FormattaValoreCsv(tblDettaglioICI.Rows(0).Item("NumeroCivico").ToString) + ";" + _
                ""
                ' This is the last write. The method returns without flushing, so the caller
                ' decides when the output reaches the file.
                sw.WriteLine(rigaCSV)

            Next
        End If

    End Sub

End Class
