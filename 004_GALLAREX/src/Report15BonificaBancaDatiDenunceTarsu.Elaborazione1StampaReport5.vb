' Writes one verification block of a semicolon-separated report to the given StreamWriter. The
' block sets the first property and the holders of a TARSU declaration beside records on the same
' subject from DOCFA, the SISTER cadastre, successions, leases, cadastral metric data and ICI
' declarations. Every line begins with the formatted Elaborazione1NumeroVerificheReport5 value,
' then T for a column-title line or D for a data line, a section tag, and the metric-data count
' label. The caller passes tables it has already loaded, and for each record the method fetches
' detail rows through Successioni, Locazioni and other Elaborazione members of the class. Sections
' come in a fixed order, and each optional one is written only when its source table is neither
' Nothing nor empty.
Imports GALLAREX.Fn
Imports OrmLib

Partial Public Class Report15BonificaBancaDatiDenunceTarsu


    ''' <summary>
    ''' tblImmobiliDenunceTarsu must hold at least one row, because its Rows(0) is read directly.
    ''' tblIntestatariDenunceTarsu must not be Nothing, because its Rows collection is read without
    ''' a check. The other tables are each tested for Nothing and for zero rows before their section
    ''' is written. tblOggettiICI is also handed to Elaborazione1ICIAbitazionePrincipale at the
    ''' start, before that test. Lines go straight to sw, and nothing here flushes or closes it, so
    ''' the caller keeps ownership of the writer.
    ''' </summary>
    Public Sub Elaborazione1StampaReport5(ByVal sw As System.IO.StreamWriter, ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblIntestatariDenunceTarsu As DataTable, ByVal tblDocfa As DataTable,
                                          ByVal tblImmobiliCatastoSISTER As DataTable, ByVal tblSuccessioni As DataTable, ByVal tblLocazioni As DataTable, ByVal tblOggettiICI As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable)

        ' Rebuilt for each output line and written at once, so no earlier line is kept after its
        ' WriteLine.
        Dim sRiga As String
        ' Stays "0" when the SISTER table is Nothing, so the Catasto SISTER Num.Imm column is
        ' never blank. An empty table also gives "0", through Rows.Count.
        Dim nImmSis As String = "0"
        ' Computed once from the ICI objects, before any null test on them. It is used only in the
        ' Abitazione principale column of the DTIMMSOG data line.
        Dim abitPrinc As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)
        ' Carried in the fourth field of every line of the block, including title lines. For
        ' example, a metric table with 3 rows gives "3 Imm.DatiMetrici".
        Dim nImmDatiMetrici As String

        ' A missing table and an empty one both yield "0 Imm.DatiMetrici", so the label cannot
        ' tell the two apart.
        If tblImmobiliDatiMetriciSister Is Nothing Then
            nImmDatiMetrici = "0" & " Imm.DatiMetrici"
        Else
            nImmDatiMetrici = tblImmobiliDatiMetriciSister.Rows.Count.ToString() & " Imm.DatiMetrici"
        End If


        If tblImmobiliCatastoSISTER IsNot Nothing Then
            ' The count is turned into text here and later passed through FormattaValoreCsv like
            ' any other data value.
            nImmSis = tblImmobiliCatastoSISTER.Rows.Count.ToString
        End If

        ' CF and PIVA start empty. With no holders, the subject-type test below therefore sees two
        ' zero-length values and falls to "Persona Fisica".
        Dim CF = String.Empty
        Dim PIVA = String.Empty
        Dim tipoSogg As String

        ' Only the first holder supplies the fiscal code and VAT number shown on the DTIMMSOG
        ' line. Every holder, this one included, is listed again in the DTSOGG section.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CF = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString
            PIVA = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString
        End If

        ' An 11-character value in either field, after trimming, counts as a legal person;
        ' anything else counts as a natural person. For example, a 16-character CF with an empty
        ' PIVA gives "Persona Fisica", and an empty CF with an 11-character PIVA gives "Persona
        ' Giuridica". IIf evaluates both branches and returns Object, which is converted to String
        ' on assignment.
        tipoSogg = IIf(CF.Trim.Length = 11 Or PIVA.Trim.Length = 11, "Persona Giuridica", "Persona Fisica")

        ' Column titles are literal text, padded with spaces inside the quotes and not passed
        ' through FormattaValoreCsv, so the padding is written to the file as is. The order of
        ' titles here must match the field order of the data line built next. Adding or moving a
        ' column means editing both lines together.
        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;DTIMMSOG;" _
        & FormattaValoreCsv(nImmDatiMetrici) & ";" _
        & "Cod.Fiscale                         ;" _
        & "P.IVA                                 ;" _
        & "Sezione                                                                                     ;" _
        & "Foglio                                                                                     ;" _
        & "Numero                                                                                            ;" _
        & "Subalterno                                                                                     ;" _
        & "DT Superfice                                                                                    ;" _
        & "DT Cat.                                                                                             ;" _
        & "DT Indirizzo                                                                                                                                                 ;" _
        & "Abitazione principale                                    ;" _
        & "Docfa                                                                             ;" _
        & "Catasto SISTER                                                                                                    ;" _
        & "Catasto SISTER Num.Imm                              ;" _
        & "Tipo soggetto                             ;" _
        & "Descrizione Attivita                                                                           ;" _
        & "Successioni                                                                                   ;" _
        & "Locazioni                                                                                 ;"

        ' Every section writes its T line before its D lines, so a reader of the file always meets
        ' the titles first.
        sw.WriteLine(sRiga)

        ' Only the first declared property row is reported. The address field joins DescrizioneVia
        ' and NumeroCivico with a space, so "Via Roma" and "12" become "Via Roma 12", and an empty
        ' civico leaves a trailing space. The four S/N flags use the same Nothing-and-count test
        ' as the sections further down, so "S" means that section follows in this block. The flags
        ' are written without FormattaValoreCsv.
        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;DTIMMSOG;" _
        & FormattaValoreCsv(nImmDatiMetrici) & ";" _
        & FormattaValoreCsv(CF) & ";" _
        & FormattaValoreCsv(PIVA) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString()) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString()) & ";" _
        & FormattaValoreCsv(abitPrinc) & ";" _
        & IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" _
        & IIf(tblImmobiliCatastoSISTER IsNot Nothing AndAlso tblImmobiliCatastoSISTER.Rows.Count > 0, "S", "N") & ";" _
        & FormattaValoreCsv(nImmSis) & ";" _
        & FormattaValoreCsv(tipoSogg) & ";" _
        & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneAttivita").ToString()) & ";" _
        & IIf(tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0, "S", "N") & ";" _
        & IIf(tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0, "S", "N") & ";"

        sw.WriteLine(sRiga)

        'Soggetti

        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;DTSOGG;" _
        & FormattaValoreCsv(nImmDatiMetrici) & ";" _
        & "Cod.Contribuente" & ";" _
        & "PartitaIVA" & ";" _
        & "CodiceFiscale" & ";" _
        & "Cognome" & ";" _
        & "Nome" & ";" _
        & "RagioneSociale" & ";" _
        & "Via" & ";" _
        & "Civico"

        ' The DTSOGG title line is written unconditionally. When there are no holders, the section
        ' therefore consists of the title line alone.
        sw.WriteLine(sRiga)

        ' Writes one D line per holder, in table order. The loop runs zero times for an empty
        ' table.
        For i = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;DTSOGG;" _
          & FormattaValoreCsv(nImmDatiMetrici) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString()) & ";" _
          & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString())

            sw.WriteLine(sRiga)
        Next

        'Docfa
        If tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0 Then

            ' The title line's tag is "DOC" followed by spaces, while the data lines below use
            ' "DOC" alone. Code that splits lines by tag has to trim this field. The section is
            ' skipped entirely when there are no DOCFA rows, matching the N flag on the DTIMMSOG
            ' line.
            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;DOC    ;" _
          & FormattaValoreCsv(nImmDatiMetrici) & ";" _
          & "Periodo Riferimento                                                            ;" _
          & "Prot.DOCFA                                                                   ;" _
          & "Cod.Fiscale/P.IVA                                                 ;" _
          & "Denominazione                                                             ;" _
          & "Indirizzo                                                                     ;" _
          & "Tipo Variazione                                                       ;" _
          & "Categoria                                                                      ;" _
          & "Superfice"

            sw.WriteLine(sRiga)

            ' Writes one line per DOCFA record, in table order. CFPIVA fills a single column that
            ' can hold either a fiscal code or a VAT number.
            For i = 0 To tblDocfa.Rows.Count - 1
            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;DOC;" _
          & FormattaValoreCsv(nImmDatiMetrici) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("PeriodoRiferimento").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("ProtocolloDOCFA").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("CFPIVA").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("Denominazione").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("IndirizzoIncrocio").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("DescrizioneVariazione").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("Categoria").ToString()) & ";" _
          & FormattaValoreCsv(tblDocfa.Rows(i).Item("SuperficieCatastale").ToString()) & ";"

            sw.WriteLine(sRiga)
        Next
        End If


        'Catasto SISTER
        If tblImmobiliCatastoSISTER IsNot Nothing AndAlso tblImmobiliCatastoSISTER.Rows.Count > 0 Then
            ' The CATIMM title line sits inside the loop. Each SISTER property therefore gets, in
            ' order, its own title line, its data line, an owner title line and its owner lines.
            For i = 0 To tblImmobiliCatastoSISTER.Rows.Count - 1
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;CATIMM;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & "SEZIONE                                                                                   ;" _
                 & "INDIRIZZO                                                                                   ;" _
                 & "Categoria                                                                             ;" _
                 & "Classe                                                                             ;" _
                 & "Consistenza                                                                             ;" _
                 & "Superficie                                                                             ;" _
                 & "RenditaLire                                                                             ;" _
                 & "RenditaEuro                                                                             ;" _
                 & "Annotazione; "
                sw.WriteLine(sRiga)

                ' The column order follows the title line above. SezioneUrbana fills SEZIONE, and
                ' IndirizImmobile fills INDIRIZZO. Both RenditaLire and RenditaEuro are printed as
                ' stored, without conversion.
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;CATIMM;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("SezioneUrbana").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("IndirizImmobile").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("Categoria").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("Classe").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("Consistenza").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("Superficie").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("RenditaLire").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("RenditaEuro").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(i).Item("Annotazione").ToString()) & ";"
                sw.WriteLine(sRiga)

                ' Owners are looked up by this row's fIDImport and IdentificativoImmobile. The
                ' result is held as Object, so Rows and the column reads below are resolved
                ' late-bound at run time. The returned table must expose columns with exactly the
                ' names used, such as "DescrizioneDirittto" and "DatNas", or the read fails when
                ' the line is built.
                Dim Proprieta As Object = Elaborazione1OttieniIntestatariCatastoSISTER(tblImmobiliCatastoSISTER.Rows(i).Item("fIDImport").ToString, tblImmobiliCatastoSISTER.Rows(i).Item("IdentificativoImmobile").ToString)

                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;CATS;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & "DataReg.                                                                                          ;" _
                      & "Num.Nota                                                                                      ;" _
                      & "Cod.Fiscale/P.IVA                                                                                    ;" _
                      & "Denominazione                                                                                       ;" _
                      & "DataNas                                                                                      ;" _
                      & "Quota                                                                                      ;" _
                      & "Descrizione diritto                                                                                       ;"

                sw.WriteLine(sRiga)
                ' A property with no owner rows still gets its CATS title line and then nothing
                ' more. The inner counter j is separate from the outer i.
                For j As Integer = 0 To Proprieta.Rows.Count - 1

                    ' DataReg and NumNota come first, then the owner's fiscal code, name, birth
                    ' date, share and description of the right. These follow the seven titles
                    ' above.
                    sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;CATS;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("DataReg").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("NumNota").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("CodiceFiscale").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("Denominazione").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("DatNas").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("Quota").ToString()) & ";" _
                      & FormattaValoreCsv(Proprieta.Rows(j)("DescrizioneDirittto").ToString()) & ";"

                    sw.WriteLine(sRiga)
                Next


            Next
        End If


        'successioni
        Dim tblDenuncianteSuccessione As DataTable
        Dim tblImmobiliSuccessione As DataTable
        Dim tblEredi As DataTable
        Dim tblDevoluzioni As DataTable
        ' Successions are walked one by one. For each one, the fiddefunto value of the row keys
        ' four separate lookups on Successioni.
        If tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then

            For i = 0 To tblSuccessioni.Rows.Count - 1
                ' Detail of the deceased. Only its first row is printed below, so this lookup must
                ' return at least one row for each listed succession.
                tblDenuncianteSuccessione = Successioni.DettaglioDefunto(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                ' Properties of the same succession. All of its rows are printed in the SUCCIMM
                ' section.
                tblImmobiliSuccessione = Successioni.DettaglioImmobili(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                ' Heirs of the same succession. All of them are printed in the SUCCERED section.
                tblEredi = Successioni.DettaglioEredi(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                ' Devolutions of the same succession. All of them are printed in the SUCCDEV
                ' section.
                tblDevoluzioni = Successioni.DettaglioDevoluzioni(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)

                ' Each succession writes four title-and-data groups in this order: deceased,
                ' properties, heirs, devolutions. All four title lines appear even when a detail
                ' table has no rows.
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;SUCCDEF;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & "Anno                                                                ;" _
                      & "Numero                                                                ;" _
                      & "Data apertura                                                               ;" _
                      & "Cod.Fiscale                                                              ;" _
                      & "Cognome                                                                       ;" _
                      & "Nome                                                                       ;" _
                      & "Data nascita                                                                      ;" _
                      & "Indirizzo residenza                                                                      ;" _
                      & "Città residenza                                                                      ;" _
                      & "Tipo dichiarazione; "
                sw.WriteLine(sRiga)

                ' The stored year is prefixed with "20" as text before formatting, so "15" becomes
                ' "2015".
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;SUCCDEF;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & FormattaValoreCsv("20" & tblDenuncianteSuccessione.Rows(0).Item("Anno").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("Numero").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("DataApertura").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("CFDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("CognomeDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("NomeDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("DataNascitaDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("IndirizzoResidenzaDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("CittaResidenzaDefunto").ToString()) & ";" _
                      & FormattaValoreCsv(tblDenuncianteSuccessione.Rows(0).Item("DescrizioneTipoDichiarazione").ToString()) & ";"


                sw.WriteLine(sRiga)

                'Immobili

                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;SUCCIMM;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & "Progressivo                                                                ;" _
                      & "Indirizzo                                                                ;" _
                      & "Comune                                                ;" _
                      & "Diritto                                                              ;" _
                      & "Sezione                                                     ;" _
                      & "Foglio                                                    ;" _
                      & "Numero                                                         ;" _
                      & "Subalterno                                                     ;" _
                      & "Quota defunto                                                   ;"

                sw.WriteLine(sRiga)

                ' Particella1 and Subalterno1 fill the Numero and Subalterno columns. The comune
                ' column is read by the lowercase name "comune".
                For Each row As DataRow In tblImmobiliSuccessione.Rows
                    sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;SUCCIMM;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & FormattaValoreCsv(row.Item("ProgressivoImmobile").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("IndirizzoImmobile").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("comune").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("DescrizioneDiritto").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Sezione").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Foglio").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Particella1").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Subalterno1").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("QuotaDefunto").ToString()) & ";"


                    sw.WriteLine(sRiga)
                Next

                'Eredi

                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;SUCCERED;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & "Progressivo                                                                ;" _
                      & "Cod.Fiscale                                                 ;" _
                      & "Denominazione                                                     ;" _
                      & "Data nascita                                                      ;" _
                      & "Indirizzo residenza                                           ;" _
                      & "Comune residenza                                                     ;"

                sw.WriteLine(sRiga)

                ' Writes one line per heir. The Denominazione column carries the name, and
                ' CittaResidenza fills Comune residenza.
                For Each row As DataRow In tblEredi.Rows
                    sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;SUCCERED;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & FormattaValoreCsv(row.Item("ProgressivoErede").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("CFErede").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Denominazione").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("DataNascita").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("Indirizzo").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("CittaResidenza").ToString()) & ";"


                    sw.WriteLine(sRiga)

                Next

                'Devoluzioni

                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;SUCCDEV;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & "Progressivo Erede                                                                ;" _
                      & "Progressivo Immobile                                                              ;" _
                      & "Quota Devoluta                                                             ;" _
                      & "Agevolazione prima casa;"

                sw.WriteLine(sRiga)

                ' The devolution lines carry ProgressivoErede and ProgressivoImmobile, the same
                ' column names printed in the heir and property lines above. This lets a reader
                ' match the three sections within one succession.
                For Each row As DataRow In tblDevoluzioni.Rows
                    sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;SUCCDEV;" _
                      & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                      & FormattaValoreCsv(row.Item("ProgressivoErede").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("ProgressivoImmobile").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("QuotaDevoluta").ToString()) & ";" _
                      & FormattaValoreCsv(row.Item("AgevolazionePrimaCasa").ToString()) & ";"


                    sw.WriteLine(sRiga)

                Next

            Next

        End If

        ' Each lease row is dispatched on its TipoFlusso value, read as text. The enum members in
        ' the Case clauses go through cnInt and ToString, so both sides compare as strings.
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            ' These three tables are reassigned on each telematic pass of the loop and are not
            ' used by the manual-act branch.
            Dim tblLocDatiGenerali As DataTable
            Dim tblLocSoggetti As DataTable
            Dim tblLocImmobili As DataTable
            Dim sTipoFlusso As String
            For i = 0 To tblLocazioni.Rows.Count - 1
                sTipoFlusso = tblLocazioni.Rows(i).Item("TipoFlusso").ToString
                ' Only three TipoFlusso values produce output: the two telematic kinds share one
                ' branch, and manual acts have another. With no Case Else, a lease row of any
                ' other kind writes nothing, although the DTIMMSOG Locazioni flag has already
                ' printed "S".
                Select Case sTipoFlusso
                    Case cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString


                        ' General data, subjects and properties are fetched by the same IDDati.
                        ' Only the first general-data row is printed, so that lookup must return a
                        ' row for every telematic lease.
                        tblLocDatiGenerali = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        tblLocSoggetti = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        tblLocImmobili = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i).Item("IDDati").ToString)

                        ' Oggetto takes DescrizioneOggetto, and Tipo canone takes the Descrizione
                        ' column. The last title, "Comune ", ends without a semicolon, while the
                        ' data line ends with one.
                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;LOCT;" _
                              & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                              & "Anno                                                                ;" _
                              & "Serie                                                              ;" _
                              & "Numero                                                               ;" _
                              & "Data registrazione                                                              ;" _
                              & "Data stipula                                                                ;" _
                              & "Oggetto                                                                          ;" _
                              & "Importo canone                                                                     ;" _
                              & "Tipo canone                                                    ;" _
                              & "Data inizio                                                               ;" _
                              & "Data fine                                                               ;" _
                              & "Indirizzo                                                               ;" _
                              & "Comune "


                        sw.WriteLine(sRiga)

                        ' Registration, stipulation, start and end dates are read from the
                        ' F-prefixed columns, as text just as the lookup returns them. The number
                        ' column is addressed as "NUmero".
                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;LOCT;" _
                                    & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("Anno").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("Serie").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("NUmero").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("FDataRegistrazione").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("FDataStipula").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("DescrizioneOggetto").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("ImpCanone").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("Descrizione").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("FDataInizio").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("FDataFine").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("Indirizzo").ToString()) & ";" _
                                    & FormattaValoreCsv(tblLocDatiGenerali.Rows(0).Item("Comune").ToString()) & ";"

                        sw.WriteLine(sRiga)

                        'soggetti 

                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;LOCTSOGG;" _
                              & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                              & "Progressivo                                                                ;" _
                              & "Soggetto                                                                    ;" _
                              & "Cod.Fiscale                                                      ;" _
                              & "Data nascita                                                      ;" _
                              & "Indrizzo residenza                                                     ;" _
                              & "Civico                                                     ;" _
                              & "Comune residenza                                                  ;" _
                              & "Data subentro                                                      ;" _
                              & "Data cessione                                                     ;"

                        sw.WriteLine(sRiga)

                        ' Writes one line per subject of the telematic lease, with residence
                        ' address, civico, comune, and the dates the subject took over or gave up
                        ' the contract.
                        For Each rowSogg As DataRow In tblLocSoggetti.Rows

                            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;LOCTSOGG;" _
                                & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("ProgressivoSoggetto").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("DescrizioneTipoSoggetto").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("CodiceFiscale").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("FDataNascita").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("IndirizzoResidenza").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("Civico").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("CittaResidenza").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("FDataSubentro").ToString()) & ";" _
                                & FormattaValoreCsv(rowSogg.Item("FDataCessione").ToString()) & ";"

                            sw.WriteLine(sRiga)
                        Next

                        'immobili

                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;LOCTIMM;" _
                             & FormattaValoreCsv(nImmDatiMetrici) & " ;" _
                             & "Sezione                                                              ;" _
                             & "Foglio                                                    ;" _
                             & "Particella                                                      ;" _
                             & "Subalterno                                                  ;" _
                             & "Indirizzo ;"

                        sw.WriteLine(sRiga)

                        ' Writes one line per property of the telematic lease, with cadastral
                        ' section, sheet, parcel, subunit and address. The section holds titles
                        ' only when the lease lists no properties.
                        For Each rowImmobili As DataRow In tblLocImmobili.Rows
                            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;LOCTIMM;" _
                               & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                               & FormattaValoreCsv(rowImmobili.Item("SezioneUrbana").ToString()) & ";" _
                               & FormattaValoreCsv(rowImmobili.Item("Foglio").ToString()) & ";" _
                               & FormattaValoreCsv(rowImmobili.Item("Particella").ToString()) & ";" _
                               & FormattaValoreCsv(rowImmobili.Item("Subalterno").ToString()) & ";" _
                               & FormattaValoreCsv(rowImmobili.Item("Indirizzo").ToString()) & ";"

                            sw.WriteLine(sRiga)

                        Next

                    ' Manual lease acts print general data and subjects only; this kind has no
                    ' property section. The two tables are declared inside the Case, so they exist
                    ' only in this branch.
                    Case cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString

                        'dati generali

                        Dim tblLocDatiGeneraliAtti As DataTable
                        Dim tblLocSoggettiAtti As DataTable

                        ' Both lookups use the lease's IDDati. Only the first general-data row is
                        ' printed, so a row must exist for each manual act.
                        tblLocDatiGeneraliAtti = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        tblLocSoggettiAtti = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i).Item("IDDati").ToString)

                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;LOCM;" _
                             & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                             & "Anno                                                                ;" _
                             & "Serie                                                              ;" _
                             & "Numero                                                               ;" _
                             & "Data registrazione                                                              ;" _
                             & "Data stipula                                                               ;" _
                             & "Importo canone                                                          ;" _
                             & "Data inizio                                                               ;" _
                             & "Data fine                                                               ;"

                        sw.WriteLine(sRiga)

                        ' Unlike the telematic branch, the registration date comes from
                        ' DataRegistrazione rather than an F-prefixed column. Object, rent type,
                        ' address and comune are not printed here.
                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;LOCM;" _
                               & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("Anno").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("Serie").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("NUmero").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("DataRegistrazione").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("FDataStipula").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("ImpCanone").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("FDataInizio").ToString()) & ";" _
                               & FormattaValoreCsv(tblLocDatiGeneraliAtti.Rows(0).Item("FDataFine").ToString()) & ";"


                        sw.WriteLine(sRiga)

                        'soggetti 

                        sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;LOCMSOGG;" _
                              & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                              & "Progressivo                                                                ;" _
                              & "Soggetto                                                                    ;" _
                              & "Cod.Fiscale                                                      ;" _
                              & "Data subentro                                                      ;" _
                              & "Data cessione                                                     ;"

                        sw.WriteLine(sRiga)

                        ' Manual-act subjects carry only progressive, subject type, fiscal code
                        ' and the take-over and cession dates. There are no birth or residence
                        ' fields.
                        For Each rowSogg As DataRow In tblLocSoggettiAtti.Rows

                            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;LOCMSOGG;" _
                                   & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                                   & FormattaValoreCsv(rowSogg.Item("ProgressivoSoggetto").ToString()) & ";" _
                                   & FormattaValoreCsv(rowSogg.Item("DescrizioneTipoSoggetto").ToString()) & ";" _
                                   & FormattaValoreCsv(rowSogg.Item("CodiceFiscale").ToString()) & ";" _
                                   & FormattaValoreCsv(rowSogg.Item("FDataSubentro").ToString()) & ";" _
                                   & FormattaValoreCsv(rowSogg.Item("FDataCessione").ToString()) & ";"

                            sw.WriteLine(sRiga)
                        Next

                End Select

            Next


        End If

        ' Each metric row produces two groups. The first is a DMIMM title and data line; the
        ' second is a DMSOGG title line followed by holder lines. Both groups are looked up by the
        ' row's Uiu_Id.
        If tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0 Then

            For i = 0 To tblImmobiliDatiMetriciSister.Rows.Count - 1

                Dim tblImmobileTares As DataTable
                Dim tblIntestatariTares As DataTable

                ' Only the first row of the returned table is printed, so the lookup must return a
                ' row for every Uiu_Id in the metric table.
                tblImmobileTares = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

                ' Superficie fills the Superifcie column, and SuperficieTotale fills the
                ' Superifcie TARES column. The title line ends with a semicolon, but the data line
                ' below ends right after SuperficieTotale with no separator.
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;DMIMM;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & "Sezione                                                            ;" _
                 & "Foglio                                                             ;" _
                 & "Numero                                                             ;" _
                 & "Subalterno                                                      ;" _
                 & "Indirizzo                                                                       ;" _
                 & "Categoria                                                             ;" _
                 & "Superifcie                                                             ;" _
                 & "Superifcie TARES;"
                sw.WriteLine(sRiga)

                'dati immobile 
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;DMIMM;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("SezUrb").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("Foglio").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("Numero").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("Sub").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("IndirizzoFabbricato").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("Categoria").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("Superficie").ToString()) & ";" _
                 & FormattaValoreCsv(tblImmobileTares.Rows(0).Item("SuperficieTotale").ToString()) & ""
                sw.WriteLine(sRiga)

                ' Holders are fetched by the same Uiu_Id as the property. Every returned row is
                ' printed, and an empty result leaves the DMSOGG title line alone.
                tblIntestatariTares = Elaborazione1OttieniIntestatarioDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;DMSOGG;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & "Cod.Fiscale/P.IVA                                             ;" _
                 & "Cognome/Denominazione                                                     ;" _
                 & "Nome                                                              ;" _
                 & "Sesso                                                             ;" _
                 & "DataNascita                                                             ;" _
                 & "Comune                                                             ;" _
                 & "Provincia                                                              ;"
                sw.WriteLine(sRiga)

                For j As Integer = 0 To tblIntestatariTares.Rows.Count - 1

                    ' CF holds either a fiscal code or a VAT number, and Denominazione covers a
                    ' surname or a company name. These match the combined titles above.
                    sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;DMSOGG;" _
                     & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("CF").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("Denominazione").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("Nome").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("Sesso").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("DataNascita").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("comune").ToString()) & ";" _
                     & FormattaValoreCsv(tblIntestatariTares.Rows(j).Item("provincia").ToString()) & ";"
                    sw.WriteLine(sRiga)
                Next


            Next

        End If

        ' The ICI title line is written once, before the loop, unlike CATIMM. All ICI data lines
        ' of the block therefore share a single title line.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then

            sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";T;ICI     ;" _
                 & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                 & "AnnoDich.                                                                      ;" _
                 & "Num.Dich.                                                                         ;" _
                 & "CodiceFiscale                                                               ;" _
                 & "PartitaIVA                                                               ;" _
                 & "Cognome                                                              ;" _
                 & "Nome                                                                ;" _
                 & "RagioneSociale                                                               ;" _
                 & "CodiceOggetto                                                               ;" _
                 & "Abit.Princ.                                                                        ;" _
                 & "Sezione                                                                        ;" _
                 & "Foglio                                                                        ;" _
                 & "Numero                                                                ;" _
                 & "Subalterno                                                               ;" _
                 & "Indirizzo                                                                      ;" _
                 & "Civico;"

            sw.WriteLine(sRiga)


            ' The listing rows supply only lookup keys. Every printed value comes from the detail
            ' table fetched for each row.
            For i = 0 To tblOggettiICI.Rows.Count - 1

                ' Declared inside the loop and reassigned on each pass, so nothing carries over
                ' from one ICI object to the next.
                Dim tblOggettiICIDettaglio As DataTable

                ' Each object is looked up again by declaration year, declaration number and
                ' object code. Only the first detail row is printed, so the lookup must return one
                ' for each listed object.
                tblOggettiICIDettaglio = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString, tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString, tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString)

                ' Mappale fills the Numero column. Street and civico go into separate columns
                ' here, whereas the DTIMMSOG line joins them into one field.
                sRiga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";D;ICI;" _
                    & FormattaValoreCsv(nImmDatiMetrici) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AnnoDichiarazione").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroDichiarazione").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceFiscale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("PartitaIVA").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Cognome").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Nome").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("RagioneSociale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceOggetto").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AbitazionePrincipale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("SezioneCatastale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("FoglioCatastale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Mappale").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Subalterno").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("DenominazioneVia").ToString()) & ";" _
                    & FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroCivico").ToString()) & ";"
                sw.WriteLine(sRiga)

            Next

        End If

    End Sub

End Class
