' Defines where each value sits inside a fixed-width U record by adding InfoFieldV2 descriptors to
' the shared Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo collection. Each descriptor
' carries a name, a kind (Alfanumerico or Numerico), a zero-based start, a length and a Boolean
' flag, and filling the collection is the method's only effect. The method never creates the
' collection, so it must already exist before the call. Apart from TipoRecord, whose start comes
' from INDICE_CARETTERE_ID_TRACCIATO, every start is a literal, and nothing here computes or
' checks positions, so overlaps and gaps can only be caught by redoing the arithmetic.
Imports System.Data.Common
Imports Ignoramus

Partial Public Class DichiarazioniRedditiAnalitiche


    ''' <summary>
    ''' Builds the field list for the U record, which is 1875 characters long. Offsets 0 to 82
    ''' hold a header of 12 fields. They are followed by 56 identical 32-character blocks, from
    ''' offset 83 to 1874. Fields are added grouped by kind, not in file order: all 56 Quadro
    ''' fields come first, then all Riga fields, and so on. That gives 12 + 56 × 6 = 348
    ''' entries. Nothing here clears or checks the collection before adding.
    ''' </summary>
    Public Sub InizializzaTracciato_U_DatiCertificazioneLavoroAutonomo2012()

        ' Non utilizzo la chiave primaria
        ' PRIMARY KEY (CodiceFornitura, ProgressivoInteroDichiarazione, TipoRecord)
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                0, 8, True))
        ' Start positions are zero-based and contiguous: each field starts where the previous
        ' one ends. CodiceFornitura takes 0 to 7, so this field starts at 0 + 8 = 8. Every
        ' start is a literal, so changing one length means moving every later start by hand.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, _
                                                                                8, 3, True))

        ' 8 + 3 = 11. A single character at offset 11.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                11, 1, True))
        ' Takes offsets 12 to 20; 12 + 9 = 21 is the first offset after it.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, _
                                                                                12, 9, True))
        ' The start comes from a shared constant instead of a literal. The neighbouring fields
        ' leave only offset 21 free: ProgressivoDichiarazione ends at 21 and the next field
        ' starts at 22. The constant must therefore resolve to 21, or this one-character field
        ' overlaps another field or leaves a gap in the header.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                INDICE_CARETTERE_ID_TRACCIATO, 1, True))

        ' Takes offsets 22 to 29. Its start of 22 assumes TipoRecord holds exactly one
        ' character at 21.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, _
                                                                                22, 8, True))
        ' Takes offsets 30 to 54, 25 characters.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                30, 25, True))
        ' Takes offsets 55 to 70, 16 characters. It is the only field in the record whose last
        ' argument is False; every other field passes True.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                55, 16, False))
        ' One character at 71, directly after the 16-character field that ends at 70.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                71, 1, True))
        ' One character at 72, next to the flag at 71.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                72, 1, True))
        ' Takes offsets 73 and 74.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                73, 2, True))
        ' Takes offsets 75 to 82 and is the last header field. 75 + 8 = 83 is where the first
        ' repeating block begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, _
                                                                                75, 8, True))


        ' Each of the 56 blocks is 32 characters long. Its parts are Quadro 2, Riga 3, Colonna
        ' 3, Modulo 5, TipoDato 1 and ValoreContabile 18, and 2 + 3 + 3 + 5 + 1 + 18 = 32.
        ' Block n starts at 83 + 32 × (n − 1), so the two-digit suffix of each name gives its
        ' block. Quadro01 takes 83 and 84.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro01", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                83, 2, True))
        ' One stride later: 83 + 32 = 115, which is also where ValoreContabile01 ends (97 +
        ' 18).
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro02", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                115, 2, True))
        ' 83 + 32 × 2 = 147.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro03", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                147, 2, True))
        ' Block 4 starts at 83 + 32 × 3 = 179. ValoreContabile03 starts at 161 and ends at 178, so
        ' nothing sits between them.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro04", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                179, 2, True))
        ' 179 + 32 = 211. Quadro05 takes 211 and 212, and Riga05 then begins at 213.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro05", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                211, 2, True))
        ' 83 + 32 × 5 = 243, so block 6 covers 243 to 274.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro06", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                243, 2, True))
        ' 83 + 32 × 6 = 275, so block 7 covers 275 to 306.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro07", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                275, 2, True))
        ' 83 + 32 × 7 = 307. ValoreContabile07, which starts at 289, ends at 306, just before this
        ' field.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro08", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                307, 2, True))
        ' 83 + 32 × 8 = 339. Block 9 ends at 370, one position before Quadro10 at 371.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro09", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                339, 2, True))
        ' Block 10 starts at 83 + 32 × 9 = 371.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro10", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                371, 2, True))
        ' 371 + 32 = 403, the first block after the block-10 milestone.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro11", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                403, 2, True))
        ' 83 + 32 × 11 = 435, taking 435 and 436.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro12", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                435, 2, True))
        ' 83 + 32 × 12 = 467. ValoreContabile12, which starts at 449, ends at 466.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro13", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                467, 2, True))
        ' 83 + 32 × 13 = 499. This block ends at 530, directly before Quadro15 at 531.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro14", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                499, 2, True))
        ' Block 15 starts at 83 + 32 × 14 = 531.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro15", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                531, 2, True))
        ' 531 + 32 = 563. Riga16 is placed two characters later, at 565.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro16", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                563, 2, True))
        ' 83 + 32 × 16 = 595, so block 17 covers 595 to 626.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro17", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                595, 2, True))
        ' 83 + 32 × 17 = 627, so block 18 covers 627 to 658.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro18", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                627, 2, True))
        ' 83 + 32 × 18 = 659. The block's last character is 690, and Quadro20 follows at 691.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro19", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                659, 2, True))
        ' Block 20 starts at 83 + 32 × 19 = 691.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro20", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                691, 2, True))
        ' 691 + 32 = 723. ValoreContabile20 ends at 722, directly before this field.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro21", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                723, 2, True))
        ' 83 + 32 × 21 = 755, taking 755 and 756.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro22", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                755, 2, True))
        ' 83 + 32 × 22 = 787. Riga23 follows at 789.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro23", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                787, 2, True))
        ' 83 + 32 × 23 = 819. The block runs to 850, one before Quadro25 at 851.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro24", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                819, 2, True))
        ' Block 25 starts at 83 + 32 × 24 = 851.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro25", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                851, 2, True))
        ' 851 + 32 = 883, so block 26 covers 883 to 914.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro26", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                883, 2, True))
        ' 83 + 32 × 26 = 915, so block 27 covers 915 to 946.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro27", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                915, 2, True))
        ' 83 + 32 × 27 = 947. ValoreContabile27, which starts at 929, ends at 946.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro28", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                947, 2, True))
        ' 83 + 32 × 28 = 979. This block ends at 1010, next to Quadro30 at 1011.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro29", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                979, 2, True))
        ' Block 30 starts at 83 + 32 × 29 = 1011.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro30", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1011, 2, True))
        ' 1011 + 32 = 1043, right after ValoreContabile30 ends at 1042.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro31", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1043, 2, True))
        ' 83 + 32 × 31 = 1075, taking 1075 and 1076.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro32", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1075, 2, True))
        ' 83 + 32 × 32 = 1107. Riga33 follows at 1109.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro33", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1107, 2, True))
        ' 83 + 32 × 33 = 1139. The block ends at 1170, one before Quadro35 at 1171.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro34", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1139, 2, True))
        ' Block 35 starts at 83 + 32 × 34 = 1171.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro35", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1171, 2, True))
        ' 1171 + 32 = 1203, so block 36 covers 1203 to 1234.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro36", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1203, 2, True))
        ' 83 + 32 × 36 = 1235, so block 37 covers 1235 to 1266.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro37", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1235, 2, True))
        ' 83 + 32 × 37 = 1267. ValoreContabile37, which starts at 1249, ends at 1266.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro38", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1267, 2, True))
        ' 83 + 32 × 38 = 1299. The block ends at 1330, next to Quadro40 at 1331.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro39", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1299, 2, True))
        ' Block 40 starts at 83 + 32 × 39 = 1331.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro40", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1331, 2, True))
        ' 1331 + 32 = 1363. The start literal is indented differently from its neighbours; leading
        ' spaces on a continued line have no effect on the value.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro41", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1363, 2, True))
        ' 83 + 32 × 41 = 1395, taking 1395 and 1396.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro42", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1395, 2, True))
        ' 83 + 32 × 42 = 1427. ValoreContabile42, which starts at 1409, ends at 1426.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro43", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1427, 2, True))
        ' 83 + 32 × 43 = 1459. The block ends at 1490, one before Quadro45 at 1491.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro44", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1459, 2, True))
        ' Block 45 starts at 83 + 32 × 44 = 1491.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro45", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1491, 2, True))
        ' 1491 + 32 = 1523, so block 46 covers 1523 to 1554.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro46", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1523, 2, True))
        ' 83 + 32 × 46 = 1555, so block 47 covers 1555 to 1586.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro47", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1555, 2, True))
        ' 83 + 32 × 47 = 1587. Riga48 follows at 1589.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro48", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1587, 2, True))
        ' 83 + 32 × 48 = 1619. This block ends at 1650, next to Quadro50 at 1651.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro49", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1619, 2, True))
        ' Block 50 starts at 83 + 32 × 49 = 1651.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro50", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1651, 2, True))
        ' 1651 + 32 = 1683, right after ValoreContabile50 ends at 1682.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro51", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1683, 2, True))
        ' 83 + 32 × 51 = 1715, taking 1715 and 1716.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro52", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1715, 2, True))
        ' 83 + 32 × 52 = 1747, so block 53 covers 1747 to 1778.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro53", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1747, 2, True))
        ' 83 + 32 × 53 = 1779, so block 54 covers 1779 to 1810.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro54", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1779, 2, True))
        ' 83 + 32 × 54 = 1811. Block 55 ends at 1842, one before the final block at 1843.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro55", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1811, 2, True))
        ' The last block starts at 83 + 32 × 55 = 1843, and its 32 characters end at 1874.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Quadro56", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1843, 2, True))

        ' Riga sits 2 characters into each block, after the 2-character Quadro. Its start is
        ' 85 + 32 × (n − 1), so Riga01 takes 85 to 87. In the collection, the Riga fields
        ' follow all 56 Quadro fields rather than sitting next to their own Quadro.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga01", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               85, 3, True))
        ' 85 + 32 = 117, two past Quadro02 at 115.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga02", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               117, 3, True))
        ' 147 + 2 = 149, taking 149 to 151. Colonna03 starts right after it, at 152.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga03", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               149, 3, True))
        ' 85 + 32 × 3 = 181, which is also 179 + 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga04", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               181, 3, True))
        ' 211 + 2 = 213, so it ends at 215, right before Colonna05 at 216.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga05", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               213, 3, True))
        ' 85 + 32 × 5 = 245, two characters after Quadro06 at 243.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga06", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               245, 3, True))
        ' 275 + 2 = 277, taking 277 to 279.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga07", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               277, 3, True))
        ' 307 + 2 = 309. A start of 308 would overlap Quadro08, and 310 would run into Colonna08
        ' at 312.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga08", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               309, 3, True))
        ' 339 + 2 = 341, ending at 343 before Colonna09 at 344.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga09", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               341, 3, True))
        ' Block 10: 371 + 2 = 373.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga10", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               373, 3, True))
        ' 373 + 32 = 405, which is also Quadro11 at 403 plus 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga11", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               405, 3, True))
        ' 85 + 32 × 11 = 437, taking 437 to 439.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga12", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               437, 3, True))
        ' 467 + 2 = 469, ending at 471 before Colonna13 at 472.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga13", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               469, 3, True))
        ' 85 + 32 × 13 = 501, two characters after Quadro14 at 499.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga14", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               501, 3, True))
        ' 531 + 2 = 533, taking 533 to 535.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga15", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               533, 3, True))
        ' 85 + 32 × 15 = 565, ending at 567.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga16", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               565, 3, True))
        ' 595 + 2 = 597, ending at 599 before Colonna17 at 600.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga17", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               597, 3, True))
        ' 85 + 32 × 17 = 629, two characters after Quadro18 at 627.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga18", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               629, 3, True))
        ' 659 + 2 = 661, taking 661 to 663.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga19", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               661, 3, True))
        ' Block 20: 691 + 2 = 693.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga20", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               693, 3, True))
        ' 693 + 32 = 725, which is also Quadro21 at 723 plus 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga21", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               725, 3, True))
        ' 85 + 32 × 21 = 757, taking 757 to 759.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga22", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               757, 3, True))
        ' 787 + 2 = 789, ending at 791 before Colonna23 at 792.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga23", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               789, 3, True))
        ' 85 + 32 × 23 = 821, two characters after Quadro24 at 819.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga24", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               821, 3, True))
        ' 851 + 2 = 853, taking 853 to 855.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga25", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               853, 3, True))
        ' 85 + 32 × 25 = 885, ending at 887 before Colonna26 at 888.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga26", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               885, 3, True))
        ' 915 + 2 = 917, taking 917 to 919.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga27", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               917, 3, True))
        ' 85 + 32 × 27 = 949, two characters after Quadro28 at 947.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga28", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               949, 3, True))
        ' 979 + 2 = 981, ending at 983 before Colonna29 at 984.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga29", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               981, 3, True))
        ' Block 30: 1011 + 2 = 1013.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga30", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1013, 3, True))
        ' 1013 + 32 = 1045, which is also Quadro31 at 1043 plus 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga31", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1045, 3, True))
        ' 85 + 32 × 31 = 1077, taking 1077 to 1079.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga32", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1077, 3, True))
        ' 1107 + 2 = 1109, ending at 1111 before Colonna33 at 1112.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga33", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1109, 3, True))
        ' 85 + 32 × 33 = 1141, two characters after Quadro34 at 1139.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga34", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1141, 3, True))
        ' 1171 + 2 = 1173, taking 1173 to 1175.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga35", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1173, 3, True))
        ' 85 + 32 × 35 = 1205, ending at 1207 before Colonna36 at 1208.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga36", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1205, 3, True))
        ' 1235 + 2 = 1237, taking 1237 to 1239.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga37", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1237, 3, True))
        ' 85 + 32 × 37 = 1269, two characters after Quadro38 at 1267.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga38", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1269, 3, True))
        ' 1299 + 2 = 1301, ending at 1303 before Colonna39 at 1304.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga39", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1301, 3, True))
        ' Block 40: 1331 + 2 = 1333.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga40", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1333, 3, True))
        ' 1333 + 32 = 1365, which is also Quadro41 at 1363 plus 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga41", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1365, 3, True))
        ' 85 + 32 × 41 = 1397, taking 1397 to 1399.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga42", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1397, 3, True))
        ' 1427 + 2 = 1429, ending at 1431 before Colonna43 at 1432.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga43", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1429, 3, True))
        ' 85 + 32 × 43 = 1461, two characters after Quadro44 at 1459.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga44", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1461, 3, True))
        ' 1491 + 2 = 1493, taking 1493 to 1495.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga45", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1493, 3, True))
        ' 85 + 32 × 45 = 1525, ending at 1527 before Colonna46 at 1528.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga46", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1525, 3, True))
        ' 1555 + 2 = 1557, taking 1557 to 1559.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga47", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1557, 3, True))
        ' 85 + 32 × 47 = 1589, two characters after Quadro48 at 1587.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga48", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1589, 3, True))
        ' 1619 + 2 = 1621, ending at 1623 before Colonna49 at 1624.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga49", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1621, 3, True))
        ' Block 50: 1651 + 2 = 1653.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga50", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1653, 3, True))
        ' 1653 + 32 = 1685, which is also Quadro51 at 1683 plus 2.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga51", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1685, 3, True))
        ' 85 + 32 × 51 = 1717, taking 1717 to 1719.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga52", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1717, 3, True))
        ' 1747 + 2 = 1749, ending at 1751 before Colonna53 at 1752.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga53", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1749, 3, True))
        ' 85 + 32 × 53 = 1781, two characters after Quadro54 at 1779.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga54", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1781, 3, True))
        ' 1811 + 2 = 1813, taking 1813 to 1815. Riga56 is the only Riga field left.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga55", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1813, 3, True))
        ' Block 56: 1843 + 2 = 1845, taking 1845 to 1847.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Riga56", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1845, 3, True))

        ' Colonna sits 5 characters into each block, after Quadro (2) and Riga (3). Its start
        ' is 88 + 32 × (n − 1), so Colonna01 takes 88 to 90.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna01", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               88, 3, True))
        ' 88 + 32 = 120, which is 115 + 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna02", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               120, 3, True))
        ' 147 + 5 = 152, taking 152 to 154. Modulo03 starts right after it, at 155.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna03", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               152, 3, True))
        ' 88 + 32 × 3 = 184, which is also Riga04 at 181 plus 3.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna04", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               184, 3, True))
        ' 211 + 5 = 216, ending at 218 before Modulo05 at 219.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna05", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               216, 3, True))
        ' 88 + 32 × 5 = 248, five characters into the block that starts at 243.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna06", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               248, 3, True))
        ' 275 + 5 = 280, taking 280 to 282.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna07", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               280, 3, True))
        ' 307 + 5 = 312. Riga08 ends at 311 and Modulo08 starts at 315, so 312 to 314 is the only
        ' free gap.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna08", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               312, 3, True))
        ' 88 + 32 × 8 = 344, ending at 346 before Modulo09 at 347.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna09", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               344, 3, True))
        ' Block 10: 371 + 5 = 376.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna10", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               376, 3, True))
        ' 376 + 32 = 408, which is also Quadro11 at 403 plus 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna11", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               408, 3, True))
        ' 88 + 32 × 11 = 440, taking 440 to 442.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna12", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               440, 3, True))
        ' 467 + 5 = 472, ending at 474 before Modulo13 at 475.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna13", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               472, 3, True))
        ' 88 + 32 × 13 = 504, three past Riga14 at 501.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna14", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               504, 3, True))
        ' 531 + 5 = 536, taking 536 to 538.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna15", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               536, 3, True))
        ' 88 + 32 × 15 = 568, ending at 570 before Modulo16 at 571.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna16", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               568, 3, True))
        ' 595 + 5 = 600, taking 600 to 602.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna17", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               600, 3, True))
        ' 88 + 32 × 17 = 632, three past Riga18 at 629.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna18", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               632, 3, True))
        ' 659 + 5 = 664, ending at 666 before Modulo19 at 667.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna19", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               664, 3, True))
        ' Block 20: 691 + 5 = 696.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna20", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               696, 3, True))
        ' 696 + 32 = 728, which is also Quadro21 at 723 plus 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna21", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               728, 3, True))
        ' 88 + 32 × 21 = 760, taking 760 to 762.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna22", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               760, 3, True))
        ' 787 + 5 = 792, ending at 794 before Modulo23 at 795.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna23", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               792, 3, True))
        ' 88 + 32 × 23 = 824, three past Riga24 at 821.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna24", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               824, 3, True))
        ' 851 + 5 = 856, taking 856 to 858.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna25", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               856, 3, True))
        ' 88 + 32 × 25 = 888, ending at 890 before Modulo26 at 891.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna26", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               888, 3, True))
        ' 915 + 5 = 920, taking 920 to 922.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna27", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               920, 3, True))
        ' 88 + 32 × 27 = 952, three past Riga28 at 949.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna28", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               952, 3, True))
        ' 979 + 5 = 984, ending at 986 before Modulo29 at 987.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna29", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               984, 3, True))
        ' Block 30: 1011 + 5 = 1016.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna30", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1016, 3, True))
        ' 1016 + 32 = 1048, which is also Quadro31 at 1043 plus 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna31", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1048, 3, True))
        ' 88 + 32 × 31 = 1080, taking 1080 to 1082.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna32", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1080, 3, True))
        ' 1107 + 5 = 1112, ending at 1114 before Modulo33 at 1115.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna33", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1112, 3, True))
        ' 88 + 32 × 33 = 1144, three past Riga34 at 1141.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna34", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1144, 3, True))
        ' 1171 + 5 = 1176, taking 1176 to 1178.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna35", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1176, 3, True))
        ' 88 + 32 × 35 = 1208, ending at 1210 before Modulo36 at 1211.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna36", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1208, 3, True))
        ' 1235 + 5 = 1240, taking 1240 to 1242.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna37", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1240, 3, True))
        ' 88 + 32 × 37 = 1272, three past Riga38 at 1269.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna38", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1272, 3, True))
        ' 1299 + 5 = 1304, ending at 1306 before Modulo39 at 1307.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna39", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1304, 3, True))
        ' Block 40: 1331 + 5 = 1336.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna40", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1336, 3, True))
        ' 1336 + 32 = 1368, which is also Quadro41 at 1363 plus 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna41", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1368, 3, True))
        ' 88 + 32 × 41 = 1400, taking 1400 to 1402.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna42", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1400, 3, True))
        ' 1427 + 5 = 1432, ending at 1434 before Modulo43 at 1435.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna43", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1432, 3, True))
        ' 88 + 32 × 43 = 1464, three past Riga44 at 1461.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna44", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1464, 3, True))
        ' 1491 + 5 = 1496, taking 1496 to 1498.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna45", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1496, 3, True))
        ' 88 + 32 × 45 = 1528, ending at 1530 before Modulo46 at 1531.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna46", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1528, 3, True))
        ' 1555 + 5 = 1560, taking 1560 to 1562.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna47", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1560, 3, True))
        ' 88 + 32 × 47 = 1592, three past Riga48 at 1589.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna48", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1592, 3, True))
        ' 1619 + 5 = 1624, ending at 1626 before Modulo49 at 1627.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna49", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1624, 3, True))
        ' Block 50: 1651 + 5 = 1656.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna50", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1656, 3, True))
        ' 1656 + 32 = 1688, which is also Quadro51 at 1683 plus 5.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna51", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1688, 3, True))
        ' 88 + 32 × 51 = 1720, taking 1720 to 1722.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna52", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1720, 3, True))
        ' 1747 + 5 = 1752, ending at 1754 before Modulo53 at 1755.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna53", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1752, 3, True))
        ' 88 + 32 × 53 = 1784, three past Riga54 at 1781.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna54", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1784, 3, True))
        ' 1811 + 5 = 1816, taking 1816 to 1818. Only Colonna56 at 1848 follows in this group.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna55", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1816, 3, True))
        ' Block 56: 1843 + 5 = 1848, taking 1848 to 1850.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Colonna56", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1848, 3, True))

        ' Modulo sits 8 characters into each block and is 5 characters long. Its start is 91 +
        ' 32 × (n − 1), so Modulo01 takes 91 to 95. It is the only Numerico field inside the
        ' blocks; the other five are declared Alfanumerico.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo01", InfoFieldV2.Tipo.Numerico, _
                                                                               91, 5, True))
        ' 91 + 32 = 123, which is 115 + 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo02", InfoFieldV2.Tipo.Numerico, _
                                                                               123, 5, True))
        ' 147 + 8 = 155, taking 155 to 159. TipoDato03 starts right after it, at 160. It is
        ' Numerico like Modulo01, even though its start literal is indented differently.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo03", InfoFieldV2.Tipo.Numerico, _
                                                                                 155, 5, True))
        ' 91 + 32 × 3 = 187, which is also Colonna04 at 184 plus 3.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo04", InfoFieldV2.Tipo.Numerico, _
                                                                                 187, 5, True))
        ' 211 + 8 = 219, ending at 223 before TipoDato05 at 224.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo05", InfoFieldV2.Tipo.Numerico, _
                                                                                 219, 5, True))
        ' 91 + 32 × 5 = 251, taking 251 to 255.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo06", InfoFieldV2.Tipo.Numerico, _
                                                                                251, 5, True))
        ' 275 + 8 = 283, ending at 287 before TipoDato07 at 288.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo07", InfoFieldV2.Tipo.Numerico, _
                                                                                283, 5, True))
        ' 91 + 32 × 7 = 315. Being 5 wide, it must end at 319 so that TipoDato08 at 320 stays
        ' clear.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo08", InfoFieldV2.Tipo.Numerico, _
                                                                                315, 5, True))
        ' 339 + 8 = 347, taking 347 to 351.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo09", InfoFieldV2.Tipo.Numerico, _
                                                                                347, 5, True))
        ' Block 10: 371 + 8 = 379.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo10", InfoFieldV2.Tipo.Numerico, _
                                                                                379, 5, True))
        ' 379 + 32 = 411, which is also Quadro11 at 403 plus 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo11", InfoFieldV2.Tipo.Numerico, _
                                                                                411, 5, True))
        ' 91 + 32 × 11 = 443, ending at 447 before TipoDato12 at 448.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo12", InfoFieldV2.Tipo.Numerico, _
                                                                                443, 5, True))
        ' 467 + 8 = 475, taking 475 to 479.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo13", InfoFieldV2.Tipo.Numerico, _
                                                                                475, 5, True))
        ' 91 + 32 × 13 = 507, three past Colonna14 at 504.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo14", InfoFieldV2.Tipo.Numerico, _
                                                                                507, 5, True))
        ' 531 + 8 = 539, ending at 543 before TipoDato15 at 544.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo15", InfoFieldV2.Tipo.Numerico, _
                                                                                539, 5, True))
        ' 91 + 32 × 15 = 571, taking 571 to 575.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo16", InfoFieldV2.Tipo.Numerico, _
                                                                                571, 5, True))
        ' 595 + 8 = 603, ending at 607 before TipoDato17 at 608.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo17", InfoFieldV2.Tipo.Numerico, _
                                                                                603, 5, True))
        ' 91 + 32 × 17 = 635, taking 635 to 639.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo18", InfoFieldV2.Tipo.Numerico, _
                                                                                635, 5, True))
        ' 659 + 8 = 667, ending at 671 before TipoDato19 at 672.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo19", InfoFieldV2.Tipo.Numerico, _
                                                                                667, 5, True))
        ' Block 20: 691 + 8 = 699.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo20", InfoFieldV2.Tipo.Numerico, _
                                                                                699, 5, True))
        ' 699 + 32 = 731, which is also Quadro21 at 723 plus 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo21", InfoFieldV2.Tipo.Numerico, _
                                                                                731, 5, True))
        ' 91 + 32 × 21 = 763, taking 763 to 767.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo22", InfoFieldV2.Tipo.Numerico, _
                                                                                763, 5, True))
        ' 787 + 8 = 795, ending at 799 before TipoDato23 at 800.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo23", InfoFieldV2.Tipo.Numerico, _
                                                                                795, 5, True))
        ' 91 + 32 × 23 = 827, three past Colonna24 at 824.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo24", InfoFieldV2.Tipo.Numerico, _
                                                                                827, 5, True))
        ' 851 + 8 = 859, taking 859 to 863.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo25", InfoFieldV2.Tipo.Numerico, _
                                                                                859, 5, True))
        ' 91 + 32 × 25 = 891, ending at 895 before TipoDato26 at 896.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo26", InfoFieldV2.Tipo.Numerico, _
                                                                                891, 5, True))
        ' 915 + 8 = 923, taking 923 to 927.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo27", InfoFieldV2.Tipo.Numerico, _
                                                                                923, 5, True))
        ' 91 + 32 × 27 = 955, ending at 959 before TipoDato28 at 960.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo28", InfoFieldV2.Tipo.Numerico, _
                                                                                955, 5, True))
        ' 979 + 8 = 987, taking 987 to 991.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo29", InfoFieldV2.Tipo.Numerico, _
                                                                                987, 5, True))
        ' Block 30: 1011 + 8 = 1019.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo30", InfoFieldV2.Tipo.Numerico, _
                                                                                1019, 5, True))
        ' 1019 + 32 = 1051, which is also Quadro31 at 1043 plus 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo31", InfoFieldV2.Tipo.Numerico, _
                                                                                1051, 5, True))
        ' 91 + 32 × 31 = 1083, ending at 1087 before TipoDato32 at 1088.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo32", InfoFieldV2.Tipo.Numerico, _
                                                                                1083, 5, True))
        ' 1107 + 8 = 1115, taking 1115 to 1119.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo33", InfoFieldV2.Tipo.Numerico, _
                                                                                1115, 5, True))
        ' 91 + 32 × 33 = 1147, three past Colonna34 at 1144.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo34", InfoFieldV2.Tipo.Numerico, _
                                                                                1147, 5, True))
        ' 1171 + 8 = 1179, ending at 1183 before TipoDato35 at 1184.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo35", InfoFieldV2.Tipo.Numerico, _
                                                                                1179, 5, True))
        ' 91 + 32 × 35 = 1211, taking 1211 to 1215.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo36", InfoFieldV2.Tipo.Numerico, _
                                                                                1211, 5, True))
        ' 1235 + 8 = 1243, ending at 1247 before TipoDato37 at 1248.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo37", InfoFieldV2.Tipo.Numerico, _
                                                                                1243, 5, True))
        ' 91 + 32 × 37 = 1275, taking 1275 to 1279.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo38", InfoFieldV2.Tipo.Numerico, _
                                                                                1275, 5, True))
        ' 1299 + 8 = 1307, ending at 1311 before TipoDato39 at 1312.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo39", InfoFieldV2.Tipo.Numerico, _
                                                                                1307, 5, True))
        ' Block 40: 1331 + 8 = 1339.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo40", InfoFieldV2.Tipo.Numerico, _
                                                                                1339, 5, True))
        ' 1339 + 32 = 1371, which is also Quadro41 at 1363 plus 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo41", InfoFieldV2.Tipo.Numerico, _
                                                                                1371, 5, True))
        ' 91 + 32 × 41 = 1403, taking 1403 to 1407.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo42", InfoFieldV2.Tipo.Numerico, _
                                                                                1403, 5, True))
        ' 1427 + 8 = 1435, ending at 1439 before TipoDato43 at 1440.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo43", InfoFieldV2.Tipo.Numerico, _
                                                                                1435, 5, True))
        ' 91 + 32 × 43 = 1467, three past Colonna44 at 1464.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo44", InfoFieldV2.Tipo.Numerico, _
                                                                                1467, 5, True))
        ' 1491 + 8 = 1499, taking 1499 to 1503.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo45", InfoFieldV2.Tipo.Numerico, _
                                                                                1499, 5, True))
        ' 91 + 32 × 45 = 1531, ending at 1535 before TipoDato46 at 1536.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo46", InfoFieldV2.Tipo.Numerico, _
                                                                                1531, 5, True))
        ' 1555 + 8 = 1563, taking 1563 to 1567.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo47", InfoFieldV2.Tipo.Numerico, _
                                                                                1563, 5, True))
        ' 91 + 32 × 47 = 1595, ending at 1599 before TipoDato48 at 1600.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo48", InfoFieldV2.Tipo.Numerico, _
                                                                                1595, 5, True))
        ' 1619 + 8 = 1627, taking 1627 to 1631.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo49", InfoFieldV2.Tipo.Numerico, _
                                                                                1627, 5, True))
        ' Block 50: 1651 + 8 = 1659.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo50", InfoFieldV2.Tipo.Numerico, _
                                                                                1659, 5, True))
        ' 1659 + 32 = 1691, which is also Quadro51 at 1683 plus 8.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo51", InfoFieldV2.Tipo.Numerico, _
                                                                                1691, 5, True))
        ' 91 + 32 × 51 = 1723, ending at 1727 before TipoDato52 at 1728.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo52", InfoFieldV2.Tipo.Numerico, _
                                                                                1723, 5, True))
        ' 1747 + 8 = 1755, taking 1755 to 1759.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo53", InfoFieldV2.Tipo.Numerico, _
                                                                                1755, 5, True))
        ' 91 + 32 × 53 = 1787, three past Colonna54 at 1784.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo54", InfoFieldV2.Tipo.Numerico, _
                                                                                1787, 5, True))
        ' 1811 + 8 = 1819, ending at 1823 before TipoDato55 at 1824.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo55", InfoFieldV2.Tipo.Numerico, _
                                                                                1819, 5, True))
        ' Block 56: 1843 + 8 = 1851, taking 1851 to 1855.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("Modulo56", InfoFieldV2.Tipo.Numerico, _
                                                                                1851, 5, True))

        ' TipoDato is the single character 13 positions into each block, right after Modulo
        ' ends (91 + 5 = 96). Its start is 96 + 32 × (n − 1).
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato01", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               96, 1, True))
        ' 96 + 32 = 128, which is 115 + 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato02", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               128, 1, True))
        ' 147 + 13 = 160. Its one character lies between Modulo03, which ends at 159, and
        ' ValoreContabile03 at 161.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato03", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                 160, 1, True))
        ' 96 + 32 × 3 = 192, directly after Modulo04, which runs from 187 to 191.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato04", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                 192, 1, True))
        ' 211 + 13 = 224, one before ValoreContabile05 at 225.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato05", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                 224, 1, True))
        ' 96 + 32 × 5 = 256, following Modulo06, which ends at 255.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato06", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                256, 1, True))
        ' 275 + 13 = 288, one before ValoreContabile07 at 289.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato07", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                288, 1, True))
        ' 96 + 32 × 7 = 320. Being one wide, any other start would overlap either Modulo08 (315 to
        ' 319) or ValoreContabile08 at 321.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato08", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                320, 1, True))
        ' 339 + 13 = 352, one before ValoreContabile09 at 353.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato09", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                352, 1, True))
        ' Block 10: 371 + 13 = 384.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato10", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                384, 1, True))
        ' 384 + 32 = 416, which is also Quadro11 at 403 plus 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato11", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                416, 1, True))
        ' 96 + 32 × 11 = 448, following Modulo12, which ends at 447.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato12", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                448, 1, True))
        ' 467 + 13 = 480, one before ValoreContabile13 at 481.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato13", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                480, 1, True))
        ' 96 + 32 × 13 = 512, following Modulo14, which runs from 507 to 511.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato14", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                512, 1, True))
        ' 531 + 13 = 544, one before ValoreContabile15 at 545.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato15", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                544, 1, True))
        ' 96 + 32 × 15 = 576, following Modulo16, which ends at 575.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato16", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                576, 1, True))
        ' 595 + 13 = 608, one before ValoreContabile17 at 609.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato17", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                608, 1, True))
        ' 96 + 32 × 17 = 640, following Modulo18, which ends at 639.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato18", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                640, 1, True))
        ' 659 + 13 = 672, one before ValoreContabile19 at 673.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato19", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                672, 1, True))
        ' Block 20: 691 + 13 = 704.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato20", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                704, 1, True))
        ' 704 + 32 = 736, which is also Quadro21 at 723 plus 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato21", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                736, 1, True))
        ' 96 + 32 × 21 = 768, following Modulo22, which ends at 767.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato22", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                768, 1, True))
        ' 787 + 13 = 800, one before ValoreContabile23 at 801.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato23", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                800, 1, True))
        ' 96 + 32 × 23 = 832, following Modulo24, which runs from 827 to 831.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato24", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                832, 1, True))
        ' 851 + 13 = 864, one before ValoreContabile25 at 865.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato25", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                864, 1, True))
        ' 96 + 32 × 25 = 896, following Modulo26, which ends at 895.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato26", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                896, 1, True))
        ' 915 + 13 = 928, one before ValoreContabile27 at 929.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato27", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                928, 1, True))
        ' 96 + 32 × 27 = 960, following Modulo28, which ends at 959.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato28", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                960, 1, True))
        ' 979 + 13 = 992, one before ValoreContabile29 at 993.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato29", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                992, 1, True))
        ' Block 30: 1011 + 13 = 1024.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato30", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1024, 1, True))
        ' 1024 + 32 = 1056, which is also Quadro31 at 1043 plus 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato31", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1056, 1, True))
        ' 96 + 32 × 31 = 1088, following Modulo32, which ends at 1087.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato32", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1088, 1, True))
        ' 1107 + 13 = 1120, one before ValoreContabile33 at 1121.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato33", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1120, 1, True))
        ' 96 + 32 × 33 = 1152, following Modulo34, which runs from 1147 to 1151.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato34", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1152, 1, True))
        ' 1171 + 13 = 1184, one before ValoreContabile35 at 1185.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato35", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1184, 1, True))
        ' 96 + 32 × 35 = 1216, following Modulo36, which ends at 1215.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato36", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1216, 1, True))
        ' 1235 + 13 = 1248, one before ValoreContabile37 at 1249.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato37", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1248, 1, True))
        ' 96 + 32 × 37 = 1280, following Modulo38, which ends at 1279.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato38", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1280, 1, True))
        ' 1299 + 13 = 1312, one before ValoreContabile39 at 1313.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato39", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1312, 1, True))
        ' Block 40: 1331 + 13 = 1344.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato40", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1344, 1, True))
        ' 1344 + 32 = 1376, which is also Quadro41 at 1363 plus 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato41", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1376, 1, True))
        ' 96 + 32 × 41 = 1408, following Modulo42, which ends at 1407.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato42", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1408, 1, True))
        ' 1427 + 13 = 1440, one before ValoreContabile43 at 1441.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato43", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1440, 1, True))
        ' 96 + 32 × 43 = 1472, following Modulo44, which runs from 1467 to 1471.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato44", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1472, 1, True))
        ' 1491 + 13 = 1504, one before ValoreContabile45 at 1505.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato45", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1504, 1, True))
        ' 96 + 32 × 45 = 1536, following Modulo46, which ends at 1535.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato46", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1536, 1, True))
        ' 1555 + 13 = 1568, one before ValoreContabile47 at 1569.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato47", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1568, 1, True))
        ' 96 + 32 × 47 = 1600, following Modulo48, which ends at 1599.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato48", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1600, 1, True))
        ' 1619 + 13 = 1632, one before ValoreContabile49 at 1633.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato49", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1632, 1, True))
        ' Block 50: 1651 + 13 = 1664.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato50", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1664, 1, True))
        ' 1664 + 32 = 1696, which is also Quadro51 at 1683 plus 13.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato51", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1696, 1, True))
        ' 96 + 32 × 51 = 1728, following Modulo52, which ends at 1727.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato52", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1728, 1, True))
        ' 1747 + 13 = 1760, one before ValoreContabile53 at 1761.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato53", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1760, 1, True))
        ' 96 + 32 × 53 = 1792, following Modulo54, which runs from 1787 to 1791.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato54", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1792, 1, True))
        ' 1811 + 13 = 1824, one before ValoreContabile55 at 1825.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato55", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1824, 1, True))
        ' Block 56: 1843 + 13 = 1856.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("TipoDato56", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1856, 1, True))

        ' ValoreContabile fills the last 18 characters of each block, starting 14 positions
        ' in. Its start is 97 + 32 × (n − 1), so ValoreContabile01 takes 97 to 114. 97 + 18 =
        ' 115 is exactly where Quadro02 begins, so the blocks have no gaps between them. It is
        ' declared Alfanumerico, unlike Modulo in the same block.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile01", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                97, 18, True))
        ' 97 + 32 = 129, which is 115 + 14. It ends at 146, just before Quadro03 at 147.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile02", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                129, 18, True))
        ' 147 + 14 = 161, taking 161 to 178. It ends at 178, one before Quadro04 at 179, which
        ' closes block 3.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile03", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                161, 18, True))
        ' 97 + 32 × 3 = 193, ending at 210 before Quadro05 at 211.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile04", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                193, 18, True))
        ' 211 + 14 = 225. 225 + 18 = 243 is exactly where Quadro06 starts.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile05", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                225, 18, True))
        ' 97 + 32 × 5 = 257, taking 257 to 274.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile06", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                257, 18, True))
        ' 275 + 14 = 289, ending at 306 before Quadro08 at 307.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile07", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                289, 18, True))
        ' 97 + 32 × 7 = 321. Its 18 characters run to 338, so Quadro09 at 339 follows with no gap.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile08", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                321, 18, True))
        ' 339 + 14 = 353. It ends at 370, right before the block-10 start at 371.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile09", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                353, 18, True))
        ' Block 10: 371 + 14 = 385, ending at 402 before Quadro11 at 403.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile10", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                385, 18, True))
        ' 385 + 32 = 417. It ends at 434, before Quadro12 at 435.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile11", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                417, 18, True))
        ' 97 + 32 × 11 = 449, taking 449 to 466.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile12", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                449, 18, True))
        ' 467 + 14 = 481, ending at 498 before Quadro14 at 499.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile13", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                481, 18, True))
        ' 97 + 32 × 13 = 513. 513 + 18 = 531 is where block 15 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile14", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                513, 18, True))
        ' 531 + 14 = 545, taking 545 to 562.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile15", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                545, 18, True))
        ' 97 + 32 × 15 = 577, ending at 594 before Quadro17 at 595.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile16", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                577, 18, True))
        ' 595 + 14 = 609, taking 609 to 626.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile17", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                609, 18, True))
        ' 97 + 32 × 17 = 641, ending at 658 before Quadro19 at 659.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile18", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                641, 18, True))
        ' 659 + 14 = 673. 673 + 18 = 691 is where block 20 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile19", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                673, 18, True))
        ' Block 20: 691 + 14 = 705, ending at 722 before Quadro21 at 723.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile20", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                705, 18, True))
        ' 705 + 32 = 737. It ends at 754, before Quadro22 at 755.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile21", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                737, 18, True))
        ' 97 + 32 × 21 = 769, taking 769 to 786.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile22", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                769, 18, True))
        ' 787 + 14 = 801, ending at 818 before Quadro24 at 819.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile23", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                801, 18, True))
        ' 97 + 32 × 23 = 833. 833 + 18 = 851 is where block 25 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile24", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                833, 18, True))
        ' 851 + 14 = 865, taking 865 to 882.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile25", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                865, 18, True))
        ' 97 + 32 × 25 = 897, ending at 914 before Quadro27 at 915.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile26", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                897, 18, True))
        ' 915 + 14 = 929, taking 929 to 946.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile27", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                929, 18, True))
        ' 97 + 32 × 27 = 961, ending at 978 before Quadro29 at 979.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile28", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                961, 18, True))
        ' 979 + 14 = 993. 993 + 18 = 1011 is where block 30 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile29", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                993, 18, True))
        ' Block 30: 1011 + 14 = 1025, ending at 1042 before Quadro31 at 1043.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile30", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1025, 18, True))
        ' 1025 + 32 = 1057. It ends at 1074, before Quadro32 at 1075.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile31", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1057, 18, True))
        ' 97 + 32 × 31 = 1089, taking 1089 to 1106.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile32", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1089, 18, True))
        ' 1107 + 14 = 1121, ending at 1138 before Quadro34 at 1139.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile33", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1121, 18, True))
        ' 97 + 32 × 33 = 1153. 1153 + 18 = 1171 is where block 35 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile34", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1153, 18, True))
        ' 1171 + 14 = 1185, taking 1185 to 1202.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile35", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1185, 18, True))
        ' 97 + 32 × 35 = 1217, ending at 1234 before Quadro37 at 1235.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile36", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1217, 18, True))
        ' 1235 + 14 = 1249, taking 1249 to 1266.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile37", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1249, 18, True))
        ' 97 + 32 × 37 = 1281, ending at 1298 before Quadro39 at 1299.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile38", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1281, 18, True))
        ' 1299 + 14 = 1313. 1313 + 18 = 1331 is where block 40 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile39", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1313, 18, True))
        ' Block 40: 1331 + 14 = 1345, ending at 1362 before Quadro41 at 1363.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile40", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1345, 18, True))
        ' 1345 + 32 = 1377. It ends at 1394, before Quadro42 at 1395. The shallower indentation of
        ' the start literal does not change its value.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile41", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1377, 18, True))
        ' 97 + 32 × 41 = 1409, taking 1409 to 1426.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile42", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1409, 18, True))
        ' 1427 + 14 = 1441, ending at 1458 before Quadro44 at 1459.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile43", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1441, 18, True))
        ' 97 + 32 × 43 = 1473. 1473 + 18 = 1491 is where block 45 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile44", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1473, 18, True))
        ' 1491 + 14 = 1505, taking 1505 to 1522.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile45", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1505, 18, True))
        ' 97 + 32 × 45 = 1537, ending at 1554 before Quadro47 at 1555.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile46", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1537, 18, True))
        ' 1555 + 14 = 1569, taking 1569 to 1586.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile47", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1569, 18, True))
        ' 97 + 32 × 47 = 1601, ending at 1618 before Quadro49 at 1619.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile48", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1601, 18, True))
        ' 1619 + 14 = 1633. 1633 + 18 = 1651 is where block 50 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile49", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1633, 18, True))
        ' Block 50: 1651 + 14 = 1665, ending at 1682 before Quadro51 at 1683.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile50", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1665, 18, True))
        ' 1665 + 32 = 1697. It ends at 1714, before Quadro52 at 1715.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile51", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1697, 18, True))
        ' 97 + 32 × 51 = 1729, taking 1729 to 1746.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile52", InfoFieldV2.Tipo.Alfanumerico, _
                                                                               1729, 18, True))
        ' 1747 + 14 = 1761, ending at 1778 before Quadro54 at 1779.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile53", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1761, 18, True))
        ' 97 + 32 × 53 = 1793. 1793 + 18 = 1811 is where block 55 begins.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile54", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1793, 18, True))
        ' 1811 + 14 = 1825, taking 1825 to 1842. The final block starts next, at 1843.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile55", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1825, 18, True))
        ' This is the last field in the record: 1843 + 14 = 1857, taking 1857 to 1874. 1857 +
        ' 18 = 1875 is the full record length this layout needs. A line must have at least
        ' 1875 characters for every field, this one included, to be read in full. It is also
        ' the last of the 348 entries, so anything that reads fields by their index in the
        ' collection depends on the grouped order of the Add calls above.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Add(New InfoFieldV2("ValoreContabile56", InfoFieldV2.Tipo.Alfanumerico, _
                                                                                1857, 18, True))
    End Sub
End Class
