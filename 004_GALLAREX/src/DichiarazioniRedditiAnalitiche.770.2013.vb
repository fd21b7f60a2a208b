' Describes the fixed-width front-page record of the 770 return as an ordered list of InfoFieldV2
' entries, each with a name, a data type, a zero-based start, a width and, for identifier fields,
' a fifth argument set to False. The one method fills the class's field list, and reading that
' list in order maps each character position from 0 to 1353 to a field, except for three unused
' stretches. Two class constants take part in the layout: INDICE_CARETTERE_ID_TRACCIATO places the
' record type, and RE_NUMERO_QUADRI sizes every date field. A record string shorter than the sum
' of the last start and width cannot hold the final field.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the front-page field layout to Tracciato_RECORD_O_Frontespisizio770. The list must
    ''' already exist, or the first Add throws a NullReferenceException. Calling this twice appends
    ''' every field a second time, so the list should be new or empty on entry. Fields go in
    ''' ascending start order, so list position follows record position.
    ''' </summary>
    Public Sub InizializzaTracciato_O_Frontespisizio7702013()
        ' Start positions are zero-based and hard-coded, and nothing is computed from the previous
        ' field. Each start normally equals the previous start plus its length. Resizing a field
        ' means moving every later start by hand, or fields will overlap or leave holes.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        ' 0 + 8 = 8 places this field right after CodiceFornitura. At three numeric positions, it
        ' holds at most 999.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
        ' Nine numeric positions starting at 12 end at 20, which leaves position 21 for the record
        ' type.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' Starts at 21 because ProgressivoDichiarazione takes 12 + 9 = 21 characters. Code that
        ' reads the record type from this index relies on this start staying in step with the
        ' constant.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
        ' Starting at 22 assumes the record type at 21 stays one character wide. Widening that
        ' field would shift every start from here on.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoInternoDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        ' The 25-character identifier covers 30 to 54 and ends where the declarant's 16-character
        ' tax code begins at 55.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' Unlike the tax codes at 664, 1169, 1209 and 1338, this one is built without the fifth
        ' argument that those pass as False.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16))
        ' 55 + 16 = 71. The correctness and validation flags follow the tax code here, and the
        ' same triple of code and two flags recurs at 664 and 1169.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 72, 1))
        ' FlagValidazioneCodiceFiscale ends at 73, so positions 73 and 74 belong to no field.
        ' Values there are never read or written through this layout.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, 75, 8))
        ' Cognome (24) and Nome (20) together cover 83 to 126. Denominazione then starts at 127,
        ' so a person's name and an entity name sit in separate stretches.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 83, 24))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 107, 20))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 127, 60))
        ' 127 + 60 = 187, the first position after Denominazione.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisica", InfoFieldV2.Tipo.Alfanumerico, 187, 1))
        ' ComuneNascita (40) and ProvinciaNascita (2) run from 188 to 229 and end where
        ' DataNascita starts at 230.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 188, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 228, 2))
        ' This width comes from RE_NUMERO_QUADRI, not from the date type, so the width of every
        ' date field changes together with that constant.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 230, RE_NUMERO_QUADRI))
        ' Sesso starts ten positions after DataNascita, so these hard-coded starts only line up
        ' when RE_NUMERO_QUADRI is 10. Any other value makes DataNascita overlap Sesso or leaves a
        ' hole before it.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 240, 1))
        ' This block runs comune (40), provincia (2), a four-character code, address (35) and
        ' postcode (5), from 241 to 326. The same widths recur in the blocks starting at 869, 971
        ' and 1063.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 241, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 281, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 283, 4))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 287, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CapDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 322, 5))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PrevidenzaComplementare", InfoFieldV2.Tipo.Alfanumerico, 327, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CategorieParticolari", InfoFieldV2.Tipo.Alfanumerico, 328, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali", InfoFieldV2.Tipo.Alfanumerico, 330, 1))
        ' The second date field sized by RE_NUMERO_QUADRI: 331 + 10 = 341 is where the next field
        ' starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataIscrizioneFondo", InfoFieldV2.Tipo.DataAAAA_MM_GG, 331, RE_NUMERO_QUADRI))
        ' The 0101 group takes comune, provincia and code (40 + 2 + 4) from 341 to 386. The 3112
        ' group after it has no code field, so it ends at 428 and the 0101P group starts at 429.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 341, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 381, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 383, 4))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 387, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 427, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 429, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 469, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 471, 4))
        ' CodiceSede (3, alphanumeric) and CodiceStatoEstero (3, numeric) fill 475 to 480.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceSede", InfoFieldV2.Tipo.Alfanumerico, 475, 3))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 478, 3))
        ' Month-year fields are six alphanumeric characters, not date fields, so RE_NUMERO_QUADRI
        ' does not size them. The same applies at 569, 965 and 1057.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVariazioneSede", InfoFieldV2.Tipo.Alfanumerico, 481, 6))
        ' The sede block has comune, provincia, address and postcode but no four-character code,
        ' so it ends at 568 (487 + 40 + 2 + 35 + 5 - 1).
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSede", InfoFieldV2.Tipo.Alfanumerico, 487, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSede", InfoFieldV2.Tipo.Alfanumerico, 527, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSede", InfoFieldV2.Tipo.Alfanumerico, 529, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSede", InfoFieldV2.Tipo.Alfanumerico, 564, 5))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVAriazioneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 569, 6))
        ' The domicile block repeats the sede widths from 575: 40, 2, 35 and 5, ending at 656.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 575, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilio", InfoFieldV2.Tipo.Alfanumerico, 615, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilio", InfoFieldV2.Tipo.Alfanumerico, 617, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilio", InfoFieldV2.Tipo.Alfanumerico, 652, 5))
        ' Seven one-character boxes fill 657 to 663 in this order. Inserting or removing one would
        ' shift every start from 664 onward.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 657, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaTermini", InfoFieldV2.Tipo.Alfanumerico, 658, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaIntegrativaParziale", InfoFieldV2.Tipo.Alfanumerico, 659, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali2", InfoFieldV2.Tipo.Alfanumerico, 660, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 661, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazion36B", InfoFieldV2.Tipo.Alfanumerico, 662, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 663, 1))
        ' Only the identifier fields here (tax codes, VAT number, foreign tax identifier) pass
        ' False as the fifth argument. A new identifier field copied from these should keep the
        ' same argument.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 664, 16, False))
        ' 664 + 16 = 680. The declarant's two flags take 680 and 681, mirroring the flags at 71
        ' and 72.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 680, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 681, 1))
        ' Surname (24), name (20) and denominazione (60) repeat the widths used from 83, here
        ' covering 682 to 785.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 682, 24))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 706, 20))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DenominazioneDichiarante", InfoFieldV2.Tipo.Alfanumerico, 726, 60))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisicaGiuridica", InfoFieldV2.Tipo.Alfanumerico, 786, 1))
        ' CodiceAttivita is six alphanumeric characters, followed by a one-character flag at 793
        ' and a date field at 794.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 787, 6))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 793, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 794, RE_NUMERO_QUADRI))
        ' 794 + 10 = 804 depends on the date width again. PartitaIVA is 11 wide, compared with 16
        ' for the personal tax codes, and it passes False like them.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 804, 11, False))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 815, 1))
        ' Birth place (40), province (2), date and sex from 816 to 868 repeat the widths of the
        ' earlier block from 188 to 240.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 816, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 856, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaDataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 858, RE_NUMERO_QUADRI))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaSesso", InfoFieldV2.Tipo.Alfanumerico, 868, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 869, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 909, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 911, 4))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 915, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 950, 5))
        ' 950 + 5 = 955 follows the postcode. This date field in turn ends where the six-character
        ' month-year field starts at 965.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataDomicilioFiscaleAttuale", InfoFieldV2.Tipo.DataAAAA_MM_GG, 955, RE_NUMERO_QUADRI))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 965, 6))
        ' The legal-seat block from 971 uses the full five-field address layout, with the
        ' four-character code at 1013.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 971, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1011, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1013, 4))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1017, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1052, 5))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1057, 6))
        ' A second fiscal-domicile block, 1063 to 1148, with the same widths as the one starting
        ' at 241.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1063, 40))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1103, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1105, 4))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1109, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1144, 5))
        ' Three numeric boxes of widths 1, 2 and 1 fill 1149 to 1152. At two positions, the middle
        ' one holds at most 99.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaStato", InfoFieldV2.Tipo.Numerico, 1149, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1150, 2))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1152, 1))
        ' An 11-character identifier that passes False, like PartitaIVA, rather than a
        ' 16-character personal code.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDicasteroAppartenenza", InfoFieldV2.Tipo.Alfanumerico, 1153, 11, False))
        ' CodiceFiscaleDicasteroAppartenenza covers 1153 to 1163, so positions 1164 to 1168 belong
        ' to no field.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1169, 16, False))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1185, 1))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1))
        ' A two-position numeric field at 1187, right after the representative's flags at 1185 and
        ' 1186.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1187, 2))
        ' Two date fields back to back: 1189 + 10 = 1199 and 1199 + 10 = 1209. Both starts assume
        ' RE_NUMERO_QUADRI is 10.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1189, RE_NUMERO_QUADRI))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataAperturaFallimento", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1199, RE_NUMERO_QUADRI))
        ' 16 characters and False, like the other personal tax codes, covering 1209 to 1224.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleContribuenteIncapace", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, False))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("RedazioneDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1225, 1))
        ' Two eight-digit numeric counters cover 1226 to 1241. Each holds at most 99999999.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroDipendente", InfoFieldV2.Tipo.Numerico, 1226, 8))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroAutonomo", InfoFieldV2.Tipo.Numerico, 1234, 8))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PresenzaModello770Ordinario", InfoFieldV2.Tipo.Alfanumerico, 1242, 1))
        ' Declared Alfanumerico with width 6 from 1243, ending at 1248 just before CodiceRegione.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercentualeDetrazioneSpettanteFamiglieNumerose", InfoFieldV2.Tipo.Alfanumerico, 1243, 6))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 1249, 2))
        ' CodiceRegione covers 1249 and 1250, so positions 1251 to 1254 belong to no field.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Erede", InfoFieldV2.Tipo.Alfanumerico, 1255, 1))
        ' At 20 positions, this is the widest identifier in the record. It passes False like the
        ' tax codes.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 1256, 20, False))
        ' Locality (24) and address (35) take 1276 to 1334, and the three-digit numeric state code
        ' follows at 1335.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1276, 24))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1300, 35))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercipientiCodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 1335, 3))
        ' Last field of the record: 1338 + 16 puts the end of the described layout at position
        ' 1354.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscalePercettoreAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1338, 16, False))
    End Sub

End Class
