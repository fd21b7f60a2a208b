' Fills Tracciato_RECORD_F_FrontespizioIVA with InfoFieldV2 descriptors that together map one
' fixed-width front-page record, each entry tying a field name to a type, a start offset and a
' width. The single method appends the entries in one fixed sequence that mostly follows position
' order. The exception is the 65 effective-section status entries, which are added after all 65
' codes they sit between. Start offsets are literal numbers, except for TipoRecord, which takes
' INDICE_CARETTERE_ID_TRACCIATO. Six date widths come from RE_NUMERO_QUADRI, so the layout depends
' on both shared constants as well as on the literals. Code that reads or writes the record
' through this list finds these descriptors there only after the method has run.
Imports Business

Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Builds the field list of the front-page record. Each entry gives the name, type, start
    ''' offset and width in characters. Nothing here clears Tracciato_RECORD_F_FrontespizioIVA
    ''' first, so every call appends another full set of entries with the same names and offsets.
    ''' </summary>
    Public Sub InizializzaTracciato_F_FrontespizioIVA2014()

        ' Offsets count from 0 and a field ends just before start plus width. This one covers 0 to
        ' 7, and the next starts at 8.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, ""))
        ' Three numeric positions, so the supply number can be at most 999.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, ""))
        ' TipoModello takes the single position 11, between ProgressivoFornitura, which covers 8
        ' to 10, and ProgressivoDichiarazione, which starts at 12. Widening it to 2 would make it
        ' overlap the first digit of the progressive number, and every later offset is a literal,
        ' so none of them would move to make room.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, ""))
        ' Nine numeric positions, so at most 999,999,999. The second copy at 72 has the same
        ' width.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, ""))
        ' The start offset comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal.
        ' ProgressivoDichiarazione covers 12 to 20 and the next field starts at 22, so the only
        ' free position for this 1-character field is 21. The header stays gap-free and
        ' overlap-free only while the constant has that value.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, ""))
        ' Eight numeric positions, so at most 99,999,999, narrower than the 9-digit progressive
        ' number at 12.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, ""))
        ' Twenty-five characters starting at 30 cover 30 to 54. The declarant code entry that
        ' follows starts at 55 for that reason, so changing this width means changing the start of
        ' every entry up to TipoModello2 by hand.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, ""))
        ' In this list the fifth argument is False only for the code fields of the declarant, the
        ' archive-registry declarant, the VAT number, the representative, the declaring company,
        ' the intermediary, the CAF manager, the CAF and the professional. Every other entry
        ' passes True.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, ""))
        ' The second model-type position is 71 because the declarant code occupies 55 to 70, and
        ' 55 + 16 = 71. This entry opens the repeated set of model type, progressive number and
        ' telematic identifier.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, ""))
        ' This second set repeats the model type, progressive number and telematic identifier with
        ' the same widths (1, 9, 25) as the first set at 11, 12 and 30. A value copied from one
        ' set to the other therefore always fits.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, ""))
        ' The start 81 comes from the 9-digit progressive number at 72, since 72 + 9 = 81.
        ' Twenty-five characters then cover 81 to 105, which leaves 106 for the next code.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, ""))
        ' This code covers 106 to 121. Its correctness and validation flags follow at 122 and 123,
        ' the same code-then-two-flags order used for the representative at 402, the company at
        ' 422 and the intermediary at 1073.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, ""))
        ' Six characters at 124 cover 124 to 129, so the code entry at 130 starts with no gap. A
        ' longer activity code would push into PartitaIVA, which is why the width has to stay
        ' matched to the next start.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, ""))
        ' The 11-character code covers 130 to 140. Its single flag at 141 follows it, and the date
        ' at 142 follows that flag, so this area has no gap.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True, Nothing, ""))
        ' This is the only date with a literal width, 8, and the only one typed DataAAAAMMGG. The
        ' other dates are DataAAAA_MM_GG and 10 wide. Keep the type and width together when
        ' editing, since FlagCodificaCodiceAttivita starts right after at 150.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True, Nothing, ""))
        ' The start 150 is the 8-character date at 142 plus its width. If DataCessazioneAttivita
        ' were switched to the 10-wide dashed date type, this flag and the five box flags after it
        ' would all need to move two places.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True, Nothing, ""))
        ' Five one-character boxes run back to back from 151 to 155. Cognome then starts at 156,
        ' one past the last box, so adding a box here means moving the whole name block.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagImpresaArtigianaIscrittaAlbo", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagAmministrazioneStraordinaria", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True, Nothing, ""))
        ' The name block is contiguous: surname 156 to 179, name 180 to 199, the 60-character
        ' company name 200 to 259, then the person-type flag at 260.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 156, 24, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 180, 20, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 200, 60, True, Nothing, ""))
        ' The flag sits at 260 because Denominazione covers 200 to 259. Both the personal-name
        ' fields and the company-name field are present in every record, each with its own fixed
        ' place.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 260, 1, True, Nothing, ""))
        ' Forty characters at 261 cover 261 to 300. The two-character province then takes 301 and
        ' 302, and the date starts at 303, so the birth details follow the person-type flag with
        ' no gap.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 261, 40, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 301, 2, True, Nothing, ""))
        ' The width comes from RE_NUMERO_QUADRI rather than a literal, and Sesso starts 10
        ' positions later at 313. The same constant sets the width of the dates at 480, 713, 723,
        ' 733 and 1093, and each is followed by a field exactly 10 positions on. Changing the
        ' constant therefore moves all of them out of step with their neighbours at once.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 303, RE_NUMERO_QUADRI, True, Nothing, ""))
        ' For the declarant, sex comes after the birth date. For the representative the order is
        ' reversed: RappresentanteSesso is at 479, just before RappresentanteDataNascita at 480.
        ' Copying values between the two blocks therefore cannot reuse relative offsets.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 313, 1, True, Nothing, ""))
        ' Sesso ends at 314, so positions 314 to 325 belong to no entry. NaturaGiuridica ends at
        ' 328, and nothing is mapped from 328 to 401; the representative block starts at 402.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NaturaGiuridica", InfoFieldV2.Tipo.Alfanumerico, 326, 2, True, Nothing, ""))
        ' From 402 to 531 the representative and company fields are contiguous: code, two check
        ' flags, role code, company code, two check flags, surname, name, sex, birth date,
        ' municipality and province.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 402, 16, False, Nothing, ""))
        ' The representative code covers 402 to 417, so its two check flags take 418 and 419. The
        ' two-digit role code then starts at 420.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 418, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 419, 1, True, Nothing, ""))
        ' Two numeric positions, so the role code can be at most 99.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 420, 2, True, Nothing, ""))
        ' This code takes 11 characters, like PartitaIVA and CodiceFiscaleCAF, while the person
        ' codes in this record take 16. Swapping the two widths would shift every field up to the
        ' surname at 435.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 422, 11, False, Nothing, ""))
        ' The 11-character company code covers 422 to 432, so its flags take 433 and 434, and the
        ' representative surname starts at 435.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 433, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 434, 1, True, Nothing, ""))
        ' The representative surname (24) and name (20) have the same widths as Cognome and Nome
        ' at 156 and 180. A value that fits one block therefore fits the other, and 435 + 24 = 459
        ' places the name.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 435, 24, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 459, 20, True, Nothing, ""))
        ' RappresentanteSesso is at 479 because RappresentanteNome covers 459 to 478. The width-10
        ' date at 480 then ends at 489.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 479, 1, True, Nothing, ""))
        ' The width again comes from RE_NUMERO_QUADRI, and the birth municipality follows at 490,
        ' 10 positions on.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 480, RE_NUMERO_QUADRI, True, Nothing, ""))
        ' The birth municipality is 40 wide, as at 261 for the declarant, and covers 490 to 529.
        ' The province takes 530 and 531.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 490, 40, True, Nothing, ""))
        ' The province is 2 wide, as ProvinciaNascita at 301 is. It ends the representative block
        ' at 531, after which no entry is placed until 712.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 530, 2, True, Nothing, ""))
        ' The representative data ends at 532, since the province sits at 530 with width 2.
        ' Positions 532 to 711 belong to no entry. From here to the end of the record every
        ' position is covered, with each field starting where another ends.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Casella74Bis", InfoFieldV2.Tipo.Alfanumerico, 712, 1, True, Nothing, ""))
        ' These are three consecutive dates, each 10 wide, at 713, 723 and 733.
        ' CasellaProceduraNonTerminata follows at 743 and the declared sections at 744.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteDataNomina", InfoFieldV2.Tipo.DataAAAA_MM_GG, 713, RE_NUMERO_QUADRI, True, Nothing, ""))
        ' DataInizioProcedura starts at 723, which is 713 + 10. It relies on
        ' RappresentanteDataNomina having the width RE_NUMERO_QUADRI gives it, as the next date
        ' does on this one.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 723, RE_NUMERO_QUADRI, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 733, RE_NUMERO_QUADRI, True, Nothing, ""))
        ' This one-character box at 743 closes the date run, since 733 + 10 = 743. It separates
        ' the last date from the first declared-section code at 744.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 743, 1, True, Nothing, ""))
        ' There are 65 declared-section codes of 2 characters each, back to back. Slot n starts at
        ' 744 + 2*(n-1), so slot 65 sits at 872 and the block ends at 874, exactly where the
        ' effective sections begin.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 744, 2, True, Nothing, ""))
        ' The number in each name is the slot number padded to two digits, so slot 2 is
        ' QuadroDichiarato02 at 744 + 2 = 746. Any name built from a counter has to use the same
        ' padding to match.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 746, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 748, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 750, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 752, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 754, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 756, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 758, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 760, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 762, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 764, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 766, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 768, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 770, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 772, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 774, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 776, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 778, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 780, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 782, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 784, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 788, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 790, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 792, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 794, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 796, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 798, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 800, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 802, 2, True, Nothing, ""))
        ' Worked check in the middle of the block: slot 31 starts at 744 + 2 × 30 = 804 and covers
        ' 804 and 805. Slot 32 then starts at 806.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 804, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 806, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 808, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 810, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 812, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 814, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 816, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 818, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 820, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 822, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 824, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 826, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 828, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 830, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 832, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 834, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 836, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 838, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 840, 2, True, Nothing, ""))
        ' Slot 50 starts at 744 + 2 × 49 = 842. When an offset here is edited, recomputing it from
        ' the slot number this way catches a single-place slip before it shifts one code into its
        ' neighbour.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 842, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 844, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 846, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 848, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 850, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 852, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 854, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 856, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 858, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 860, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 862, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 864, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 866, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 868, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 870, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 872, 2, True, Nothing, ""))
        ' Unlike the declared sections, these codes step by 3, not 2. The third character of each
        ' slot belongs to the matching QuadroEffettivoCodiceStato entry further down. Moving one
        ' of these offsets without moving its status entry makes the two overlap or leaves a hole.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 874, 2, True, Nothing, ""))
        ' Slot 2 starts at 877 and not 876, because 876 is taken by QuadroEffettivoCodiceStato01.
        ' The code and status of one slot are three positions apart from those of the next.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 877, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 880, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 883, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 886, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 889, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 892, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 895, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 898, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 901, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 904, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 907, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 913, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 916, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 919, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 922, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 925, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 928, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 931, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 934, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 937, 2, True, Nothing, ""))
        ' Slot 23 starts at 874 + 3 × 22 = 940. Its status is at 942, and the next code is at 943.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 940, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 943, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 949, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 955, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 958, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 961, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 964, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 967, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 970, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 973, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 976, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 979, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 982, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 985, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 988, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 991, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 994, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 997, 2, True, Nothing, ""))
        ' Slot 43 starts at 874 + 3 × 42 = 1000. Its status entry, at 1002, is added 65 entries
        ' later in the list, so the two have to be checked together when either is changed.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1000, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1003, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1006, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1009, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1012, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1015, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1018, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1021, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1024, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1027, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1030, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1033, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1036, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1039, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1042, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1045, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1048, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1051, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1054, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1057, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1060, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1063, 2, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1066, 2, True, Nothing, ""))
        ' The 65 status entries are added only after all 65 code entries, so list order here does
        ' not follow position order. Each effective-section slot is 3 characters: a 2-character
        ' code, then this 1-character status. Slot n has its code at 874 + 3*(n-1) and its status
        ' at 876 + 3*(n-1). For slot 65 that gives 1066 and 1068, and the record continues at
        ' 1069.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 876, 1, True, Nothing, ""))
        ' Status 2 is at 879, two places after its code at 877. The same offset of two, code start
        ' + 2, holds for every slot in this run.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 879, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 882, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 885, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 888, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 891, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 894, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 897, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 900, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 903, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 906, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 909, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 912, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 915, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 918, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 921, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 924, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 927, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 930, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 933, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 936, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 939, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 942, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 945, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 948, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 951, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 954, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 957, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 960, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 963, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 966, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 969, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 972, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 975, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 978, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 981, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 984, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 987, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 990, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 993, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 996, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 999, 1, True, Nothing, ""))
        ' Status 43 is at 876 + 3 × 42 = 1002, two places after QuadroEffettivo43 at 1000.
        ' Position 1003 starts slot 44.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1002, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1005, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1008, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1011, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1014, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1017, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1020, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1023, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1026, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1029, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1032, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1035, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1038, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1041, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1044, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1047, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1050, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1053, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1056, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1059, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1062, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1065, 1, True, Nothing, ""))
        ' With this last status the effective-section area spans 874 to 1068. That is 195
        ' positions, exactly 65 slots of 3 characters, against 130 positions for the 65
        ' two-character declared sections before it.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1068, 1, True, Nothing, ""))
        ' From here to the end, the intermediary, CAF, professional and signatory fields follow
        ' one another with no gaps, from 1069 to 1260.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1069, 1, True, Nothing, ""))
        ' Position 1070 follows the one-character box at 1069. The two-character code that comes
        ' next covers 1071 and 1072.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1070, 1, True, Nothing, ""))
        ' This is the only two-character entry in the block that starts at 1069. Its width is the
        ' reason the intermediary code starts at 1073 rather than 1072.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Alfanumerico, 1071, 2, True, Nothing, ""))
        ' The intermediary code covers 1073 to 1088, so its correctness and validation flags take
        ' 1089 and 1090.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1073, 16, False, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1089, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1090, 1, True, Nothing, ""))
        ' Two one-character fields at 1091 and 1092 sit between the intermediary check flags and
        ' the intermediary date at 1093.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("SoggettoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1091, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1092, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataImpegnoIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1093, RE_NUMERO_QUADRI, True, Nothing, ""))
        ' The start 1103 is 1093 + 10, so it matches DataImpegnoIntermediario only while
        ' RE_NUMERO_QUADRI gives that date a width of 10.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True, Nothing, ""))
        ' The CAF manager code (16) and the CAF code (11) each carry their own correctness and
        ' validation flags right after them. The next block starts at 1135.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1104, 16, False, Nothing, ""))
        ' The manager code covers 1104 to 1119, which puts its flags at 1120 and 1121. The
        ' 11-character CAF code then covers 1122 to 1132.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1120, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1122, 11, False, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1133, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1134, 1, True, Nothing, ""))
        ' The professional code covers 1135 to 1150, and its flags take 1151 and 1152. It is the
        ' last code in this record followed directly by its two check flags.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1135, 16, False, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1152, 1, True, Nothing, ""))
        ' FirmaVistoConformita takes 1153, and the 3-digit module count covers 1154 to 1156.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1153, 1, True, Nothing, ""))
        ' Three numeric positions, so the number of modules can be at most 999.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NumeroModuli", InfoFieldV2.Tipo.Numerico, 1154, 3, True, Nothing, ""))
        ' The start 1157 is 1154 + 3. This flag is the last field before the four signatory
        ' groups.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagFirmaSottoscrizioneEnte", InfoFieldV2.Tipo.Alfanumerico, 1157, 1, True, Nothing, ""))
        ' Soggetto opens the first signatory group at 1158. Each group's fields are named by a
        ' suffix: none for the first group, and 2, 3 and 4 for the others.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Soggetto", InfoFieldV2.Tipo.Alfanumerico, 1158, 1, True, Nothing, ""))
        ' Each of the four signatory groups is a 1-character subject, a code, a signature flag and
        ' two check flags. The groups start at 1158, 1178, 1198 and 1238: a 20-position stride,
        ' except the third group, which takes 40 because of its wider code.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CFSoggetto", InfoFieldV2.Tipo.Alfanumerico, 1159, 16, True, Nothing, ""))
        ' The signature flag at 1175 (1159 + 16) sits between the code and its two check flags.
        ' Elsewhere in this record the check flags come straight after the code they belong to.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaSoggetto", InfoFieldV2.Tipo.Alfanumerico, 1175, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCFSoggetto", InfoFieldV2.Tipo.Alfanumerico, 1176, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCFSoggetto", InfoFieldV2.Tipo.Alfanumerico, 1177, 1, True, Nothing, ""))
        ' The start 1178 is 1158 + 20, where 20 is the size of one group: 1 + 16 + 1 + 1 + 1.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Soggetto2", InfoFieldV2.Tipo.Alfanumerico, 1178, 1, True, Nothing, ""))
        ' The code covers 1179 to 1194, so FirmaSoggetto2 is at 1195 and the check flags at 1196
        ' and 1197.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CFSoggetto2", InfoFieldV2.Tipo.Alfanumerico, 1179, 16, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaSoggetto2", InfoFieldV2.Tipo.Alfanumerico, 1195, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCFSoggetto2", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCFSoggetto2", InfoFieldV2.Tipo.Alfanumerico, 1197, 1, True, Nothing, ""))
        ' The third group starts at 1178 + 20 = 1198. Only its code width differs from the other
        ' groups.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Soggetto3", InfoFieldV2.Tipo.Alfanumerico, 1198, 1, True, Nothing, ""))
        ' The width is 36, not 16 as for the other three CFSoggetto fields. FirmaSoggetto3 at 1235
        ' and everything after it are placed on that basis, so narrowing it would leave a
        ' 20-character hole.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CFSoggetto3", InfoFieldV2.Tipo.Alfanumerico, 1199, 36, True, Nothing, ""))
        ' FirmaSoggetto3 is at 1199 + 36 = 1235, and the third group's check flags follow at 1236
        ' and 1237.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaSoggetto3", InfoFieldV2.Tipo.Alfanumerico, 1235, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCFSoggetto3", InfoFieldV2.Tipo.Alfanumerico, 1236, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCFSoggetto3", InfoFieldV2.Tipo.Alfanumerico, 1237, 1, True, Nothing, ""))
        ' The fourth group starts at 1198 + 40 = 1238, since the third group takes 1 + 36 + 1 + 1
        ' + 1 = 40 positions.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Soggetto4", InfoFieldV2.Tipo.Alfanumerico, 1238, 1, True, Nothing, ""))
        ' This code covers 1239 to 1254, putting the signature flag at 1255 and the check flags at
        ' 1256 and 1257.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CFSoggetto4", InfoFieldV2.Tipo.Alfanumerico, 1239, 16, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaSoggetto4", InfoFieldV2.Tipo.Alfanumerico, 1255, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCFSoggetto4", InfoFieldV2.Tipo.Alfanumerico, 1256, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCFSoggetto4", InfoFieldV2.Tipo.Alfanumerico, 1257, 1, True, Nothing, ""))
        ' The record as described ends with StatoDichiarazione36T at 1260. It therefore spans
        ' positions 0 to 1260, which is 1261 characters including the unmapped gaps.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1258, 1, True, Nothing, ""))
        ' The three status fields take one position each, 1258, 1259 and 1260. They follow the
        ' last check flag at 1257 directly.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1259, 1, True, Nothing, ""))
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1260, 1, True, Nothing, ""))
    End Sub

End Class
