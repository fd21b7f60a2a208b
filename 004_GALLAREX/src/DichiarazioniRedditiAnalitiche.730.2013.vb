' Describes one fixed-width front-page record as an ordered list of field descriptors, each giving
' a name, a value type, a zero-based start position and a width. The method appends these
' descriptors to Tracciato_RECORD_E_Frontespizio730, a list held by the class, so that list must
' already exist when the method is called. Two values are named rather than literal:
' INDICE_CARETTERE_ID_TRACCIATO sets the start of the record-type character, and RE_NUMERO_QUADRI
' sets the width of every date field. The literal offsets around them only line up when those
' values fit the gaps left for them. Nothing checks for overlaps or holes, so only the arithmetic
' traced in the comments shows whether the map is consistent.
Partial Public Class DichiarazioniRedditiAnalitiche
    ''' <summary>
    ''' Fills Tracciato_RECORD_E_Frontespizio730 with the field map of the front-page record.
    ''' Offsets are zero-based, and each field normally starts where the previous one ends, e.g. 0 +
    ''' 8 = 8 and 8 + 3 = 11. The method only appends, so a second call adds every field again after
    ''' the first set.
    ''' </summary>
    Public Sub InizializzaTracciato_E_Frontespizio7302013()
        ' Offsets are literals, not computed from the previous field. Changing a length here means
        ' rewriting every later offset by hand, or fields will overlap or leave holes.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Seven fields in the map are typed numeric: this one, the return numbers at 12, 22 and
        ' 72, the declarant marital status at 237, and the model counts at 134 and 137. All other
        ' fields are alphanumeric or dates.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One character at 11, so 11 + 1 = 12 is where the return number below begins.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Same type and width as ProgressivoDichiarazione2 at 72, which repeats this value later
        ' in the record.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 12 + 9 leaves only position 21 free before the field at 22. This one-character field
        ' fits between its neighbours without overlap only when INDICE_CARETTERE_ID_TRACCIATO
        ' resolves to 21.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 22, which assumes the record-type character takes exactly one position. Its 8
        ' positions run from 22 to 29, so the 25-character identifier follows at 30.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 25 positions, 30 to 54, ending just before the declarant tax code at 55. Its repeat at
        ' 81 has the same width.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Every tax-code field in this map takes False as the fifth argument. Every other field
        ' takes True.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The model type, return number, telematic identifier and declarant tax code appear a
        ' second time from 71 to 121. The suffix 2 keeps these names apart from the first copy at
        ' 11, 12, 30 and 55.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Same width as the first copy, and 72 + 9 = 81 places the repeated identifier.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 81 + 25 = 106, where the repeated tax code starts.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Like the first declarant tax code, this copy passes False as the fifth argument. It ends
        ' at 106 + 16 = 122, where the flag pair begins.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each tax code is followed by two one-character flags, correctness first, then
        ' validation. For example, 106 + 16 gives 122 and 123.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag sits directly after the correctness flag, and the next two
        ' positions, 124 and 125, hold one case character each for declarant and spouse.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Positions 124, 125 and 126 are three one-character boxes in a row, and the last one ends
        ' just before the unmapped gap.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 124, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 125, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneCongiunta", InfoFieldV2.Tipo.Alfanumerico, 126, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Positions 127 to 129 are not mapped: the previous field ends at 126 + 1 = 127, and this
        ' one starts at 130.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico", InfoFieldV2.Tipo.Alfanumerico, 130, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three one-character boxes follow at 131, 132 and 133, so the model counts start at 134.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 131, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneRettificativa", InfoFieldV2.Tipo.Alfanumerico, 132, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NoSostituto", InfoFieldV2.Tipo.Alfanumerico, 133, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three digits from 134 to 136. The spouse count follows at 137 and ends at 139, just
        ' before the declarant surname at 140.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloDichiarante", InfoFieldV2.Tipo.Numerico, 134, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloConiuge", InfoFieldV2.Tipo.Numerico, 137, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Declarant personal and residence details run contiguously from 140 up to the last
        ' domicile code, which ends at 542.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 140, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Surname and name take 24 and 20 positions: 140 + 24 = 164 and 164 + 20 = 184, which
        ' leaves 184 for the sex character.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 164, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 184, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The width comes from RE_NUMERO_QUADRI, while the neighbouring offsets leave 10 positions
        ' for this date (185 to 194, next field at 195). The other DataAAAA_MM_GG fields at 320,
        ' 607, 742 and 1028 also have exactly 10 positions before the next field.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaDichiarante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 185, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' If RE_NUMERO_QUADRI were larger than 10, the date before this field would overlap it. If
        ' it were smaller, positions before 195 would be left unmapped.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 195, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two positions, 235 and 236, followed by the one-digit marital status at 237.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 235, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileDichiarante", InfoFieldV2.Tipo.Numerico, 237, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The declarant residence block is municipality 40, province 2, postcode 5 and street 35,
        ' running from 238 to 319 (238 + 82).
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 238, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeProvincia", InfoFieldV2.Tipo.Alfanumerico, 278, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The postcode is typed alphanumeric like every other address part, with five positions
        ' from 280 to 284.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeCAP", InfoFieldV2.Tipo.Alfanumerico, 280, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeIndirizzoResidenza", InfoFieldV2.Tipo.Alfanumerico, 285, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 320, right after the 35-position street (285 + 35). A one-character box
        ' follows at 330, ten positions later.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 320, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("PrimaVoltaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 330, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Phone and mobile take 12 positions each, 331 to 342 and 343 to 354. The 50-position
        ' e-mail then runs from 355 to 404.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 331, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareDichiarante", InfoFieldV2.Tipo.Alfanumerico, 343, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 355, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each domicile is a 46-position triple: municipality 40, province 2, cadastral code 4.
        ' The three triples therefore start at 405, 451 and 497 and end at 542.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Comune", InfoFieldV2.Tipo.Alfanumerico, 405, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The two-letter province comes right after the 40-position municipality: 405 + 40 = 445.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 445, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The four-character cadastral code closes the first triple at 450, so the next triple
        ' starts at 451.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 447, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Second declarant domicile triple, from 451 to 496.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Comune", InfoFieldV2.Tipo.Alfanumerico, 451, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 491, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 493, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Third triple, from 497 to 542. Its names carry a trailing P, unlike the first triple at
        ' 405.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PComune", InfoFieldV2.Tipo.Alfanumerico, 497, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 537, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 539, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Shares its name stem with the field at 130 and is kept apart by the suffix 2. It fills
        ' the single position between the last domicile code, which ends at 542, and the spouse
        ' tax code at 544.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico2", InfoFieldV2.Tipo.Alfanumerico, 543, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse tax code and its two flags take positions 544 to 561, so the spouse details
        ' start at 562.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleConiugeInArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 544, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Same flag layout as the declarant pair at 122 and 123: the tax code ends at 544 + 16 =
        ' 560, then comes 561.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 560, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 561, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Spouse details mirror the declarant ones exactly 422 positions later, e.g. surname 140 →
        ' 562, e-mail 355 → 777, first domicile 405 → 827. Moving a declarant field without moving
        ' its spouse twin breaks that pattern.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 562, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Widths match the declarant: surname 24, name 20, sex 1. So 562 + 24 = 586 and 586 + 20 =
        ' 606.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 586, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoConiuge", InfoFieldV2.Tipo.Alfanumerico, 606, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse birth date at 607 is the declarant one at 185 moved by 422. It uses the same
        ' RE_NUMERO_QUADRI width, so the spouse municipality at 617 depends on that value in the
        ' same way.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 607, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 617, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 657, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Mirrors 237 + 422 = 659. It is typed alphanumeric, whereas the declarant twin at 237 is
        ' typed numeric.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileConiuge", InfoFieldV2.Tipo.Alfanumerico, 659, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' These names do not use the declarant DomicilioAttuale prefix, but they sit at the
        ' mirrored offsets 660, 700, 702 and 707, which are 238, 278, 280 and 285 plus 422.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 660, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 700, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 702, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 707, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Mirrors 320 + 422 = 742, with ten positions up to the box at 752.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenzaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 742, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The suffix 2 keeps this name apart from the declarant box at 330, and 330 + 422 = 752.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("PrimaVoltaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 752, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 753 and 765 mirror 331 and 343. The 50-position e-mail at 777 then ends at 826.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoConiuge", InfoFieldV2.Tipo.Alfanumerico, 753, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareConiuge", InfoFieldV2.Tipo.Alfanumerico, 765, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaConiuge", InfoFieldV2.Tipo.Alfanumerico, 777, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse domicile triples are 46 positions each, like the declarant ones, starting at
        ' 827, 873 and 919 and ending at 964.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 827, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Within each triple, the province starts 40 positions after the municipality and the
        ' cadastral code 42 positions after it, e.g. 827, 867 and 869.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 867, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 869, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Second spouse triple, from 873 to 918, which is 451 + 422.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 873, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 913, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 915, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Third spouse triple, from 919 to 964. These names put the suffix after the field kind,
        ' unlike the declarant triples, but the offsets still mirror 497 + 422 = 919.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 919, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 959, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 961, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The representative tax code starts at 965, directly after the spouse's last cadastral
        ' code (961 + 4).
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 965, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The flag pair follows the 16-position code: 965 + 16 = 981, then 982. The surname starts
        ' at 983.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 981, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 982, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Representative surname and name keep the 24 and 20 widths: 983 + 24 = 1007 and 1007 + 20
        ' = 1027.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 983, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1007, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sex at 1027 and the ten-position date at 1028 follow the same pattern as the declarant
        ' fields at 184 and 185.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1027, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Date field whose width is RE_NUMERO_QUADRI. The birth municipality right after it starts
        ' at 1038, ten positions on.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaRapprentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1028, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Municipality and province take 40 + 2 positions, from 1038 to 1079.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1038, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1078, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Unlike the declarant and spouse blocks, this block has no marital-status position.
        ' Residence therefore follows the birth province directly (1078 + 2 = 1080).
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1080, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1120, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Residence runs from 1080 to 1161 in 40, 2, 5 and 35 positions, the same widths as the
        ' declarant and spouse residence blocks.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1122, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1127, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This block has one 12-position phone field and no mobile, e-mail or domicile fields.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1162, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Positions 1174 to 1185 are not mapped: the representative phone ends at 1162 + 12 =
        ' 1174, and the signatures start at 1186.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three signature characters in declarant, spouse, representative order, at 1186, 1187 and
        ' 1188.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1187, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1188, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two request boxes, declarant then spouse, at 1189 and 1190. Position 1191 then starts
        ' the delivery date.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiaranteRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1189, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaConiugeRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1190, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field is typed alphanumeric with 8 positions, unlike the 10-position DataAAAA_MM_GG
        ' fields. Whatever handling the date type gets is not applied here.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataConsegnaRiportataMod7302", InfoFieldV2.Tipo.Alfanumerico, 1191, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The tax code takes 16 positions, with its correctness and validation flags at 1215 and
        ' 1216.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostitutoAssistenzaFiscaleMod7302", InfoFieldV2.Tipo.Alfanumerico, 1199, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' 1199 + 16 = 1215, and the pair ends at 1216, right before the 11-position code at 1217.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1215, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1216, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This tax code is 11 positions, not 16, so its flags follow at 1217 + 11 = 1228.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1217, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Same correctness-then-validation order as after the 16-position codes. FlagAssistenza at
        ' 1230 then closes this part before the section slots.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1228, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1229, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One character at 1230, so the first section code starts at 1231.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagAssistenza", InfoFieldV2.Tipo.Alfanumerico, 1230, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Declared sections use 3-position slots: a 2-character code, then a 1-character status.
        ' Code n starts at 1231 + 3 × (n − 1) and its status at 1233 + 3 × (n − 1); slot 11 gives
        ' 1261 and 1263.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1231, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 2: 1231 + 3 = 1234.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1234, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1237, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1240, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1243, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 6: 1231 + 3 × 5 = 1246.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1246, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1249, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1252, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1255, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1258, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last declarant code, at 1261 and 1262. Its status at 1263 is the declarant's last
        ' section position.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1261, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The statuses are added after all the codes, even though they interleave with them in the
        ' record. List order is therefore not position order here; only the offsets place a field.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1233, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status of slot 2 at 1233 + 3 = 1236, between code 02 (1234 and 1235) and code 03 (1237).
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1236, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1239, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1242, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1245, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1248, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 7 status: 1233 + 3 × 6 = 1251.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1251, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1254, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1257, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1260, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' After this slot-11 status at 1263, spouse code 01 takes 1264.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1263, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse has 10 slots against the declarant's 11, starting right after slot 11's
        ' status. Code n is at 1264 + 3 × (n − 1) and status at 1266 + 3 × (n − 1), so slot 10
        ' ends at 1293.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge01", InfoFieldV2.Tipo.Alfanumerico, 1264, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 2: 1264 + 3 = 1267.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge02", InfoFieldV2.Tipo.Alfanumerico, 1267, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge03", InfoFieldV2.Tipo.Alfanumerico, 1270, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge04", InfoFieldV2.Tipo.Alfanumerico, 1273, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge05", InfoFieldV2.Tipo.Alfanumerico, 1276, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 6: 1264 + 3 × 5 = 1279.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge06", InfoFieldV2.Tipo.Alfanumerico, 1279, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge07", InfoFieldV2.Tipo.Alfanumerico, 1282, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge08", InfoFieldV2.Tipo.Alfanumerico, 1285, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge09", InfoFieldV2.Tipo.Alfanumerico, 1288, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last spouse code, at 1291 and 1292. Its status at 1293 is listed after all the spouse
        ' codes.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge10", InfoFieldV2.Tipo.Alfanumerico, 1291, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' As with the declarant, the spouse statuses are listed after all the codes but sit inside
        ' the 3-position slots, e.g. status 01 at 1266 between codes 01 (1264) and 02 (1267).
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1269, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1272, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1275, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1278, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 6 status: 1266 + 3 × 5 = 1281.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1281, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1284, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1290, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 1293 is the last position of the spouse slots, so the next tax code starts at 1294.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1293, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Correctness and validation flags without the suffix already exist at 1215 and 1216 for
        ' the tax code at 1199. That is why the flags for this second tax code carry the suffix 2.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1294, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The 16-position code ends at 1294 + 16 = 1310, so the flags take 1310 and 1311.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1310, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1311, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1312 is not mapped: the flags above end at 1311, and this field starts at 1313.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 1313, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' From 1329 to 1332, four one-character codes describe the document: its type, its status,
        ' and two further status positions.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1329, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1330, directly after the type at 1329.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1330, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' These two positions, 1331 and 1332, sit between the document status and the tax code at
        ' 1333.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36B", InfoFieldV2.Tipo.Alfanumerico, 1331, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36T", InfoFieldV2.Tipo.Alfanumerico, 1332, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This tax code, like the others, passes False as the fifth argument. It runs from 1333 to
        ' 1348, which leaves 1349 for the final flag.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProfessionistaAbilitato", InfoFieldV2.Tipo.Alfanumerico, 1333, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last mapped position is 1349, so the map covers 1350 positions counting from 0.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 1349, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub

End Class
