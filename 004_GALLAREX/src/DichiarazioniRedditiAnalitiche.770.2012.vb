' Appends the 2012 record-O frontispiece layout to Tracciato_RECORD_O_Frontespisizio770, one
' InfoFieldV2 per field with name, type, zero-based start, width and a fifth flag. The seven
' arguments after the fifth are identical in every entry. The method does not clear the list, so a
' caller rebuilding the layout must clear it first or the entries pile up. Compared with the 2008
' method, a three-character CodiceStatoEstero at 478 and a 16-character
' CodiceFiscaleContribuenteIncapace at 1209 push later starts up, and the described span grows
' from 1334 to 1350 characters.
Partial Public Class DichiarazioniRedditiAnalitiche
    '*******************************************************************************'
    '* STRUTTURA RECORD O. - CARATTERISTICHE FRONTESPIZIO9 * 
    '* Tracciato_RECORD_O_Frontespisizio770. 
    '*******************************************************************************'

    '*******************************************************************************'
    Public Sub InizializzaTracciato_O_Frontespisizio7702012()
        'STRUTTURA RECORD O - FRONTESPIZIO
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts are zero-based character offsets. CodiceFornitura covers 0 to 7, so this
        ' field starts at 8. In most entries the start equals the previous start plus the
        ' previous length. The exceptions are marked where they occur, so take each start from
        ' its entry and do not compute it by summing lengths.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello is the single character at 11 (8 + 3). ProgressivoDichiarazione then takes
        ' nine Numerico characters, 12 to 20.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Offset 21 is where the four preceding fields end: 8 + 3 + 1 + 9 = 21. Because the
        ' start comes from the shared constant, code that reads the record-type character
        ' through INDICE_CARETTERE_ID_TRACCIATO stays in step with this entry. If any of those
        ' four widths changes, the constant must change too, or TipoRecord will overlap
        ' ProgressivoDichiarazione or leave a gap after it.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ProgressivoInternoDichiarazione starts at 22, immediately after the one-character
        ' TipoRecord, and runs eight characters to 29.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoInternoDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' IdentificativoTelematicoDichiarazione takes 25 Alfanumerico characters, 30 to 54, ending
        ' where CodiceFiscaleDichiarante starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness and validation flags at 71 and 72 are the last assigned characters
        ' before the unassigned pair 73 and 74.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 72, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The previous field ends at 73 (72 + 1), so characters 73 and 74 belong to no entry.
        ' This start is fixed at 75 and does not follow on from the field before it.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, 75, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The name block is Cognome 24, Nome 20 and Denominazione 60 characters, so 83 + 104 =
        ' 187, where FlagPersonaFisica takes one character.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 83, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 107, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 127, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisica", InfoFieldV2.Tipo.Alfanumerico, 187, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 188, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 228, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sesso starts at 240, ten past this date at 230, so the contiguous layout depends on
        ' RE_NUMERO_QUADRI resolving to 10. The same ten-character step follows every date entry
        ' in this method.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 230, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 240, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 241, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 281, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 283, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 287, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CapDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 322, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PrevidenzaComplementare", InfoFieldV2.Tipo.Alfanumerico, 327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CategorieParticolari", InfoFieldV2.Tipo.Alfanumerico, 328, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali", InfoFieldV2.Tipo.Alfanumerico, 330, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataIscrizioneFondo uses the slot 331 to 340 that the 2008 method names
        ' DataPrimaOccupazione. The same characters therefore carry a different field name
        ' depending on which method filled the list.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataIscrizioneFondo", InfoFieldV2.Tipo.DataAAAA_MM_GG, 331, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The 0101 and 0101P address groups each include a four-character CodiceCatastale entry
        ' and the 3112 group does not. The starts therefore step 341 + 46 = 387, 387 + 42 = 429
        ' and 429 + 46 = 475.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 341, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 381, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 383, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 387, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 427, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 429, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 469, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 471, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceSede", InfoFieldV2.Tipo.Alfanumerico, 475, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' In the 2008 method the name CodiceStatoEstero belongs to a field at 1315, and 478 starts
        ' MeseAnnoVariazioneSede. Here this entry pushes MeseAnnoVariazioneSede to 481 and every
        ' later start up by three, through DataCessazioneAttivita at 794.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 478, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The six-character MeseAnno entries are Alfanumerico rather than DataAAAA_MM_GG, so their
        ' width is the literal 6 and does not follow RE_NUMERO_QUADRI.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVariazioneSede", InfoFieldV2.Tipo.Alfanumerico, 481, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSede", InfoFieldV2.Tipo.Alfanumerico, 487, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSede", InfoFieldV2.Tipo.Alfanumerico, 527, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The Sede group runs from 487 to 568: 40 for ComuneSede, 2 for ProvinciaSede, 35 for
        ' IndirizzoSede and 5 for CAPSede, with no CodiceCatastale entry.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSede", InfoFieldV2.Tipo.Alfanumerico, 529, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSede", InfoFieldV2.Tipo.Alfanumerico, 564, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVAriazioneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 569, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The Domicilio group that follows has the same widths and covers 575 to 656, after
        ' another six-character MeseAnno field at 569.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 575, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilio", InfoFieldV2.Tipo.Alfanumerico, 615, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilio", InfoFieldV2.Tipo.Alfanumerico, 617, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilio", InfoFieldV2.Tipo.Alfanumerico, 652, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Seven one-character entries fill 657 to 663. They sit three characters later than in the
        ' 2008 method because of the CodiceStatoEstero inserted at 478.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 657, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaTermini", InfoFieldV2.Tipo.Alfanumerico, 658, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaIntegrativaParziale", InfoFieldV2.Tipo.Alfanumerico, 659, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali2", InfoFieldV2.Tipo.Alfanumerico, 660, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 661, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazion36B", InfoFieldV2.Tipo.Alfanumerico, 662, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 663, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleDichiarante2 takes 664 to 679, so the two flags after it start at 680.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 664, 16, False, Nothing, "", Nothing, "", True, "", Nothing)) 'NON OBBLIGATORIO
        ' This flag stays mandatory (True) even though CodiceFiscaleDichiarante2, the field it
        ' follows, is not.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 680, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 681, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CognomeDichiarante, NomeDichiarante and DenominazioneDichiarante repeat the 24, 20 and
        ' 60 widths of the first name block, here from 682 to 785.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 682, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 706, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DenominazioneDichiarante", InfoFieldV2.Tipo.Alfanumerico, 726, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisicaGiuridica", InfoFieldV2.Tipo.Alfanumerico, 786, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceAttivita takes six characters, 787 to 792, and FlagPartitaIVAAttiva takes 793,
        ' leaving 794 for the date.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 787, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 793, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Like the other dates, this one is typed DataAAAA_MM_GG with the width
        ' RE_NUMERO_QUADRI. 794 + 10 = 804, which is exactly where PartitaIVA starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 794, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' At PartitaIVA, 804, this layout meets the 2008 one again. From here to
        ' DataAperturaFallimento at 1199, every start is the same in both methods.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 804, 11, False, Nothing, "", Nothing, "", True, "", Nothing)) 'NON OBBLIGATORIO
        ' FlagCodificaCodiceAttivita at 815 follows the 11 characters of PartitaIVA (804 + 11).
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 815, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The PersonaFisica entries repeat the birth widths (40, 2, ten for the date, 1) from 816
        ' to 868. Their names are separate from ComuneNascita and the others at 188.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 816, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 856, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaDataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 858, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaSesso", InfoFieldV2.Tipo.Alfanumerico, 868, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The Attuale address group spans 869 to 954 (40 + 2 + 4 + 35 + 5 = 86 characters) and is
        ' followed by its ten-character date at 955.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 869, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 909, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 911, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 915, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 950, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataDomicilioFiscaleAttuale", InfoFieldV2.Tipo.DataAAAA_MM_GG, 955, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 965, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The SedeLegale group has the same 86-character shape, 971 to 1056. It comes after the
        ' six-character MeseAnnoDecorrenzaSedeLegale at 965.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 971, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1013, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1017, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1052, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1057, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last address group again takes 86 characters, 1063 to 1148, so CasellaStato starts
        ' at 1149.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1063, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1103, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1105, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1109, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1144, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The three Casella entries are Numerico with widths 1, 2 and 1, covering 1149 to 1152.
        ' CasellaNaturaGiuridica takes 1150 and 1151.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaStato", InfoFieldV2.Tipo.Numerico, 1149, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1150, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1152, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Non obbligatorio, because the fifth argument is False. This field ends at 1164 (1153
        ' + 11) and the next one starts at 1169, so characters 1164 to 1168 belong to no
        ' entry.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDicasteroAppartenenza", InfoFieldV2.Tipo.Alfanumerico, 1153, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Non obbligatorio, like the other tax-code fields whose fifth argument is False. The
        ' correctness and validation flags that follow it are still mandatory.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1169, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The two flags at 1185 and 1186 follow the 16 characters of CodiceFiscaleRappresentante.
        ' CodiceCaricaRappresentante is a two-character Numerico at 1187.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1185, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1187, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two consecutive dates at 1189 and 1199 end at 1209, where
        ' CodiceFiscaleContribuenteIncapace starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1189, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataAperturaFallimento", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1199, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Non obbligatorio: the fifth argument is False.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleContribuenteIncapace", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleContribuenteIncapace takes 1209 to 1224, so RedazioneDichiarazione sits at
        ' 1225. Every start from here to the end is 16 higher than in the 2008 method, e.g. Erede
        ' at 1251 instead of 1235.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("RedazioneDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The two eight-character Numerico counters cover 1226 to 1241, and
        ' PresenzaModello770Ordinario takes 1242.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroDipendente", InfoFieldV2.Tipo.Numerico, 1226, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroAutonomo", InfoFieldV2.Tipo.Numerico, 1234, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PresenzaModello770Ordinario", InfoFieldV2.Tipo.Alfanumerico, 1242, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' PercentualeDetrazioneSpettanteFamiglieNumerose is Alfanumerico over six characters, 1243
        ' to 1248, so any numeric handling of it happens after the field is read, not in this
        ' layout.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercentualeDetrazioneSpettanteFamiglieNumerose", InfoFieldV2.Tipo.Alfanumerico, 1243, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 1249, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Erede", InfoFieldV2.Tipo.Alfanumerico, 1251, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Non obbligatorio: the fifth argument is False. The residence fields after it stay
        ' mandatory.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 1252, 20, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' LocalitaResidenzaEstera (24) and IndirizzoResidenzaEstera (35) run from 1272 to 1330,
        ' ending where PercipientiCodiceStatoEstero starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1272, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1296, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This three-character Numerico field at 1331 is named differently from the
        ' CodiceStatoEstero at 478, so both names stay distinct in the list. The 2008 method uses
        ' the name CodiceStatoEstero for its field in this last position.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercipientiCodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 1331, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Non obbligatorio. This is the last entry and ends at 1334 + 16 = 1350, the first
        ' character past the described layout.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscalePercettoreAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1334, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub
End Class
