' Builds the positional layout of a fixed-width totals record as InfoFieldV2 entries, stored in
' the Tracciato_RECORD_T_RecordTotali collection. That collection belongs to the partial
' DichiarazioniRedditiAnalitiche class; this file only fills it and never declares or reads it.
' The single method runs straight through, with no branches, loops or parameters, so its result
' depends only on the literals and on RE_NUMERO_QUADRI. Code that turns record text into values,
' or values into record text, through this collection needs
' InizializzaTracciato_T_RecordTotali2012 to have run first, and only once per collection, because
' the entries accumulate. The layout has a header of twelve described fields and a body of 48
' identical 32-character groups, all measured on one position scale that starts at 0.
Imports GALLAREX.Utility.FontCambridge30
Imports ICSharpCode
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Fills Tracciato_RECORD_T_RecordTotali with the field layout of the totals record: nine
    ''' leading fields, three more from position 71, then 48 repeating groups of six fields each,
    ''' 300 entries in all. Each entry gives a name, a type, a start position and a length, and the
    ''' remaining constructor arguments are the same on every line. Nothing here clears the list
    ''' first, so a second call appends a second full set of entries unless the collection itself
    ''' refuses them. Entries are added by field kind (all Quadro fields, then all Riga fields, and
    ''' so on), not in record order, so list order does not follow position and only the start value
    ''' places each field.
    ''' </summary>
    Public Sub InizializzaTracciato_T_RecordTotali2012()

        ' Start positions count from 0, and a field covers start to start plus length, exclusive.
        ' TipoRecord covers 0 to 2, so ProgressivoRecord starts at 3. Every start is a literal
        ' rather than being derived from the field before it. Moving or resizing one field means
        ' checking the starts that follow it by hand.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Seven numeric positions, 3 to 9, so the progressive number can reach 9,999,999.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The start comes from RE_NUMERO_QUADRI, not from a literal. ProgressivoRecord ends at 10
        ' and CodiceAmbito begins at 15, so this five-character field fits exactly between them
        ' only when that constant yields 10. Changing the constant moves this field and also
        ' resizes AnnoNumeroRuolo, which takes its length from the same constant.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, RE_NUMERO_QUADRI, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three numeric positions, 15 to 17. AnnoNumeroRuolo starts right after it, at 18.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The length also comes from RE_NUMERO_QUADRI. CodiceAmbito ends at 18 and
        ' NumeroRecordFrontespizioRuolo starts at 28, a gap of 10 positions. This field fills that
        ' gap exactly only when the constant yields 10. A larger value would run into the next
        ' field, and a smaller one would leave positions before 28 that no entry describes.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The four NumeroRecord fields are seven numeric positions each, laid end to end at 28,
        ' 35, 42 and 49, each start being the previous one plus 7. Each count can reach 9,999,999.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("NumeroRecordFrontespizioRuolo", InfoFieldV2.Tipo.Numerico, 28, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 35, which is the start of NumeroRecordFrontespizioRuolo (28) plus its length
        ' (7), and covers 35 to 41. If the list was empty before the call, this is the seventh
        ' entry added, so it sits at index 6.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("NumeroRecordAnagraficaDebitore", InfoFieldV2.Tipo.Numerico, 35, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 42 to 48, and its end at 49 is exactly where NumeroRecordDatiCartellaSpeciale
        ' begins. Moving this start on its own, without shifting the fields on either side, would
        ' make two entries claim the same positions. Nothing in this method checks for such
        ' overlaps.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("NumeroRecordDatiAnagraficiUlterioreDestinatario", InfoFieldV2.Tipo.Numerico, 42, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field runs from 49 to 55 and ends at 56. No entry in this list describes positions
        ' 56 to 70; the next described field starts at 71.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("NumeroRecordDatiCartellaSpeciale", InfoFieldV2.Tipo.Numerico, 49, 7, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' The second header block runs from 71 to 81 without gaps: TipoModello2 takes one position
        ' (71), ProgressivoDichiarazione2 nine (72 to 80) and TipoRecord2 one (81). The first
        ' repeating group begins right after it, at 82.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Nine numeric positions, 72 to 80, so values up to 999,999,999.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Single character at 81. Quadro01 starts at 82 and depends on this field ending there.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoRecord2", InfoFieldV2.Tipo.Alfanumerico, 81, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Each of the 48 repeating groups is 32 characters wide: Quadro 2, Riga 3, Colonna 3,
        ' Modulo 5, TipoDato 1 and ValoreContabile 18. Group n starts at 82 + 32 × (n − 1). For
        ' group 10 that is 82 + 288 = 370, which is where Quadro10 begins. Within a group the
        ' offsets are +0 for Quadro, +2 for Riga, +5 for Colonna, +8 for Modulo, +13 for TipoDato
        ' and +14 for ValoreContabile. Every start in the six blocks below follows this formula,
        ' and no start is computed from another. Changing the width of one field kind therefore
        ' means rewriting the starts of that kind and of every later kind, in all 48 groups.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro01", InfoFieldV2.Tipo.Alfanumerico, 82, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Second group, at 82 + 32 × 1 = 114. That is the first position after ValoreContabile01,
        ' which runs from 96 for 18 positions. With an empty list beforehand, Quadro01 is at index
        ' 12 and this entry at index 13, so Quadro n sits at index 11 + n.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro02", InfoFieldV2.Tipo.Alfanumerico, 114, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Third group: 82 + 32 × 2 = 146. Names are padded to two digits, so code that finds a
        ' field by building its name must write this group as Quadro03. A name such as Quadro3
        ' matches none of the entries added here.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro03", InfoFieldV2.Tipo.Alfanumerico, 146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Fourth group: 82 + 96 = 178. The field covers 178 and 179, and Riga04 picks up at 180,
        ' two positions further on, because every Quadro is two characters wide.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro04", InfoFieldV2.Tipo.Alfanumerico, 178, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each Quadro start is 32 above the previous one: 178 + 32 = 210. The six kinds are
        ' declared in separate runs, so adding a group means adding one line to each of the six
        ' runs rather than one block of six lines.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro05", InfoFieldV2.Tipo.Alfanumerico, 210, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro06", InfoFieldV2.Tipo.Alfanumerico, 242, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Seventh group: 82 + 32 × 6 = 274. The field covers 274 and 275. ValoreContabile06, which
        ' ends at 274, sits directly before it.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro07", InfoFieldV2.Tipo.Alfanumerico, 274, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro08", InfoFieldV2.Tipo.Alfanumerico, 306, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro09", InfoFieldV2.Tipo.Alfanumerico, 338, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro10", InfoFieldV2.Tipo.Alfanumerico, 370, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro11", InfoFieldV2.Tipo.Alfanumerico, 402, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twelfth group: 82 + 32 × 11 = 434. If the list was empty before the call, this entry
        ' lands at index 23 (11 + 12).
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro12", InfoFieldV2.Tipo.Alfanumerico, 434, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro13", InfoFieldV2.Tipo.Alfanumerico, 466, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Fourteenth group: 82 + 416 = 498. The Quadro value is declared alphanumeric, so its two
        ' characters are not limited to digits the way the numeric fields are.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro14", InfoFieldV2.Tipo.Alfanumerico, 498, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro15", InfoFieldV2.Tipo.Alfanumerico, 530, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro16", InfoFieldV2.Tipo.Alfanumerico, 562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro17", InfoFieldV2.Tipo.Alfanumerico, 594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Eighteenth group: 82 + 32 × 17 = 626. Every start here is 82 plus a multiple of 32, so
        ' each Quadro start is an even number. A start found off that pattern is the quickest sign
        ' of a shifted entry.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro18", InfoFieldV2.Tipo.Alfanumerico, 626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro19", InfoFieldV2.Tipo.Alfanumerico, 658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro20", InfoFieldV2.Tipo.Alfanumerico, 690, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro21", InfoFieldV2.Tipo.Alfanumerico, 722, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro22", InfoFieldV2.Tipo.Alfanumerico, 754, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro23", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 24 closes the first half of the body. Groups 1 to 24 cover 82 to 849, which is 24
        ' × 32 = 768 positions, so this Quadro starts at 850 − 32 = 818.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro24", InfoFieldV2.Tipo.Alfanumerico, 818, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 25 opens the second half of the body at 850. Groups 25 to 48 cover 850 to 1617,
        ' which is again 768 positions.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro25", InfoFieldV2.Tipo.Alfanumerico, 850, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro26", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro27", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro28", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro29", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' From group 30 onward the starts pass 1000: 82 + 32 × 29 = 1010. The method still stores
        ' them as plain literals, so a consumer that limits positions to three digits would not
        ' reach this far.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro30", InfoFieldV2.Tipo.Alfanumerico, 1010, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro31", InfoFieldV2.Tipo.Alfanumerico, 1042, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 32: 82 + 32 × 31 = 1074. The field covers 1074 and 1075, and Riga32 follows at
        ' 1076.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro32", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro33", InfoFieldV2.Tipo.Alfanumerico, 1106, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro34", InfoFieldV2.Tipo.Alfanumerico, 1138, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro35", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro36", InfoFieldV2.Tipo.Alfanumerico, 1202, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro37", InfoFieldV2.Tipo.Alfanumerico, 1234, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro38", InfoFieldV2.Tipo.Alfanumerico, 1266, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro39", InfoFieldV2.Tipo.Alfanumerico, 1298, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 82 + 32 × 39 = 82 + 1248 = 1330. With an empty list beforehand, the index is
        ' 11 + 40 = 51.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro40", InfoFieldV2.Tipo.Alfanumerico, 1330, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro41", InfoFieldV2.Tipo.Alfanumerico, 1362, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro42", InfoFieldV2.Tipo.Alfanumerico, 1394, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro43", InfoFieldV2.Tipo.Alfanumerico, 1426, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 44: 82 + 32 × 43 = 1458. Only four Quadro entries remain after this one, and each
        ' is 32 further on.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro44", InfoFieldV2.Tipo.Alfanumerico, 1458, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro45", InfoFieldV2.Tipo.Alfanumerico, 1490, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro46", InfoFieldV2.Tipo.Alfanumerico, 1522, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 47: 82 + 32 × 46 = 1554. The field covers 1554 and 1555. The Quadro run ends with
        ' Quadro48, the entry after this one, at index 59 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro47", InfoFieldV2.Tipo.Alfanumerico, 1554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last group starts at 82 + 32 × 47 = 1586. Its ValoreContabile48 ends the record as
        ' described here, at 1618.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Quadro48", InfoFieldV2.Tipo.Alfanumerico, 1586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Riga starts 2 positions into each group, right after the two-character Quadro: 84 for
        ' group 1 and 84 + 32 × 47 = 1588 for group 48. It is declared alphanumeric, unlike Modulo
        ' in the same group.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga01", InfoFieldV2.Tipo.Alfanumerico, 84, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga02 starts at 116, which is Quadro02's start of 114 plus its two characters. Riga01
        ' is at index 60 when the list started empty, so Riga n sits at index 59 + n, exactly 48
        ' after Quadro n.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga02", InfoFieldV2.Tipo.Alfanumerico, 116, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 3: 146 + 2 = 148. The field covers 148 to 150, and Colonna03 starts at 151.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga03", InfoFieldV2.Tipo.Alfanumerico, 148, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga04", InfoFieldV2.Tipo.Alfanumerico, 180, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 5: 210 + 2 = 212. Riga is alphanumeric, so a three-character row code is kept as
        ' text rather than converted to a number.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga05", InfoFieldV2.Tipo.Alfanumerico, 212, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga06", InfoFieldV2.Tipo.Alfanumerico, 244, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga07", InfoFieldV2.Tipo.Alfanumerico, 276, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga08", InfoFieldV2.Tipo.Alfanumerico, 308, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga09", InfoFieldV2.Tipo.Alfanumerico, 340, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 370 + 2 = 372, ending at 375, which is where Colonna10 begins.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga10", InfoFieldV2.Tipo.Alfanumerico, 372, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga11", InfoFieldV2.Tipo.Alfanumerico, 404, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga12", InfoFieldV2.Tipo.Alfanumerico, 436, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga13", InfoFieldV2.Tipo.Alfanumerico, 468, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 14: 82 + 32 × 13 + 2 = 498 + 2 = 500. The field covers 500 to 502.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga14", InfoFieldV2.Tipo.Alfanumerico, 500, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga15", InfoFieldV2.Tipo.Alfanumerico, 532, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga16", InfoFieldV2.Tipo.Alfanumerico, 564, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga17", InfoFieldV2.Tipo.Alfanumerico, 596, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga18", InfoFieldV2.Tipo.Alfanumerico, 628, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga19", InfoFieldV2.Tipo.Alfanumerico, 660, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 20: 82 + 608 + 2 = 692. With an empty list beforehand, the index is 59 + 20 = 79.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga20", InfoFieldV2.Tipo.Alfanumerico, 692, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga21", InfoFieldV2.Tipo.Alfanumerico, 724, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga22", InfoFieldV2.Tipo.Alfanumerico, 756, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga23", InfoFieldV2.Tipo.Alfanumerico, 788, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 24: 818 + 2 = 820. This is the last Riga in the first half of the body.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga24", InfoFieldV2.Tipo.Alfanumerico, 820, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga25", InfoFieldV2.Tipo.Alfanumerico, 852, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga26", InfoFieldV2.Tipo.Alfanumerico, 884, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga27", InfoFieldV2.Tipo.Alfanumerico, 916, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga28", InfoFieldV2.Tipo.Alfanumerico, 948, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga29", InfoFieldV2.Tipo.Alfanumerico, 980, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 1010 + 2 = 1012. The field covers 1012 to 1014.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga30", InfoFieldV2.Tipo.Alfanumerico, 1012, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga31", InfoFieldV2.Tipo.Alfanumerico, 1044, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga32", InfoFieldV2.Tipo.Alfanumerico, 1076, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga33", InfoFieldV2.Tipo.Alfanumerico, 1108, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga34", InfoFieldV2.Tipo.Alfanumerico, 1140, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 35: 82 + 32 × 34 + 2 = 82 + 1088 + 2 = 1172.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga35", InfoFieldV2.Tipo.Alfanumerico, 1172, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga36", InfoFieldV2.Tipo.Alfanumerico, 1204, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga37", InfoFieldV2.Tipo.Alfanumerico, 1236, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga38", InfoFieldV2.Tipo.Alfanumerico, 1268, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga39", InfoFieldV2.Tipo.Alfanumerico, 1300, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 1330 + 2 = 1332. The index is 99 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga40", InfoFieldV2.Tipo.Alfanumerico, 1332, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga41", InfoFieldV2.Tipo.Alfanumerico, 1364, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga42", InfoFieldV2.Tipo.Alfanumerico, 1396, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga43", InfoFieldV2.Tipo.Alfanumerico, 1428, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga44", InfoFieldV2.Tipo.Alfanumerico, 1460, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 45: 82 + 1408 + 2 = 1492. The field covers 1492 to 1494, ahead of Colonna45 at
        ' 1495.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga45", InfoFieldV2.Tipo.Alfanumerico, 1492, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga46", InfoFieldV2.Tipo.Alfanumerico, 1524, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga47", InfoFieldV2.Tipo.Alfanumerico, 1556, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Riga: 1586 + 2 = 1588, covering 1588 to 1590. Colonna48 starts at 1591, right after
        ' it. With an empty list beforehand, this closes the Riga run at index 107.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Riga48", InfoFieldV2.Tipo.Alfanumerico, 1588, 3, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Colonna starts 5 positions into each group, after Quadro and Riga: 87 for group 1 and
        ' 1591 for group 48. Like Riga it is three characters wide and alphanumeric.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna01", InfoFieldV2.Tipo.Alfanumerico, 87, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna02 starts at 119, right after Riga02 ends (116 + 3). Colonna01 is at index 108 on
        ' an empty list, so Colonna n sits at index 107 + n.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna02", InfoFieldV2.Tipo.Alfanumerico, 119, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna03", InfoFieldV2.Tipo.Alfanumerico, 151, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 4: 82 + 96 + 5 = 183. The field covers 183 to 185, and Modulo04 starts at 186.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna04", InfoFieldV2.Tipo.Alfanumerico, 183, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna05", InfoFieldV2.Tipo.Alfanumerico, 215, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna06", InfoFieldV2.Tipo.Alfanumerico, 247, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 7: 82 + 192 + 5 = 279. Colonna is alphanumeric like Riga, so the pair is stored as
        ' six characters of text between Quadro and Modulo.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna07", InfoFieldV2.Tipo.Alfanumerico, 279, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna08", InfoFieldV2.Tipo.Alfanumerico, 311, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna09", InfoFieldV2.Tipo.Alfanumerico, 343, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 370 + 5 = 375. The index is 117 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna10", InfoFieldV2.Tipo.Alfanumerico, 375, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna11", InfoFieldV2.Tipo.Alfanumerico, 407, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna12", InfoFieldV2.Tipo.Alfanumerico, 439, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna13", InfoFieldV2.Tipo.Alfanumerico, 471, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna14", InfoFieldV2.Tipo.Alfanumerico, 503, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna15", InfoFieldV2.Tipo.Alfanumerico, 535, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 16: 82 + 32 × 15 + 5 = 82 + 480 + 5 = 567.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna16", InfoFieldV2.Tipo.Alfanumerico, 567, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna17", InfoFieldV2.Tipo.Alfanumerico, 599, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna18", InfoFieldV2.Tipo.Alfanumerico, 631, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna19", InfoFieldV2.Tipo.Alfanumerico, 663, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna20", InfoFieldV2.Tipo.Alfanumerico, 695, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna21", InfoFieldV2.Tipo.Alfanumerico, 727, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 22: 82 + 672 + 5 = 759. The field covers 759 to 761.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna22", InfoFieldV2.Tipo.Alfanumerico, 759, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna23", InfoFieldV2.Tipo.Alfanumerico, 791, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna24", InfoFieldV2.Tipo.Alfanumerico, 823, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna25", InfoFieldV2.Tipo.Alfanumerico, 855, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna26", InfoFieldV2.Tipo.Alfanumerico, 887, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna27", InfoFieldV2.Tipo.Alfanumerico, 919, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 28: 82 + 864 + 5 = 951. This group is in the second half of the body, which starts
        ' at 850.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna28", InfoFieldV2.Tipo.Alfanumerico, 951, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna29", InfoFieldV2.Tipo.Alfanumerico, 983, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna30", InfoFieldV2.Tipo.Alfanumerico, 1015, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna31", InfoFieldV2.Tipo.Alfanumerico, 1047, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna32", InfoFieldV2.Tipo.Alfanumerico, 1079, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna33", InfoFieldV2.Tipo.Alfanumerico, 1111, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 34: 82 + 1056 + 5 = 1143. The field covers 1143 to 1145.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna34", InfoFieldV2.Tipo.Alfanumerico, 1143, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna35", InfoFieldV2.Tipo.Alfanumerico, 1175, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna36", InfoFieldV2.Tipo.Alfanumerico, 1207, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna37", InfoFieldV2.Tipo.Alfanumerico, 1239, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna38", InfoFieldV2.Tipo.Alfanumerico, 1271, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna39", InfoFieldV2.Tipo.Alfanumerico, 1303, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 1330 + 5 = 1335. The index is 147 on an empty starting list.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna40", InfoFieldV2.Tipo.Alfanumerico, 1335, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna41", InfoFieldV2.Tipo.Alfanumerico, 1367, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna42", InfoFieldV2.Tipo.Alfanumerico, 1399, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna43", InfoFieldV2.Tipo.Alfanumerico, 1431, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna44", InfoFieldV2.Tipo.Alfanumerico, 1463, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna45", InfoFieldV2.Tipo.Alfanumerico, 1495, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 46: 82 + 1440 + 5 = 1527. The field covers 1527 to 1529, and Modulo46 starts at
        ' 1530.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna46", InfoFieldV2.Tipo.Alfanumerico, 1527, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna47", InfoFieldV2.Tipo.Alfanumerico, 1559, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Colonna: 1586 + 5 = 1591, covering 1591 to 1593. It ends the Colonna run at index
        ' 155 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Colonna48", InfoFieldV2.Tipo.Alfanumerico, 1591, 3, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Modulo starts 8 positions into each group: 90 for group 1, 82 + 32 × 47 + 8 = 1594 for
        ' group 48. It is the only five-character field in a group and is declared numeric, so it
        ' holds up to 99,999.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo01", InfoFieldV2.Tipo.Numerico, 90, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo02 starts at 122, the end of Colonna02 (119 + 3). Modulo01 is at index 156 on an
        ' empty list, so Modulo n sits at index 155 + n.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo02", InfoFieldV2.Tipo.Numerico, 122, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo03", InfoFieldV2.Tipo.Numerico, 154, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 4: 82 + 96 + 8 = 186. The field covers 186 to 190, five positions, so the largest
        ' value it can hold is 99,999.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo04", InfoFieldV2.Tipo.Numerico, 186, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo05", InfoFieldV2.Tipo.Numerico, 218, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo06", InfoFieldV2.Tipo.Numerico, 250, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo07", InfoFieldV2.Tipo.Numerico, 282, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 8: 82 + 224 + 8 = 314. Being numeric, this field does not share the text handling
        ' of the Riga and Colonna fields that come before it in the same group.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo08", InfoFieldV2.Tipo.Numerico, 314, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo09", InfoFieldV2.Tipo.Numerico, 346, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo10", InfoFieldV2.Tipo.Numerico, 378, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo11", InfoFieldV2.Tipo.Numerico, 410, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo12", InfoFieldV2.Tipo.Numerico, 442, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo13", InfoFieldV2.Tipo.Numerico, 474, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 14: 82 + 416 + 8 = 506. The field covers 506 to 510.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo14", InfoFieldV2.Tipo.Numerico, 506, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo15", InfoFieldV2.Tipo.Numerico, 538, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo16", InfoFieldV2.Tipo.Numerico, 570, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo17", InfoFieldV2.Tipo.Numerico, 602, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo18", InfoFieldV2.Tipo.Numerico, 634, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo19", InfoFieldV2.Tipo.Numerico, 666, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 20: 82 + 608 + 8 = 698. The index is 175 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo20", InfoFieldV2.Tipo.Numerico, 698, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo21", InfoFieldV2.Tipo.Numerico, 730, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo22", InfoFieldV2.Tipo.Numerico, 762, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo23", InfoFieldV2.Tipo.Numerico, 794, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo24", InfoFieldV2.Tipo.Numerico, 826, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo25", InfoFieldV2.Tipo.Numerico, 858, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 26: 82 + 800 + 8 = 890. The field covers 890 to 894, and TipoDato26 starts at 895.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo26", InfoFieldV2.Tipo.Numerico, 890, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo27", InfoFieldV2.Tipo.Numerico, 922, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo28", InfoFieldV2.Tipo.Numerico, 954, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo29", InfoFieldV2.Tipo.Numerico, 986, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo30", InfoFieldV2.Tipo.Numerico, 1018, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo31", InfoFieldV2.Tipo.Numerico, 1050, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 32: 82 + 992 + 8 = 1082. This is the widest field ahead of ValoreContabile in each
        ' group.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo32", InfoFieldV2.Tipo.Numerico, 1082, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo33", InfoFieldV2.Tipo.Numerico, 1114, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo34", InfoFieldV2.Tipo.Numerico, 1146, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo35", InfoFieldV2.Tipo.Numerico, 1178, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo36", InfoFieldV2.Tipo.Numerico, 1210, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo37", InfoFieldV2.Tipo.Numerico, 1242, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 38: 82 + 1184 + 8 = 1274. The field covers 1274 to 1278.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo38", InfoFieldV2.Tipo.Numerico, 1274, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo39", InfoFieldV2.Tipo.Numerico, 1306, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo40", InfoFieldV2.Tipo.Numerico, 1338, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo41", InfoFieldV2.Tipo.Numerico, 1370, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo42", InfoFieldV2.Tipo.Numerico, 1402, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo43", InfoFieldV2.Tipo.Numerico, 1434, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 44: 82 + 1376 + 8 = 1466. The index is 199 on an empty starting list.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo44", InfoFieldV2.Tipo.Numerico, 1466, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo45", InfoFieldV2.Tipo.Numerico, 1498, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo46", InfoFieldV2.Tipo.Numerico, 1530, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo47", InfoFieldV2.Tipo.Numerico, 1562, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Modulo: 1586 + 8 = 1594, covering 1594 to 1598. TipoDato48 takes 1599. It ends the
        ' Modulo run at index 203 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("Modulo48", InfoFieldV2.Tipo.Numerico, 1594, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' TipoDato is one alphanumeric character at offset 13 in each group: 95 for group 1 and
        ' 1599 for group 48. It sits directly before the 18-character ValoreContabile of the same
        ' group.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato01", InfoFieldV2.Tipo.Alfanumerico, 95, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato02 sits at 127, directly after Modulo02 (122 + 5). TipoDato01 is at index 204 on
        ' an empty list, so TipoDato n sits at index 203 + n.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato02", InfoFieldV2.Tipo.Alfanumerico, 127, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato03", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato04", InfoFieldV2.Tipo.Alfanumerico, 191, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 5: 82 + 128 + 13 = 223. It is a single character, so any code value placed here
        ' must be exactly one character long.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato05", InfoFieldV2.Tipo.Alfanumerico, 223, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato06", InfoFieldV2.Tipo.Alfanumerico, 255, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato07", InfoFieldV2.Tipo.Alfanumerico, 287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato08", InfoFieldV2.Tipo.Alfanumerico, 319, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato09", InfoFieldV2.Tipo.Alfanumerico, 351, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 370 + 13 = 383. ValoreContabile10 starts at 384, the next position.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato10", InfoFieldV2.Tipo.Alfanumerico, 383, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato11", InfoFieldV2.Tipo.Alfanumerico, 415, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato12", InfoFieldV2.Tipo.Alfanumerico, 447, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato13", InfoFieldV2.Tipo.Alfanumerico, 479, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato14", InfoFieldV2.Tipo.Alfanumerico, 511, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 15: 82 + 448 + 13 = 543. The index is 218 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato15", InfoFieldV2.Tipo.Alfanumerico, 543, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato16", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato17", InfoFieldV2.Tipo.Alfanumerico, 607, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato18", InfoFieldV2.Tipo.Alfanumerico, 639, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato19", InfoFieldV2.Tipo.Alfanumerico, 671, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 20: 82 + 608 + 13 = 703.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato20", InfoFieldV2.Tipo.Alfanumerico, 703, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato21", InfoFieldV2.Tipo.Alfanumerico, 735, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato22", InfoFieldV2.Tipo.Alfanumerico, 767, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato23", InfoFieldV2.Tipo.Alfanumerico, 799, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato24", InfoFieldV2.Tipo.Alfanumerico, 831, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 25: 850 + 13 = 863. This is the first TipoDato in the second half of the body.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato25", InfoFieldV2.Tipo.Alfanumerico, 863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato26", InfoFieldV2.Tipo.Alfanumerico, 895, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato27", InfoFieldV2.Tipo.Alfanumerico, 927, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato28", InfoFieldV2.Tipo.Alfanumerico, 959, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato29", InfoFieldV2.Tipo.Alfanumerico, 991, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 1010 + 13 = 1023. The index is 233 on an empty starting list.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato30", InfoFieldV2.Tipo.Alfanumerico, 1023, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato31", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato32", InfoFieldV2.Tipo.Alfanumerico, 1087, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato33", InfoFieldV2.Tipo.Alfanumerico, 1119, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato34", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 35: 1170 + 13 = 1183.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato35", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato36", InfoFieldV2.Tipo.Alfanumerico, 1215, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato37", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato38", InfoFieldV2.Tipo.Alfanumerico, 1279, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato39", InfoFieldV2.Tipo.Alfanumerico, 1311, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 1330 + 13 = 1343. ValoreContabile40 follows at 1344.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato40", InfoFieldV2.Tipo.Alfanumerico, 1343, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato41", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato42", InfoFieldV2.Tipo.Alfanumerico, 1407, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato43", InfoFieldV2.Tipo.Alfanumerico, 1439, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato44", InfoFieldV2.Tipo.Alfanumerico, 1471, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 45: 82 + 1408 + 13 = 1503.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato45", InfoFieldV2.Tipo.Alfanumerico, 1503, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato46", InfoFieldV2.Tipo.Alfanumerico, 1535, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato47", InfoFieldV2.Tipo.Alfanumerico, 1567, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last TipoDato: 1586 + 13 = 1599. It ends the TipoDato run at index 251 if the list
        ' started empty, and the 48 ValoreContabile entries take indexes 252 to 299.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("TipoDato48", InfoFieldV2.Tipo.Alfanumerico, 1599, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' ValoreContabile takes the last 18 positions of each group, at offset 14. For group 1
        ' that is 96 to 113, and its end at 114 is exactly where Quadro02 begins, so the groups
        ' sit end to end with no filler. Eighteen numeric positions hold at most
        ' 999,999,999,999,999,999. That still fits in a signed 64-bit integer, whose largest value
        ' is about 9.22 × 10^18.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile01", InfoFieldV2.Tipo.Numerico, 96, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile02 starts at 128, right after TipoDato02 at 127. It ends at 146, which is
        ' where Quadro03 starts. ValoreContabile n sits at index 251 + n on an empty starting
        ' list.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile02", InfoFieldV2.Tipo.Numerico, 128, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile03", InfoFieldV2.Tipo.Numerico, 160, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile04", InfoFieldV2.Tipo.Numerico, 192, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile05", InfoFieldV2.Tipo.Numerico, 224, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 6: 242 + 14 = 256. The field ends at 274, exactly where Quadro07 begins.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile06", InfoFieldV2.Tipo.Numerico, 256, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile07", InfoFieldV2.Tipo.Numerico, 288, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile08", InfoFieldV2.Tipo.Numerico, 320, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile09", InfoFieldV2.Tipo.Numerico, 352, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 370 + 14 = 384. The field ends at 402, the start of Quadro11.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile10", InfoFieldV2.Tipo.Numerico, 384, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile11", InfoFieldV2.Tipo.Numerico, 416, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile12", InfoFieldV2.Tipo.Numerico, 448, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile13", InfoFieldV2.Tipo.Numerico, 480, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile14", InfoFieldV2.Tipo.Numerico, 512, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile15", InfoFieldV2.Tipo.Numerico, 544, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 16: 562 + 14 = 576, covering 576 to 593. Quadro17 starts at 594.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile16", InfoFieldV2.Tipo.Numerico, 576, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile17", InfoFieldV2.Tipo.Numerico, 608, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile18", InfoFieldV2.Tipo.Numerico, 640, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile19", InfoFieldV2.Tipo.Numerico, 672, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile20", InfoFieldV2.Tipo.Numerico, 704, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile21", InfoFieldV2.Tipo.Numerico, 736, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 22: 754 + 14 = 768. The field ends at 786, the start of Quadro23.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile22", InfoFieldV2.Tipo.Numerico, 768, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile23", InfoFieldV2.Tipo.Numerico, 800, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile24", InfoFieldV2.Tipo.Numerico, 832, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile25", InfoFieldV2.Tipo.Numerico, 864, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile26", InfoFieldV2.Tipo.Numerico, 896, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile27", InfoFieldV2.Tipo.Numerico, 928, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 28: 946 + 14 = 960, covering 960 to 977. Quadro29 starts at 978.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile28", InfoFieldV2.Tipo.Numerico, 960, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile29", InfoFieldV2.Tipo.Numerico, 992, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile30", InfoFieldV2.Tipo.Numerico, 1024, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile31", InfoFieldV2.Tipo.Numerico, 1056, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile32", InfoFieldV2.Tipo.Numerico, 1088, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile33", InfoFieldV2.Tipo.Numerico, 1120, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 34: 1138 + 14 = 1152. The field ends at 1170, the start of Quadro35.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile34", InfoFieldV2.Tipo.Numerico, 1152, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile35", InfoFieldV2.Tipo.Numerico, 1184, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile36", InfoFieldV2.Tipo.Numerico, 1216, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile37", InfoFieldV2.Tipo.Numerico, 1248, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile38", InfoFieldV2.Tipo.Numerico, 1280, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile39", InfoFieldV2.Tipo.Numerico, 1312, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 1330 + 14 = 1344. The field ends at 1362, the start of Quadro41. The index is
        ' 291 if the list started empty.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile40", InfoFieldV2.Tipo.Numerico, 1344, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile41", InfoFieldV2.Tipo.Numerico, 1376, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile42", InfoFieldV2.Tipo.Numerico, 1408, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile43", InfoFieldV2.Tipo.Numerico, 1440, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 44: 1458 + 14 = 1472, covering 1472 to 1489. Quadro45 starts at 1490.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile44", InfoFieldV2.Tipo.Numerico, 1472, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile45", InfoFieldV2.Tipo.Numerico, 1504, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile46", InfoFieldV2.Tipo.Numerico, 1536, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 47: 1554 + 14 = 1568, covering 1568 to 1585. The end at 1586 is where Quadro48
        ' starts. This is the second-to-last entry, at index 298 on an empty starting list.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile47", InfoFieldV2.Tipo.Numerico, 1568, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last field of the layout: 1600 + 18 = 1618, the end of the described record. A field
        ' appended after it would start at 1618.
        Tracciato_RECORD_T_RecordTotali.Add(New InfoFieldV2("ValoreContabile48", InfoFieldV2.Tipo.Numerico, 1600, 18, True, Nothing, "", Nothing, "", True, "", Nothing))


    End Sub

End Class
