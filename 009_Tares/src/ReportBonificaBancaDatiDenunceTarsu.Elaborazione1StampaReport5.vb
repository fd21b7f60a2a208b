' Builds one semicolon-separated block of the verification report for a single declared property,
' setting its declared data and owners beside what filings, SISTER units, inheritances, leases,
' metric-data units and ICI objects record for it. The method first derives a few values from the
' tables it receives: the metric-row count text, the SISTER row count, the first owner's codes and
' the Abitazione principale text. It then writes the property and owner sections, followed by each
' optional section in a fixed order. For SISTER units, inheritances, leases, metric units and ICI
' objects, a source row only supplies a key, and the printed detail comes from a second lookup
' through members of this class or through Successioni and Locazioni. Every line is a T header or
' a D data row tagged by section, and the caller owns the StreamWriter before and after the call.
Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Writes the whole verification block for one declared property to sw, section by section. The
    ''' order is: the property and its owners, variation filings, SISTER cadastral units with their
    ''' owners, inheritances, leases, metric-data units with their owners, and property-tax objects.
    ''' Any optional table may be Nothing or empty, and its section is then skipped, header
    ''' included. The property and owner blocks are always written.
    ''' Elaborazione1NumeroVerificheReport5 is read again for every row and never assigned here. The
    ''' stream is only written to: it is not flushed or closed in this method.
    ''' </summary>
    Public Sub Elaborazione1StampaReport5(ByVal sw As IO.StreamWriter, _
                                         ByVal tblImmobiliDenunceTarsu As DataTable, _
                                         ByVal tblIntestatariDenunceTarsu As DataTable, _
                                         ByVal tblDocfa As DataTable, _
                                         ByVal tblImmobiliCatastoSISTER As DataTable, _
                                         ByVal tblSuccessioni As DataTable, _
                                         ByVal tblLocazioni As DataTable, _
                                         ByVal tblOggettiICI As DataTable, _
                                         ByVal tblImmobiliDatiMetriciSister As DataTable)

        ' Starts as "0" so that a missing SISTER table still gives a number in the Catasto SISTER
        ' Num.Imm column instead of an empty cell.
        Dim NumeroRecInCatastoSISTER As String = "0"
        ' Declared without a value because both branches of the If below assign it before any row
        ' is built, so every later row can use it.
        Dim NumeroImmobiliDatiMetrici As String
        ' Computed before any row is written and shown in the Abitazione principale column of the
        ' property data row. It is called even when tblOggettiICI is Nothing. The ICI section at
        ' the end does its own Nothing check.
        Dim txt As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)


        ' This text is repeated as the fourth field of every row written below, headers and data
        ' alike. With no metric table it reads "0 Imm.DatiMetrici", and with three rows it reads
        ' "3 Imm.DatiMetrici". It counts rows as passed in, not distinct properties.
        If tblImmobiliDatiMetriciSister Is Nothing Then
            ' Nothing and a table with zero rows give the same text here, because
            ' Rows.Count.ToString on an empty table also yields 0.
            NumeroImmobiliDatiMetrici = "0 Imm.DatiMetrici"

        Else
            NumeroImmobiliDatiMetrici = tblImmobiliDatiMetriciSister.Rows.Count.ToString & " Imm.DatiMetrici"
        End If
        ' Only the count is kept from this table at this point. The SISTER rows themselves are
        ' walked again in the CATIMM section further down, where each row drives its own lookups.
        ' An empty table overwrites the default with the same 0.
        If tblImmobiliCatastoSISTER IsNot Nothing Then
            NumeroRecInCatastoSISTER = tblImmobiliCatastoSISTER.Rows.Count.ToString
        End If

        ' Both codes start as empty strings rather than Nothing, so the Trim calls in the
        ' classification below can run even when the owner table has no rows.
        Dim CFCon As String = String.Empty
        Dim PIVACon As String = String.Empty
        ' Assigned once below from the first owner's codes and not changed anywhere else in this
        ' method.
        Dim PN As String



        ' With no owners, CFCon and PIVACon stay empty and the property row shows blank tax-code
        ' cells. Only the first owner feeds the property row. Every owner, the first included, is
        ' listed again in the DTSOGG block. tblIntestatariDenunceTarsu itself must not be Nothing,
        ' since its count is read without a check.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            ' Only row 0 is read, so owners listed after the first affect neither the tax-code
            ' cells of the property row nor the classification below. ToString gives text for any
            ' field value, so Trim always has a string to work on.
            CFCon = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString
            PIVACon = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString

        End If
        ' A code that is exactly 11 characters after trimming, in either field, selects Persona
        ' Giuridica. A 16-character tax code with an empty VAT field gives Persona Fisica, and so
        ' does the no-owner case, where both fields are empty. Or evaluates both sides and IIf
        ' evaluates both results, which causes no side effects here because all four operands are
        ' plain strings. The Object that IIf returns is converted to String on assignment.
        PN = IIf(CFCon.Trim.Length = 11 Or PIVACon.Trim.Length = 11, "Persona Giuridica", "Persona Fisica")

        ' Riga holds one output line at a time. Each section rebuilds it from scratch and writes
        ' it straight away, so nothing carries over from one row to the next.
        Dim Riga As String
        ' Every row starts with the same four fields: the value of
        ' Elaborazione1NumeroVerificheReport5, T for a header or D for data, a section tag, and
        ' the metric-count text. A T row names the columns of the D rows with the same tag that
        ' follow it. The spaces padding the labels are written exactly as they stand, so anything
        ' matching headers by name has to trim them.
        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
               & "T;" _
               & "DTIMMSOG;" _
               & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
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
               & "Successioni                                                                                   ;" _
               & "Locazioni                                                                                 ;"
        ' The header is written before the data row is built. If the Rows(0) read below throws,
        ' the stream therefore already holds this DTIMMSOG header, with no data row under it.
        sw.WriteLine(Riga)

        ' Reads Rows(0) of the declaration table without checking the count, so the caller must
        ' pass at least one property row or the row collection throws. Only that first row is
        ' reported and any further rows are ignored. The tax-code cells come from the first owner
        ' found above, or stay empty when there is none. The S/N flags at the end only say whether
        ' each source table has rows. Their details follow in their own sections further down, in
        ' the same order as these columns: filings, SISTER, inheritances, leases.
        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                  & "D;" _
                                  & "DTIMMSOG;" _
                                  & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                  & Fn.FormattaValoreCsv(CFCon) & ";" _
                                  & Fn.FormattaValoreCsv(PIVACon) & ";" _
                                   & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString) & ";" _
                                  & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString & " " & tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString) & ";" _
                                   & Fn.FormattaValoreCsv(txt) & ";" _
                  & IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" _
                 & IIf(tblImmobiliCatastoSISTER IsNot Nothing AndAlso tblImmobiliCatastoSISTER.Rows.Count > 0, "S", "N") & ";" _
                 & Fn.FormattaValoreCsv(NumeroRecInCatastoSISTER) & ";" _
                 & IIf(tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0, "S", "N") & ";" _
                 & IIf(tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0, "S", "N") & ";"


        ' Fifteen fields follow the four leading ones, matching the fifteen header labels one to
        ' one, and both rows end with a semicolon. The address cell joins the street and the civic
        ' number with a single space before formatting: Via Roma and 12 give Via Roma 12, and a
        ' missing civic number leaves a trailing space. The Docfa, SISTER, Successioni and
        ' Locazioni flags use the same Nothing-and-count test as the sections below, so an S
        ' always comes with that section being written.
        sw.WriteLine(Riga)

        ' The owner header is written even when the owner table is empty, so every property block
        ' has a DTSOGG header row.
        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                               & "T;" _
                               & "DTSOGG;" _
                               & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                               & "Cod.Contribuente;" _
                               & "PartitaIVA;" _
                               & "CodiceFiscale;" _
                               & "Cognome;" _
                               & "Nome;" _
                               & "RagioneSociale;" _
                               & "Via;" _
                               & "Civico"


        ' Eight labels with no trailing semicolon. The DTSOGG data rows below also end without
        ' one, so header and data rows have the same field count.
        sw.WriteLine(Riga)

        ' One counter serves the owner, filing, SISTER, inheritance, lease and metric loops in
        ' turn. Each For statement resets it at its start, so the sections do not interfere with
        ' each other's position. Nested loops use separate counters so that the outer loop keeps
        ' its place.
        Dim index As Integer
        ' One D row per owner, in table order, with nothing removed for duplicates.
        For index = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            ' ToString turns a DBNull field into an empty string, so a missing value becomes an
            ' empty cell. A column name missing from the table still throws at run time.
            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                              & "D;" _
                              & "DTSOGG;" _
                              & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("CodiceContribuente").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("PartitaIVA").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("CodiceFiscale").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("Cognome").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("Nome").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("RagioneSociale").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("DescrizioneVia").ToString) & ";" _
                              & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(index).Item("NumeroCivico").ToString)
            ' Owner rows follow their header directly. With an empty owner table the loop runs
            ' zero times and the block ends at the header.
            sw.WriteLine(Riga)
        Next

        ' Filings get a header and rows only when at least one exists. The header's tag is "DOC"
        ' followed by spaces while the data rows use plain "DOC", so any tag comparison must trim.
        If tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0 Then

            ' The Cod.Fiscale/P.IVA column is filled from the single CFPIVA field, and Indirizzo
            ' from IndirizzoIncrocio. The eight labels line up with the eight values that each
            ' data row writes.
            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                  & "T;" _
                                                  & "DOC    ;" _
                                                  & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                  & "Periodo Riferimento                                                            ;" _
                                                  & "Prot.DOCFA                                                                   ;" _
                                                  & "Cod.Fiscale/P.IVA                                                 ;" _
                                                  & "Denominazione                                                             ;" _
                                                  & "Indirizzo                                                                     ;" _
                                                  & "Tipo Variazione                                                       ;" _
                                                  & "Categoria                                                                      ;" _
                                      & "Superfice"
            ' The header goes out once for all filings, ahead of the loop.
            sw.WriteLine(Riga)

            ' Filings are written in the order the table holds them. Nothing here sorts them by
            ' reference period or removes duplicates.
            For index = 0 To tblDocfa.Rows.Count - 1
                ' The Superfice column takes SuperficieCatastale from the filing itself. It is not
                ' the declared surface shown in the property row above.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                    & "D;" _
                                                    & "DOC;" _
                                                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("PeriodoRiferimento").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("ProtocolloDOCFA").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("CFPIVA").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("Denominazione").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("IndirizzoIncrocio").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("DescrizioneVariazione").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("Categoria").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(tblDocfa.Rows(index).Item("SuperficieCatastale").ToString) & ";"

                ' Each filing is one row. A filing with several fields set to DBNull still
                ' produces a row, with empty cells.
                sw.WriteLine(Riga)
            Next

        End If
        ' This uses the same test as the Catasto SISTER flag in the property row. An S there
        ' therefore always comes with at least one CATIMM block here, and an N with none.
        If tblImmobiliCatastoSISTER IsNot Nothing AndAlso tblImmobiliCatastoSISTER.Rows.Count > 0 Then

            ' Units are visited in table order. Each iteration writes a CATIMM header, one CATIMM
            ' data row, a CATS header and the unit's CATS owner rows, in that order.
            For index = 0 To tblImmobiliCatastoSISTER.Rows.Count - 1
                ' The CATIMM header is written inside the loop, so every cadastral unit gets its
                ' own T row just before its single D row. Its CATS owner block comes right after.
                ' Each unit's owners therefore sit between that unit's rows and the next unit's
                ' header.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                               & "T;" _
                               & "CATIMM;" _
                               & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                               & "SEZIONE                                                                                   ;" _
                               & "INDIRIZZO                                                                                   ;" _
                                                   & "Categoria                                                                             ;" _
                                                   & "Classe                                                                             ;" _
                                                   & "Consistenza                                                                             ;" _
                                                   & "Superficie                                                                             ;" _
                                                   & "RenditaLire                                                                             ;" _
                                                   & "RenditaEuro                                                                             ;" _
                                                   & "Annotazione; "


                ' Nine labels follow the four leading fields, and the last label is followed by a
                ' semicolon and a space.
                sw.WriteLine(Riga)

                ' SEZIONE is filled from SezioneUrbana and INDIRIZZO from IndirizImmobile. The two
                ' income columns are written as stored, with no conversion between lire and euro.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                               & "D;" _
                               & "CATIMM;" _
                               & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                               & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("SezioneUrbana").ToString) & ";" _
                               & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("IndirizImmobile").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("Categoria").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("Classe").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("Consistenza").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("Superficie").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("RenditaLire").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("RenditaEuro").ToString) & ";" _
                                                   & Fn.FormattaValoreCsv(tblImmobiliCatastoSISTER.Rows(index).Item("Annotazione").ToString) & ";"


                ' The unit row is written before its owners are looked up. If that lookup throws,
                ' the stream keeps this CATIMM row without its CATS block.
                sw.WriteLine(Riga)

                ' The owner lookup is keyed by both the import identifier and the property
                ' identifier of this SISTER row. The result is held as Object, so Rows, the
                ' indexer and the column names below are resolved only at run time. The call must
                ' return a table, never Nothing, because its row count is read without a check.
                Dim tbl As Object = Elaborazione1OttieniIntestatariCatastoSISTER(tblImmobiliCatastoSISTER.Rows(index).Item("fIDImport").ToString, _
                                                                                 tblImmobiliCatastoSISTER.Rows(index).Item("IdentificativoImmobile").ToString)
                ' Seven labels, matching the seven owner fields written per row below.
                ' Cod.Fiscale/P.IVA is filled from the CodiceFiscale column of the owner table.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                              & "T;" _
                                              & "CATS;" _
                                              & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                               & "DataReg.                                                                                          ;" _
                                               & "Num.Nota                                                                                      ;" _
                                               & "Cod.Fiscale/P.IVA                                                                                    ;" _
                                               & "Denominazione                                                                                       ;" _
                                               & "DataNas                                                                                      ;" _
                                               & "Quota                                                                                      ;" _
                                               & "Descrizione diritto                                                                                       ;"

                ' The CATS header is written for every unit, whatever the lookup returned.
                sw.WriteLine(Riga)

                ' This counter is kept separate from index, which drives the outer loop over
                ' units. Reusing index here would move the outer loop to the wrong unit.
                Dim indicee As Integer
                ' An owner table with no rows leaves the CATS header with no D rows after it.
                For indicee = 0 To tbl.Rows.Count - 1
                    ' Owner rows are written in the order the lookup returns them, with DataNas
                    ' feeding the DataNas column and the last field taken from DescrizioneDirittto
                    ' as named in the owner table.
                    Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                    & "D;" _
                    & "CATS;" _
                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("DataReg").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("NumNota").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("CodiceFiscale").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("Denominazione").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("DatNas").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("Quota").ToString()) & ";" _
                                  & Fn.FormattaValoreCsv(tbl.Rows(indicee)("DescrizioneDirittto").ToString()) & ";"
                    ' The owners of one unit end here, and the next unit, if any, starts again
                    ' with its own CATIMM header.
                    sw.WriteLine(Riga)

                Next
            Next
        End If
        ' For each inheritance row, the four detail tables are fetched with the same fiddefunto
        ' value before any of its rows is written, and none of them may be Nothing. The deceased
        ' table must have at least one row, because only Rows(0) is read. The property, heir and
        ' devolution tables may be empty, which leaves their headers with no D rows under them.
        If tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then
            ' Each inheritance repeats all four of its headers, SUCCDEF, SUCCIMM, SUCCERED and
            ' SUCCDEV, so a reader can split the section into one group per deceased person.
            For index = 0 To tblSuccessioni.Rows.Count - 1
                ' All four lookups run before the first SUCCDEF line is written. A failure in any
                ' of them therefore leaves nothing of this inheritance in the stream, while the
                ' sections already written stay there.
                Dim tblDef As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(index).Item("fiddefunto").ToString)

                Dim tblImm As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(index).Item("fiddefunto").ToString)

                Dim tblEre As DataTable = Successioni.DettaglioEredi(tblSuccessioni.Rows(index).Item("fiddefunto").ToString)

                ' The same fiddefunto text is read from the row four times, so all four tables
                ' refer to the same deceased person.
                Dim tblDev As DataTable = Successioni.DettaglioDevoluzioni(tblSuccessioni.Rows(index).Item("fiddefunto").ToString)

                ' Ten labels, one for each deceased-person field written in the data row that
                ' follows.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                  & "T;" _
                                                  & "SUCCDEF;" _
                                                  & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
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

                sw.WriteLine(Riga)

                ' The year is built by prefixing 20 to the stored value before formatting, so a
                ' stored 07 is written as 2007. Only the first row of the deceased table is used
                ' for the whole inheritance.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                  & "D;" _
                                                  & "SUCCDEF;" _
                                                  & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                  & Fn.FormattaValoreCsv("20" & tblDef.Rows(0).Item("Anno").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("Numero").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("DataApertura").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("CFDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("CognomeDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("NomeDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("DataNascitaDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("IndirizzoResidenzaDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("CittaResidenzaDefunto").ToString) & ";" _
                                                  & Fn.FormattaValoreCsv(tblDef.Rows(0).Item("DescrizioneTipoDichiarazione").ToString) & ";"
                ' Exactly one SUCCDEF data row is written per inheritance, whatever the deceased
                ' table holds beyond its first row.
                sw.WriteLine(Riga)


                ' Nine labels. Numero is filled from Particella1 and Subalterno from Subalterno1,
                ' so only those columns of each inherited property appear in the report.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                & "T;" _
                                                & "SUCCIMM;" _
                                                & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                & "Progressivo                                                                ;" _
                                                & "Indirizzo                                                                ;" _
                                                & "Comune                                                ;" _
                                                & "Diritto                                                              ;" _
                                                & "Sezione                                                     ;" _
                                                & "Foglio                                                    ;" _
                                                & "Numero                                                         ;" _
                                                & "Subalterno                                                     ;" _
                                                & "Quota defunto                                                   ;"

                sw.WriteLine(Riga)

                ' Every property returned for the inheritance is written. Nothing here compares it
                ' with the declared property's sheet, parcel or sub-unit.
                For Each drow As DataRow In tblImm.Rows
                    ' Comune comes from the lower-case comune column and Diritto from
                    ' DescrizioneDiritto. The progressive number written first is the one the
                    ' SUCCDEV rows refer to.
                    Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                    & "D;" _
                                                    & "SUCCIMM;" _
                                                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("ProgressivoImmobile").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("IndirizzoImmobile").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("comune").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("DescrizioneDiritto").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Sezione").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Foglio").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Particella1").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Subalterno1").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("QuotaDefunto").ToString) & ";"
                    ' One line per inherited property, in the order the lookup returns them.
                    sw.WriteLine(Riga)
                Next

                ' Six labels. The heir's progressive number comes first because the SUCCDEV rows
                ' refer to heirs by it.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                             & "T;" _
                                             & "SUCCERED;" _
                                             & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                             & "Progressivo                                                                ;" _
                                             & "Cod.Fiscale                                                 ;" _
                                             & "Denominazione                                                     ;" _
                                             & "Data nascita                                                      ;" _
                                             & "Indirizzo residenza                                           ;" _
                                             & "Comune residenza                                                     ;"
                sw.WriteLine(Riga)
                ' One row per heir as returned, with no filtering or sorting.
                For Each drow As DataRow In tblEre.Rows

                    ' Indirizzo residenza is filled from Indirizzo, and Comune residenza from
                    ' CittaResidenza.
                    Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                    & "D;" _
                    & "SUCCERED;" _
                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("ProgressivoErede").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("CFErede").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Denominazione").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("DataNascita").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("Indirizzo").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("CittaResidenza").ToString) & ";"
                    ' With no heirs the SUCCERED header stands alone, and the devolution block
                    ' still follows.
                    sw.WriteLine(Riga)
                Next
                ' Devolutions have their own tag, SUCCDEV, as their columns differ from the heir
                ' block's above.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                 & "T;" _
                                                 & "SUCCDEV;" _
                                                 & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                 & "Progressivo Erede                                                                ;" _
                                                 & "Progressivo Immobile                                                              ;" _
                                                 & "Quota Devoluta                                                             ;" _
                                                 & "Agevolazione prima casa;"
                ' Four labels, the last one written without padding.
                sw.WriteLine(Riga)
                ' One row per devolution: a heir's progressive number paired with a property's
                ' progressive number, as listed in the two blocks above.
                For Each drow As DataRow In tblDev.Rows
                    ' The two progressive numbers are printed as the lookup stores them. Nothing
                    ' here checks that they match a property or heir listed above.
                    Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                    & "D;" _
                                                    & "SUCCDEV;" _
                                                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("ProgressivoErede").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("ProgressivoImmobile").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("QuotaDevoluta").ToString) & ";" _
                                                    & Fn.FormattaValoreCsv(drow.Item("AgevolazionePrimaCasa").ToString) & ";"
                    ' This is the last row of one inheritance. The next inheritance, if any,
                    ' starts again with a SUCCDEF header.
                    sw.WriteLine(Riga)
                Next
            Next
        End If
        'LOCAZIONI
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then
            ' Leases are handled one at a time in table order, and each one writes its own
            ' headers. Two leases of the same type therefore produce two full sets of LOCT or LOCM
            ' blocks.
            For index = 0 To tblLocazioni.Rows.Count - 1
                ' TipoFlusso is compared as text with the converted enum values in the cases
                ' below, so it must hold exactly the text those conversions produce. There is no
                ' Case Else. A lease whose TipoFlusso matches none of the three import types
                ' writes no rows at all, not even a header, while the property row above still
                ' shows S for Locazioni.
                Dim TipoFlusso As String = tblLocazioni.Rows(index).Item("TipoFlusso").ToString

                ' Each Case expression is evaluated when the Select runs. The comparison is
                ' between the TipoFlusso text and the text produced for each import type.
                Select Case TipoFlusso
                    ' Both telematic import types write the same LOCT, LOCTSOGG and LOCTIMM
                    ' blocks. Only manual acts use the shorter layout below.
                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, _
                         Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                        'TELEMATIZZATE
                        Dim tblLoc As DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(index).Item("IDDati").ToString)

                        ' The subject lookup is keyed by the same IDDati text as the contract
                        ' detail above.
                        Dim tblSog As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(index).Item("IDDati").ToString)

                        ' The property lookup uses the same key. All three tables are fetched
                        ' before any LOCT row is written, so a failing lookup leaves no partial
                        ' block for this lease.
                        Dim tblImm As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(index).Item("IDDati").ToString)
                        ' Twelve labels. Oggetto is filled from DescrizioneOggetto and Tipo canone
                        ' from the Descrizione column of the contract detail.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                      & "T;" _
                                      & "LOCT;" _
                                      & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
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
                        ' The LOCT header comes first in every telematic lease block.
                        sw.WriteLine(Riga)
                        ' Only the first row of the contract detail is read, so the lookup must
                        ' return at least one row for this IDDati. The subject and property
                        ' lookups above use the same key.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                      & "D;" _
                                      & "LOCT;" _
                                      & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Anno").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Serie").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("NUmero").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataRegistrazione").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataStipula").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("DescrizioneOggetto").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("ImpCanone").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Descrizione").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataInizio").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataFine").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Indirizzo").ToString) & ";" _
                                      & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Comune").ToString) & ";"
                        ' One LOCT data row per lease, whatever the detail table holds beyond its
                        ' first row.
                        sw.WriteLine(Riga)


                        ' Nine labels. Soggetto is filled from DescrizioneTipoSoggetto, which
                        ' describes the party's type rather than its name.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                    & "T;" _
                                                    & "LOCTSOGG;" _
                                                    & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                    & "Progressivo                                                                ;" _
                                                    & "Soggetto                                                                    ;" _
                                                    & "Cod.Fiscale                                                      ;" _
                                                    & "Data nascita                                                      ;" _
                                                    & "Indrizzo residenza                                                     ;" _
                                                    & "Civico                                                     ;" _
                                                    & "Comune residenza                                                  ;" _
                                                    & "Data subentro                                                      ;" _
                                                    & "Data cessione                                                     ;"
                        sw.WriteLine(Riga)


                        ' Every party of the contract is written, whatever its subject type, with
                        ' its takeover and transfer dates as stored.
                        For Each drow As DataRow In tblSog.Rows

                            ' Birth, takeover and transfer dates are read from the F-prefixed
                            ' columns of the subject table, as the contract dates are in the LOCT
                            ' row.
                            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                            & "D;" _
                            & "LOCTSOGG;" _
                            & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("ProgressivoSoggetto").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("DescrizioneTipoSoggetto").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("CodiceFiscale").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("FDataNascita").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("IndirizzoResidenza").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("Civico").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("CittaResidenza").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("FDataSubentro").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("FDataCessione").ToString) & ";"

                            ' One row per party in lookup order. An empty subject table leaves the
                            ' LOCTSOGG header alone.
                            sw.WriteLine(Riga)
                        Next
                        ' Five labels. The fourth field is followed here by a semicolon and a
                        ' space, so the Sezione label starts with a space as well as ending with
                        ' padding.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                                & "T;" _
                                                                & "LOCTIMM;" _
                                                                & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & "; " _
                                                                & "Sezione                                                              ;" _
                                                                & "Foglio                                                    ;" _
                                                                & "Particella                                                      ;" _
                                                                & "Subalterno                                                  ;" _
                                                                & "Indirizzo ;"

                        ' The property header is written even when the property lookup returns no
                        ' rows.
                        sw.WriteLine(Riga)
                        ' Each property linked to the contract is listed as returned. Nothing here
                        ' compares it with the declared property's sheet or parcel.
                        For Each drow As DataRow In tblImm.Rows
                            ' Sezione is filled from SezioneUrbana. The five values line up with
                            ' the five labels of the LOCTIMM header.
                            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                             & "D;" _
                             & "LOCTIMM;" _
                             & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                             & Fn.FormattaValoreCsv(drow.Item("SezioneUrbana").ToString) & ";" _
                             & Fn.FormattaValoreCsv(drow.Item("Foglio").ToString) & ";" _
                             & Fn.FormattaValoreCsv(drow.Item("Particella").ToString) & ";" _
                             & Fn.FormattaValoreCsv(drow.Item("Subalterno").ToString) & ";" _
                             & Fn.FormattaValoreCsv(drow.Item("Indirizzo").ToString) & ";"
                            ' The telematic block for this lease ends here, with no closing row.
                            sw.WriteLine(Riga)
                        Next

                    ' Manual acts have no property lookup, so no property block follows their
                    ' parties. Their detail reads DataRegistrazione where the telematic branch
                    ' reads FDataRegistrazione. The two row builders therefore cannot share one
                    ' column list.
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString 'ATTI
                        ' Manual acts use their own lookups, keyed like the telematic ones by the
                        ' lease row's IDDati.
                        Dim tblLoc As DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(index).Item("IDDati").ToString)

                        ' Only contract detail and parties are fetched for manual acts, and both
                        ' are fetched before any LOCM row is written.
                        Dim tblSog As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(index).Item("IDDati").ToString)

                        ' Eight labels: compared with LOCT there is no Oggetto, Tipo canone,
                        ' Indirizzo or Comune column.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                     & "T;" _
                                     & "LOCM;" _
                                     & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                      & "Anno                                                                ;" _
                                      & "Serie                                                              ;" _
                                      & "Numero                                                               ;" _
                                      & "Data registrazione                                                              ;" _
                                      & "Data stipula                                                               ;" _
                                      & "Importo canone                                                          ;" _
                                      & "Data inizio                                                               ;" _
                                      & "Data fine                                                               ;"
                        sw.WriteLine(Riga)
                        ' Only the first row of the manual detail is read, so
                        ' AttiLocazioneDettaglio must return at least one row for the key.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                & "D;" _
                                                & "LOCM;" _
                                                & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Anno").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("Serie").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("NUmero").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("DataRegistrazione").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataStipula").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("ImpCanone").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataInizio").ToString) & ";" _
                                                & Fn.FormattaValoreCsv(tblLoc.Rows(0).Item("FDataFine").ToString) & ";"
                        ' One LOCM data row per manual lease.
                        sw.WriteLine(Riga)

                        ' Five labels: the party layout leaves out the birth date and the
                        ' residence columns that LOCTSOGG carries.
                        Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                            & "T;" _
                                            & "LOCMSOGG;" _
                                            & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                            & "Progressivo                                                                ;" _
                                            & "Soggetto                                                                    ;" _
                                            & "Cod.Fiscale                                                      ;" _
                                            & "Data subentro                                                      ;" _
                                            & "Data cessione                                                     ;"
                        sw.WriteLine(Riga)


                        ' Every party is written as returned, with no filtering by subject type.
                        For Each drow As DataRow In tblSog.Rows

                            ' The five values match the five LOCMSOGG labels. The dates come from
                            ' the F-prefixed columns, as in the telematic party rows.
                            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                            & "D;" _
                            & "LOCMSOGG;" _
                            & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("ProgressivoSoggetto").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("DescrizioneTipoSoggetto").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("CodiceFiscale").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("FDataSubentro").ToString) & ";" _
                            & Fn.FormattaValoreCsv(drow.Item("FDataCessione").ToString) & ";"
                            ' An empty party table leaves the LOCMSOGG header with no rows under
                            ' it, and the next lease starts its own block.
                            sw.WriteLine(Riga)
                        Next
                End Select
            Next
        End If


        ' The row count tested here is the same one that fed the metric-count text in the fourth
        ' field of every row.
        If tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0 Then
            ' Each metric-data row yields a DMIMM header and row, followed by a DMSOGG header and
            ' its owner rows, so every unit repeats both headers.
            For index = 0 To tblImmobiliDatiMetriciSister.Rows.Count - 1


                ' Each metric-data row is looked up again by its Uiu_Id, and only Rows(0) of the
                ' result is written. The lookup must therefore return at least one row for every
                ' Uiu_Id. The owners come from a second lookup on the same key below.
                Dim tblDM As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(index).Item("Uiu_Id").ToString)

                ' Seven labels, one for each unit field written below.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                          & "T;" _
                                          & "DMIMM;" _
                                          & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                            & "Sezione                                                            ;" _
                                          & "Foglio                                                             ;" _
                                          & "Numero                                                             ;" _
                                          & "Subalterno                                                      ;" _
                                          & "Indirizzo                                                                       ;" _
                                          & "Categoria                                                             ;" _
                                          & "Superifcie;"


                sw.WriteLine(Riga)
                ' Sezione is filled from SezUrb, Subalterno from Sub, and Indirizzo from
                ' IndirizzoFabbricato of the detail table. The original metric row supplies only
                ' the key.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                             & "D;" _
                                                             & "DMIMM;" _
                                                             & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                                & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("SezUrb").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("Foglio").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("Numero").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("Sub").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("IndirizzoFabbricato").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("Categoria").ToString) & ";" _
                                                         & Fn.FormattaValoreCsv(tblDM.Rows(0).Item("Superficie").ToString) & ";"


                ' The unit row is written before the owner lookup runs. If that lookup throws, the
                ' stream keeps the DMIMM rows without their DMSOGG block.
                sw.WriteLine(Riga)

                ' Owners are fetched with the same Uiu_Id used for the unit detail above, so both
                ' blocks describe the same unit.
                Dim tblCF As DataTable = Elaborazione1OttieniIntestatarioDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(index).Item("Uiu_Id").ToString)

                ' Seven labels. Cognome/Denominazione is filled from the Denominazione column, and
                ' Nome, Sesso and DataNascita follow as stored.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                               & "T;" _
                                                               & "DMSOGG;" _
                                                               & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                                 & "Cod.Fiscale/P.IVA                                             ;" _
                                                                 & "Cognome/Denominazione                                                     ;" _
                                                                 & "Nome                                                              ;" _
                                                                & "Sesso                                                             ;" _
                                                                & "DataNascita                                                             ;" _
                                                                & "Comune                                                             ;" _
                                                                & "Provincia                                                              ;"


                ' The owner header is written for every unit, even when the owner table has no
                ' rows.
                sw.WriteLine(Riga)
                ' An empty owner result leaves the DMSOGG header with no D rows after it.
                For indexx = 0 To tblCF.Rows.Count - 1


                    ' This loop has its own counter, so index keeps its place in the outer loop
                    ' over metric rows. Comune and Provincia are read from the lower-case columns
                    ' comune and provincia.
                    Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                                                  & "D;" _
                                                                  & "DMSOGG;" _
                                                                  & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("CF").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("Denominazione").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("Nome").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("Sesso").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("DataNascita").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("comune").ToString) & ";" _
                                                                  & Fn.FormattaValoreCsv(tblCF.Rows(indexx).Item("provincia").ToString) & ";"
                    ' Owners are written in the order the lookup returns them, with no removal of
                    ' duplicates.
                    sw.WriteLine(Riga)
                Next


            Next
        End If


        ' The ICI header is written once for all objects, unlike the cadastral and metric
        ' sections, where each unit repeats its own header.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then

            ' The tag is padded with spaces here, while data rows use plain ICI, so tag matching
            ' must trim as it does for DOC. Fifteen labels follow the four leading fields.
            Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                & "T;" _
                                & "ICI     ;" _
                                & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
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


            ' This single header covers every ICI object written below.
            sw.WriteLine(Riga)

            ' The ICI table passed in supplies only the three key fields per object. Everything
            ' printed comes from the detail lookup.
            For indexICI = 0 To tblOggettiICI.Rows.Count - 1
                ' Each ICI object is read again by declaration year, number and object code. Only
                ' the first matching row is written, so the lookup must return at least one row
                ' for each key.
                Dim tblICI As DataTable = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(indexICI).Item("AnnoDichiarazione").ToString, _
                                                                           tblOggettiICI.Rows(indexICI).Item("NumeroDichiarazione").ToString, _
                                                                           tblOggettiICI.Rows(indexICI).Item("CodiceOggetto").ToString)

                ' Numero is filled from Mappale and Indirizzo from DenominazioneVia. The fifteen
                ' values line up with the fifteen header labels, ending with a trailing semicolon.
                Riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport5) & ";" _
                                            & "D;" _
                                            & "ICI;" _
                                            & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("AnnoDichiarazione").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("NumeroDichiarazione").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("CodiceFiscale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("PartitaIVA").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("Cognome").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("Nome").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("RagioneSociale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("CodiceOggetto").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("AbitazionePrincipale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("SezioneCatastale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("FoglioCatastale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("Mappale").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("Subalterno").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("DenominazioneVia").ToString) & ";" _
                                            & Fn.FormattaValoreCsv(tblICI.Rows(0).Item("NumeroCivico").ToString) & ";"

                ' This is the last line the method writes for the property. The caller decides
                ' when the stream is flushed or closed.
                sw.WriteLine(Riga)
            Next
        End If
    End Sub

    
End Class
