' Describes a fixed-width text record as a list of InfoFieldV2 descriptors, each giving a field
' name, a numeric or alphanumeric kind, a start offset and a length. The only routine,
' InizializzaTracciato_V_DettagliContabiliIVA2012, writes into the shared list
' Tracciato_RECORD_V_DettagliContabiliIVA of the partial class DichiarazioniRedditiAnalitiche and
' returns nothing, so callers read the layout back from that list. The record is an 82-character
' header followed by a repeated area in which every block has the same shape and width. The fields
' of each block carry the block number as a two-digit name suffix.
#Region "Imports"

Imports System.IO
Imports Etl.Graph
Imports AccertaTu.Data
Imports Etl.Core
Imports Comunicazioni

Imports RecuperoDati.SharedLibrary
Imports System.Xml.XPath


#End Region

Partial Public Class DichiarazioniRedditiAnalitiche

#Region " Tracciato_V_DettagliContabiliIVA"
    ''' <summary>
    ''' Fills Tracciato_RECORD_V_DettagliContabiliIVA with the layout of this record: 11 header
    ''' fields, then 56 blocks of 6 fields each, 347 entries in all. Offsets count from 0, since the
    ''' first field starts at 0, and every field is placed by its own offset and length. Nothing is
    ''' cleared first, so each call appends a full set to whatever the list already holds. Entries
    ''' are added by kind (all sections, then all lines, and so on), so the order of the Add calls
    ''' is not the order of the fields in the record.
    ''' </summary>
    Public Sub InizializzaTracciato_V_DettagliContabiliIVA2012()


        ''Aggiunta campi per superamento bug mancanza campi nel FROM nella view di interrogazione view_tracciato_record per la
        ''generazione del file di T.P.!!!!!!
        ''17-12-2012
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The header fields follow each other without gaps: 0 + 8 = 8, 8 + 3 = 11, 11 + 1 = 12, 12
        ' + 9 = 21. The progressive counters are numeric, and the codes and identifiers are
        ' alphanumeric. Changing any length here moves every later offset.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello fills position 11 alone. TipoModello2 at 71 has the same width and kind but
        ' is a separate entry, so changing one of them leaves the other untouched and the two can
        ' drift apart.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ProgressivoDichiarazione covers positions 12 through 20. It is the last header field
        ' placed by a literal offset before TipoRecord, and ProgressivoDichiarazione2 at 72
        ' repeats its numeric kind and its width of 9.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' ProgressivoDichiarazione ends at 12 + 9 = 21 and the next field starts at 22. This
        ' one-character field fills that gap only when INDICE_CARETTERE_ID_TRACCIATO is 21. Its
        ' offset comes from that constant, not from a literal, so the constant and this layout
        ' have to agree.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 22 + 8 = 30, 30 + 25 = 55 and 55 + 16 = 71, so these three fields follow each other
        ' without gaps.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' IdentificativoTelematicoDichiarazione is the widest header field, 25 characters covering
        ' 30 through 54. Shortening it without moving CodiceFiscaleDichiarante from 55 would leave
        ' positions that no descriptor covers. Lengthening it would make the two fields share
        ' positions.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This is the only entry in the layout that passes False as the fifth argument; every
        ' other entry passes True. Keep the difference when copying this line as a template.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        ' These three repeat the widths of TipoModello, ProgressivoDichiarazione and TipoRecord
        ' (1, 9, 1) at 71, 72 and 81. They end at 82, where the first block begins. The trailing 2
        ' keeps their names distinct from the header fields of the same shape.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ProgressivoDichiarazione2 covers 72 through 80, so 72 + 9 = 81 is exactly the offset
        ' given to TipoRecord2 on the next line.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Unlike TipoRecord, TipoRecord2 is placed by the literal 81, so a change to
        ' INDICE_CARETTERE_ID_TRACCIATO moves only the first of the two. Its end, 81 + 1 = 82, is
        ' the fixed start of the repeated block area.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoRecord2", InfoFieldV2.Tipo.Alfanumerico, 81, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Quadro01 opens block 1 at 82. A block holds six fields of widths 2, 3, 3, 5, 1 and 18,
        ' which add up to 32. The section field of block NN therefore sits at 82 + 32 × (NN − 1),
        ' and each later QuadroNN is 32 past the one before it.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro01", InfoFieldV2.Tipo.Alfanumerico, 82, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro02 sits at 114 = 82 + 32. The 30 positions from 84 to 113 belong to the other five
        ' fields of block 1, which are appended much later in this method, after all 56 section
        ' fields.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro02", InfoFieldV2.Tipo.Alfanumerico, 114, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro03", InfoFieldV2.Tipo.Alfanumerico, 146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro04", InfoFieldV2.Tipo.Alfanumerico, 178, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Going the other way, a position p inside the block area belongs to block (p − 82) \ 32 +
        ' 1, and (p − 82) Mod 32 gives its place in that block. For p = 215, 133 \ 32 = 4 gives
        ' block 5 and 133 Mod 32 = 5 gives the column code, which matches Colonna05 at 215.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro05", InfoFieldV2.Tipo.Alfanumerico, 210, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro06", InfoFieldV2.Tipo.Alfanumerico, 242, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro07 sits at 274 = 82 + 32 × 6 (192). The offsets in this group grow by 32 from line
        ' to line, so a mistyped value shows up as a step of some other size between two
        ' neighbours.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro07", InfoFieldV2.Tipo.Alfanumerico, 274, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro08", InfoFieldV2.Tipo.Alfanumerico, 306, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro09", InfoFieldV2.Tipo.Alfanumerico, 338, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro10 sits at 370 = 82 + 32 × 9. If the list is empty when the method starts, the 11
        ' header entries take indexes 0 to 10, so QuadroNN lands at index 10 + NN and Quadro10 is
        ' index 20.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro10", InfoFieldV2.Tipo.Alfanumerico, 370, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro11", InfoFieldV2.Tipo.Alfanumerico, 402, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro12", InfoFieldV2.Tipo.Alfanumerico, 434, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro13", InfoFieldV2.Tipo.Alfanumerico, 466, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro14", InfoFieldV2.Tipo.Alfanumerico, 498, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro15 sits at 530 = 82 + 32 × 14. Every section field is alphanumeric and 2 wide.
        ' Within the block area, only the group a field belongs to changes its kind or width,
        ' never its block number.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro15", InfoFieldV2.Tipo.Alfanumerico, 530, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro16", InfoFieldV2.Tipo.Alfanumerico, 562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro17", InfoFieldV2.Tipo.Alfanumerico, 594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro18", InfoFieldV2.Tipo.Alfanumerico, 626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro19", InfoFieldV2.Tipo.Alfanumerico, 658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro20 sits at 690 = 82 + 32 × 19. Blocks 1 to 19 use 19 × 32 = 608 characters, and
        ' the whole area of 56 blocks takes 56 × 32 = 1792 characters, ending at 82 + 1792 = 1874.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro20", InfoFieldV2.Tipo.Alfanumerico, 690, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro21", InfoFieldV2.Tipo.Alfanumerico, 722, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro22 sits at 754 = 82 + 32 × 21 (672). Any two section offsets are apart by the
        ' difference of their block numbers times 32: Quadro22 minus Quadro02 is 754 − 114 = 640 =
        ' 20 × 32.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro22", InfoFieldV2.Tipo.Alfanumerico, 754, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro23", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro24", InfoFieldV2.Tipo.Alfanumerico, 818, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro25 sits at 850 = 82 + 32 × 24 (768). Inserting a field into a block would mean
        ' raising the 32-character stride and shifting the offset of every later section, line,
        ' column, module, flag and value entry, because each offset is a literal rather than a
        ' computed number.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro25", InfoFieldV2.Tipo.Alfanumerico, 850, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro26", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro27", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro28", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro29", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro30 sits at 1010 = 82 + 32 × 29. A quick check for any section offset is that
        ' subtracting 82 must leave a multiple of 32; here 928 = 29 × 32.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro30", InfoFieldV2.Tipo.Alfanumerico, 1010, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro31", InfoFieldV2.Tipo.Alfanumerico, 1042, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro32", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro33", InfoFieldV2.Tipo.Alfanumerico, 1106, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro34", InfoFieldV2.Tipo.Alfanumerico, 1138, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro35 sits at 1170 = 82 + 32 × 34 (1088). The Add calls for the six groups run in the
        ' same block order, 01 to 56, so the entry for a given block sits at the same distance
        ' from the start of each group in the list.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro35", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro36", InfoFieldV2.Tipo.Alfanumerico, 1202, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro37 sits at 1234 = 82 + 32 × 36 (1152). The line code of its block at 1236 is added
        ' 56 places later in the list, and the value at 1248 is added 280 places later, in the
        ' last group.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro37", InfoFieldV2.Tipo.Alfanumerico, 1234, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro38", InfoFieldV2.Tipo.Alfanumerico, 1266, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro39", InfoFieldV2.Tipo.Alfanumerico, 1298, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro40 sits at 1330 = 82 + 32 × 39 (1248). Its block runs from 1330 to 1361, and the
        ' next section starts at 1362, the offset given to Quadro41 on the next line.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro40", InfoFieldV2.Tipo.Alfanumerico, 1330, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro41", InfoFieldV2.Tipo.Alfanumerico, 1362, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro42", InfoFieldV2.Tipo.Alfanumerico, 1394, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro43", InfoFieldV2.Tipo.Alfanumerico, 1426, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro44", InfoFieldV2.Tipo.Alfanumerico, 1458, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro45 sits at 1490 = 82 + 32 × 44 (1408). Adding 2, 5, 8, 13 and 14 to this offset
        ' gives 1492, 1495, 1498, 1503 and 1504, which are exactly the offsets of Riga45,
        ' Colonna45, Modulo45, TipoDato45 and ValoreContabile45.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro45", InfoFieldV2.Tipo.Alfanumerico, 1490, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro46", InfoFieldV2.Tipo.Alfanumerico, 1522, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro47", InfoFieldV2.Tipo.Alfanumerico, 1554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro48", InfoFieldV2.Tipo.Alfanumerico, 1586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro50 sits at 1650 = 82 + 32 × 49 (1568). Each section entry passes the same
        ' arguments after the length as its neighbours; only the name and the offset change from
        ' line to line in this group.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro50", InfoFieldV2.Tipo.Alfanumerico, 1650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro51", InfoFieldV2.Tipo.Alfanumerico, 1682, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro52 sits at 1714 = 82 + 32 × 51 (1632). The highest section offset, 1842, belongs
        ' to block 56, and any higher offset in this group would put a block past the
        ' 1874-character end of the layout.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro52", InfoFieldV2.Tipo.Alfanumerico, 1714, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro53", InfoFieldV2.Tipo.Alfanumerico, 1746, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro54", InfoFieldV2.Tipo.Alfanumerico, 1778, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro55 sits at 1810 = 82 + 32 × 54 (1728). Its block ends at 1841, one position before
        ' Quadro56 at 1842.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro55", InfoFieldV2.Tipo.Alfanumerico, 1810, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro56 at 1842 opens the last block. A 57th block would have to start at 1874, right
        ' after ValoreContabile56.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro56", InfoFieldV2.Tipo.Alfanumerico, 1842, 2, True, Nothing, "", Nothing, "", True, "", Nothing))


        ' The line code starts 2 after the section start of the same block: 82 + 2 = 84 for block
        ' 1 and 1842 + 2 = 1844 for block 56. Only the two-digit suffix links each entry to the
        ' section of its block, so the suffix and the offset must point to the same block.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga01", InfoFieldV2.Tipo.Alfanumerico, 84, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga02 covers 116 through 118, so the column code of block 2 starts at 119 with no gap.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga02", InfoFieldV2.Tipo.Alfanumerico, 116, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga03", InfoFieldV2.Tipo.Alfanumerico, 148, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga04", InfoFieldV2.Tipo.Alfanumerico, 180, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga05", InfoFieldV2.Tipo.Alfanumerico, 212, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga06", InfoFieldV2.Tipo.Alfanumerico, 244, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga07 sits at 276 = Quadro07 (274) + 2. If the list starts empty, 11 header entries and
        ' 56 section entries come first, so RigaNN lands at index 66 + NN and Riga07 is index 73.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga07", InfoFieldV2.Tipo.Alfanumerico, 276, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga08", InfoFieldV2.Tipo.Alfanumerico, 308, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga09", InfoFieldV2.Tipo.Alfanumerico, 340, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga10", InfoFieldV2.Tipo.Alfanumerico, 372, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga11", InfoFieldV2.Tipo.Alfanumerico, 404, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga12 sits at 436 = 434 + 2. Since 436 − 82 = 354 = 11 × 32 + 2, the position formula
        ' also places it in block 12 at place 2 within the block.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga12", InfoFieldV2.Tipo.Alfanumerico, 436, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga13", InfoFieldV2.Tipo.Alfanumerico, 468, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga14", InfoFieldV2.Tipo.Alfanumerico, 500, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga15", InfoFieldV2.Tipo.Alfanumerico, 532, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga16", InfoFieldV2.Tipo.Alfanumerico, 564, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga17 sits at 596 = 594 + 2. All line codes are alphanumeric and 3 wide, the same width
        ' as the column codes that follow them.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga17", InfoFieldV2.Tipo.Alfanumerico, 596, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga18", InfoFieldV2.Tipo.Alfanumerico, 628, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga19", InfoFieldV2.Tipo.Alfanumerico, 660, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga20", InfoFieldV2.Tipo.Alfanumerico, 692, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga21", InfoFieldV2.Tipo.Alfanumerico, 724, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga22 sits at 756 = 754 + 2. The line entry for block NN comes exactly 56 entries after
        ' QuadroNN in the list, because both groups run from 01 to 56 without skips.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga22", InfoFieldV2.Tipo.Alfanumerico, 756, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga23", InfoFieldV2.Tipo.Alfanumerico, 788, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga24", InfoFieldV2.Tipo.Alfanumerico, 820, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga25", InfoFieldV2.Tipo.Alfanumerico, 852, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga26", InfoFieldV2.Tipo.Alfanumerico, 884, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga27 sits at 916 = 914 + 2. For a line offset, subtracting 84 must leave a multiple of
        ' 32; here 832 = 26 × 32. An offset that fails this check does not fit the group.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga27", InfoFieldV2.Tipo.Alfanumerico, 916, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga28", InfoFieldV2.Tipo.Alfanumerico, 948, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga29", InfoFieldV2.Tipo.Alfanumerico, 980, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga30", InfoFieldV2.Tipo.Alfanumerico, 1012, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga31", InfoFieldV2.Tipo.Alfanumerico, 1044, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga32", InfoFieldV2.Tipo.Alfanumerico, 1076, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga33", InfoFieldV2.Tipo.Alfanumerico, 1108, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga34", InfoFieldV2.Tipo.Alfanumerico, 1140, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga35", InfoFieldV2.Tipo.Alfanumerico, 1172, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga36", InfoFieldV2.Tipo.Alfanumerico, 1204, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga37 sits at 1236 = Quadro37 (1234) + 2. Its three positions, 1236 to 1238, end where
        ' Colonna37 starts at 1239.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga37", InfoFieldV2.Tipo.Alfanumerico, 1236, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga38", InfoFieldV2.Tipo.Alfanumerico, 1268, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga39", InfoFieldV2.Tipo.Alfanumerico, 1300, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga40", InfoFieldV2.Tipo.Alfanumerico, 1332, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga41", InfoFieldV2.Tipo.Alfanumerico, 1364, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga42 sits at 1396 = 1394 + 2. Since 1396 − 82 = 1314 = 41 × 32 + 2, the formula reads
        ' it as block 42, place 2.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga42", InfoFieldV2.Tipo.Alfanumerico, 1396, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga43", InfoFieldV2.Tipo.Alfanumerico, 1428, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga44", InfoFieldV2.Tipo.Alfanumerico, 1460, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga45", InfoFieldV2.Tipo.Alfanumerico, 1492, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga46", InfoFieldV2.Tipo.Alfanumerico, 1524, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga47 sits at 1556 = 1554 + 2. Because the groups are appended one after another, the
        ' 56 line entries fill a continuous run of the list between the last section entry and the
        ' first column entry.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga47", InfoFieldV2.Tipo.Alfanumerico, 1556, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga48", InfoFieldV2.Tipo.Alfanumerico, 1588, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga49", InfoFieldV2.Tipo.Alfanumerico, 1620, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga50", InfoFieldV2.Tipo.Alfanumerico, 1652, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga51", InfoFieldV2.Tipo.Alfanumerico, 1684, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga52", InfoFieldV2.Tipo.Alfanumerico, 1716, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga53", InfoFieldV2.Tipo.Alfanumerico, 1748, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga54", InfoFieldV2.Tipo.Alfanumerico, 1780, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga55 sits at 1812 = 1810 + 2. It is the last line code before block 56, whose own line
        ' code follows on the next statement.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga55", InfoFieldV2.Tipo.Alfanumerico, 1812, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Riga56 at 1844 = 1842 + 2 is the last line code and ends at 1847, where Colonna56
        ' starts.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga56", InfoFieldV2.Tipo.Alfanumerico, 1844, 3, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' The column code starts 5 after the section start (2 + 3): 87 for block 1 and 1847 for
        ' block 56. It ends exactly where the module field of the same block begins.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna01", InfoFieldV2.Tipo.Alfanumerico, 87, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna02 covers 119 through 121 and ends at 122. That is where Modulo02 starts and
        ' where the commented Pos list below records its second entry.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna02", InfoFieldV2.Tipo.Alfanumerico, 119, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna03", InfoFieldV2.Tipo.Alfanumerico, 151, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna04", InfoFieldV2.Tipo.Alfanumerico, 183, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna05", InfoFieldV2.Tipo.Alfanumerico, 215, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna06 sits at 247 = Quadro06 (242) + 5. With the list starting empty, 11 + 56 + 56 =
        ' 123 entries precede Colonna01, so ColonnaNN lands at index 122 + NN and Colonna06 is
        ' index 128.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna06", InfoFieldV2.Tipo.Alfanumerico, 247, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna07", InfoFieldV2.Tipo.Alfanumerico, 279, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna08", InfoFieldV2.Tipo.Alfanumerico, 311, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna09", InfoFieldV2.Tipo.Alfanumerico, 343, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna10", InfoFieldV2.Tipo.Alfanumerico, 375, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna11", InfoFieldV2.Tipo.Alfanumerico, 407, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna12", InfoFieldV2.Tipo.Alfanumerico, 439, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna13", InfoFieldV2.Tipo.Alfanumerico, 471, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna14", InfoFieldV2.Tipo.Alfanumerico, 503, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna15", InfoFieldV2.Tipo.Alfanumerico, 535, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna16 sits at 567 = 562 + 5. Since 567 − 82 = 485 = 15 × 32 + 5, the block formula
        ' reads it as block 16, place 5.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna16", InfoFieldV2.Tipo.Alfanumerico, 567, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna17", InfoFieldV2.Tipo.Alfanumerico, 599, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna18", InfoFieldV2.Tipo.Alfanumerico, 631, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna19", InfoFieldV2.Tipo.Alfanumerico, 663, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna20", InfoFieldV2.Tipo.Alfanumerico, 695, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna21 sits at 727 = 722 + 5. Since 727 − 82 = 645 = 20 × 32 + 5, it is place 5 of
        ' block 21.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna21", InfoFieldV2.Tipo.Alfanumerico, 727, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna22", InfoFieldV2.Tipo.Alfanumerico, 759, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna23", InfoFieldV2.Tipo.Alfanumerico, 791, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna24", InfoFieldV2.Tipo.Alfanumerico, 823, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna25", InfoFieldV2.Tipo.Alfanumerico, 855, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna26 sits at 887 = 882 + 5. Like the section and line codes, the column codes are
        ' alphanumeric; the module field is the only block member with a different kind.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna26", InfoFieldV2.Tipo.Alfanumerico, 887, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna27", InfoFieldV2.Tipo.Alfanumerico, 919, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna28", InfoFieldV2.Tipo.Alfanumerico, 951, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna29", InfoFieldV2.Tipo.Alfanumerico, 983, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna30", InfoFieldV2.Tipo.Alfanumerico, 1015, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna31 sits at 1047 = 1042 + 5 and spans 1047 to 1049. Modulo31 takes over at 1050,
        ' the value the commented Pos list gives for block 31.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna31", InfoFieldV2.Tipo.Alfanumerico, 1047, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna32", InfoFieldV2.Tipo.Alfanumerico, 1079, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna33", InfoFieldV2.Tipo.Alfanumerico, 1111, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna34", InfoFieldV2.Tipo.Alfanumerico, 1143, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna35", InfoFieldV2.Tipo.Alfanumerico, 1175, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna36 sits at 1207 = 1202 + 5 and spans 1207 to 1209. Modulo36 begins at 1210, which
        ' matches the Pos:1210 entry in the commented list.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna36", InfoFieldV2.Tipo.Alfanumerico, 1207, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna37", InfoFieldV2.Tipo.Alfanumerico, 1239, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna38", InfoFieldV2.Tipo.Alfanumerico, 1271, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna39", InfoFieldV2.Tipo.Alfanumerico, 1303, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna40", InfoFieldV2.Tipo.Alfanumerico, 1335, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna41", InfoFieldV2.Tipo.Alfanumerico, 1367, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna42", InfoFieldV2.Tipo.Alfanumerico, 1399, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna43", InfoFieldV2.Tipo.Alfanumerico, 1431, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna44", InfoFieldV2.Tipo.Alfanumerico, 1463, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna45", InfoFieldV2.Tipo.Alfanumerico, 1495, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna46 sits at 1527 = 1522 + 5. Subtracting 87 leaves 1440 = 45 × 32, a quick check
        ' when editing these rows.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna46", InfoFieldV2.Tipo.Alfanumerico, 1527, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna47", InfoFieldV2.Tipo.Alfanumerico, 1559, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna48", InfoFieldV2.Tipo.Alfanumerico, 1591, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna49", InfoFieldV2.Tipo.Alfanumerico, 1623, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna50", InfoFieldV2.Tipo.Alfanumerico, 1655, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna51", InfoFieldV2.Tipo.Alfanumerico, 1687, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna52", InfoFieldV2.Tipo.Alfanumerico, 1719, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna53", InfoFieldV2.Tipo.Alfanumerico, 1751, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna54", InfoFieldV2.Tipo.Alfanumerico, 1783, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna55 sits at 1815 = 1810 + 5. It is the last column code before the one for block
        ' 56.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna55", InfoFieldV2.Tipo.Alfanumerico, 1815, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Colonna56 at 1847 = 1842 + 5 ends at 1850, where Modulo56 starts.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna56", InfoFieldV2.Tipo.Alfanumerico, 1847, 3, True, Nothing, "", Nothing, "", True, "", Nothing))

        '9 N 5 B Pos: 90 Modulo (ora adattato a formattazione specificata variabile) N
        '9 16 5 N Pos:122 Modulo (ora adattato a formattazione specificata variabile) N
        '9 24 5 N Pos:154 Modulo (ora adattato a formattazione specificata variabile) N
        'Pos:186
        'Pos:218
        'Pos:250
        'Pos:282
        'Pos:314
        'Pos:346
        'Pos:378
        'Pos:410
        'Pos:442
        'Pos:474
        'Pos:506
        'Pos:538
        'Pos:570
        'Pos:602
        'Pos:634
        'Pos:666
        'Pos:698
        'Pos:730
        'Pos:762
        'Pos:794
        'Pos:826
        'Pos:858
        'Pos:890
        'Pos:922
        'Pos:954
        'Pos:986
        'Pos:1018
        'Pos:1050
        'Pos:1082
        'Pos:1114
        'Pos:1146
        'Pos:1178
        'Pos:1210
        'Pos:1242
        'Pos:1274
        'Pos:1306
        'Pos:1338
        'Pos:1370
        'Pos:1402
        'Pos:1434
        'Pos:1466
        'Pos:1498
        'Pos:1530
        'Pos:1562
        'Pos:1594
        'Pos:1626
        'Pos:1658
        'Pos:1690
        'Pos:1722
        'Pos:1754
        'Pos:1786
        'Pos:1818
        'Pos:1850

        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo01", InfoFieldV2.Tipo.Numerico, 90, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The module starts 8 after the section start (2 + 3 + 3): Modulo02 is at 114 + 8 = 122.
        ' It is the only numeric field inside a block and is 5 characters wide.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo02", InfoFieldV2.Tipo.Numerico, 122, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo03 sits at 154 = Quadro03 (146) + 8. The commented Pos list above holds 56 values
        ' from 90 to 1850, 32 apart, and they match the ModuloNN offsets in order. The list can
        ' therefore serve as a cross-check whenever one of these lines changes.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo03", InfoFieldV2.Tipo.Numerico, 154, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo04", InfoFieldV2.Tipo.Numerico, 186, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo05", InfoFieldV2.Tipo.Numerico, 218, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo06", InfoFieldV2.Tipo.Numerico, 250, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo07", InfoFieldV2.Tipo.Numerico, 282, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo08", InfoFieldV2.Tipo.Numerico, 314, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo09 sits at 346 = 338 + 8. If the list starts empty, the 11 header entries and
        ' three groups of 56 come first, 179 entries in all. ModuloNN then lands at index 178 +
        ' NN, so Modulo09 is index 187.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo09", InfoFieldV2.Tipo.Numerico, 346, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo10", InfoFieldV2.Tipo.Numerico, 378, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo11", InfoFieldV2.Tipo.Numerico, 410, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo12", InfoFieldV2.Tipo.Numerico, 442, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo13", InfoFieldV2.Tipo.Numerico, 474, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo14", InfoFieldV2.Tipo.Numerico, 506, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo15", InfoFieldV2.Tipo.Numerico, 538, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo16", InfoFieldV2.Tipo.Numerico, 570, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo17", InfoFieldV2.Tipo.Numerico, 602, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo18", InfoFieldV2.Tipo.Numerico, 634, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo19 sits at 666 = 658 + 8 and covers 666 to 670. TipoDato19 follows at 671.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo19", InfoFieldV2.Tipo.Numerico, 666, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo20", InfoFieldV2.Tipo.Numerico, 698, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo21", InfoFieldV2.Tipo.Numerico, 730, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo22", InfoFieldV2.Tipo.Numerico, 762, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo23", InfoFieldV2.Tipo.Numerico, 794, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo24 sits at 826 = 818 + 8. The value 826 is also the 24th entry of the commented
        ' Pos list, since 90 + 32 × 23 = 826.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo24", InfoFieldV2.Tipo.Numerico, 826, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo25", InfoFieldV2.Tipo.Numerico, 858, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo26", InfoFieldV2.Tipo.Numerico, 890, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo27", InfoFieldV2.Tipo.Numerico, 922, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo28", InfoFieldV2.Tipo.Numerico, 954, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo29 sits at 986 = 978 + 8. Apart from the four header counters, the 56 module
        ' entries are the only Numerico descriptors in the list, 60 out of 347.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo29", InfoFieldV2.Tipo.Numerico, 986, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo30", InfoFieldV2.Tipo.Numerico, 1018, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo31", InfoFieldV2.Tipo.Numerico, 1050, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo32", InfoFieldV2.Tipo.Numerico, 1082, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo33", InfoFieldV2.Tipo.Numerico, 1114, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo34", InfoFieldV2.Tipo.Numerico, 1146, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo35", InfoFieldV2.Tipo.Numerico, 1178, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo36", InfoFieldV2.Tipo.Numerico, 1210, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo37", InfoFieldV2.Tipo.Numerico, 1242, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo38", InfoFieldV2.Tipo.Numerico, 1274, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo39 sits at 1306 = 1298 + 8. Since 1306 − 82 = 1224 = 38 × 32 + 8, the formula
        ' places it in block 39 at place 8.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo39", InfoFieldV2.Tipo.Numerico, 1306, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo40", InfoFieldV2.Tipo.Numerico, 1338, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo41", InfoFieldV2.Tipo.Numerico, 1370, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo42", InfoFieldV2.Tipo.Numerico, 1402, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo43", InfoFieldV2.Tipo.Numerico, 1434, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo44 sits at 1466 = 1458 + 8 and covers 1466 to 1470. TipoDato44 starts at 1471.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo44", InfoFieldV2.Tipo.Numerico, 1466, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo45", InfoFieldV2.Tipo.Numerico, 1498, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo46", InfoFieldV2.Tipo.Numerico, 1530, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo47", InfoFieldV2.Tipo.Numerico, 1562, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo48", InfoFieldV2.Tipo.Numerico, 1594, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo49 sits at 1626 = 1618 + 8. At 5 characters, the module is the second-widest block
        ' field after the 18-character value.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo49", InfoFieldV2.Tipo.Numerico, 1626, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo50", InfoFieldV2.Tipo.Numerico, 1658, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo51", InfoFieldV2.Tipo.Numerico, 1690, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo52", InfoFieldV2.Tipo.Numerico, 1722, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo53", InfoFieldV2.Tipo.Numerico, 1754, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo54", InfoFieldV2.Tipo.Numerico, 1786, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo55 sits at 1818 = 1810 + 8. The same number is the second-to-last value in the
        ' commented Pos list.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo55", InfoFieldV2.Tipo.Numerico, 1818, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Modulo56 at 1850 = 1842 + 8 ends at 1855, where TipoDato56 starts.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo56", InfoFieldV2.Tipo.Numerico, 1850, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' The data type flag starts 13 after the section start (2 + 3 + 3 + 5): TipoDato02 is at
        ' 114 + 13 = 127. It is a single character placed directly before the 18-character value.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato01", InfoFieldV2.Tipo.Alfanumerico, 95, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato02 fills the single position 127, between Modulo02 (122 to 126) and
        ' ValoreContabile02, which starts at 128.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato02", InfoFieldV2.Tipo.Alfanumerico, 127, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato03", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato04", InfoFieldV2.Tipo.Alfanumerico, 191, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato05", InfoFieldV2.Tipo.Alfanumerico, 223, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato06", InfoFieldV2.Tipo.Alfanumerico, 255, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato07", InfoFieldV2.Tipo.Alfanumerico, 287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato08", InfoFieldV2.Tipo.Alfanumerico, 319, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato09 sits at 351 = Quadro09 (338) + 13. If the list starts empty, 11 + 4 × 56 =
        ' 235 entries precede TipoDato01, so TipoDatoNN lands at index 234 + NN and TipoDato09 is
        ' index 243.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato09", InfoFieldV2.Tipo.Alfanumerico, 351, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato10", InfoFieldV2.Tipo.Alfanumerico, 383, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato11", InfoFieldV2.Tipo.Alfanumerico, 415, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato12", InfoFieldV2.Tipo.Alfanumerico, 447, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato13", InfoFieldV2.Tipo.Alfanumerico, 479, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato14", InfoFieldV2.Tipo.Alfanumerico, 511, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato15", InfoFieldV2.Tipo.Alfanumerico, 543, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato16", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato17", InfoFieldV2.Tipo.Alfanumerico, 607, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato18", InfoFieldV2.Tipo.Alfanumerico, 639, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato19 sits at 671 = 658 + 13. Since 671 − 82 = 589 = 18 × 32 + 13, the block
        ' formula reads it as block 19, place 13.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato19", InfoFieldV2.Tipo.Alfanumerico, 671, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato20", InfoFieldV2.Tipo.Alfanumerico, 703, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato21", InfoFieldV2.Tipo.Alfanumerico, 735, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato22", InfoFieldV2.Tipo.Alfanumerico, 767, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato23", InfoFieldV2.Tipo.Alfanumerico, 799, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato24 sits at 831 = 818 + 13, one position after Modulo24's last position, 830.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato24", InfoFieldV2.Tipo.Alfanumerico, 831, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato25", InfoFieldV2.Tipo.Alfanumerico, 863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato26", InfoFieldV2.Tipo.Alfanumerico, 895, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato27", InfoFieldV2.Tipo.Alfanumerico, 927, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato28", InfoFieldV2.Tipo.Alfanumerico, 959, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato29 sits at 991 = 978 + 13. Widening this one-character field would mean moving
        ' every value offset and every later block start as well.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato29", InfoFieldV2.Tipo.Alfanumerico, 991, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato30", InfoFieldV2.Tipo.Alfanumerico, 1023, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato31", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato32", InfoFieldV2.Tipo.Alfanumerico, 1087, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato33", InfoFieldV2.Tipo.Alfanumerico, 1119, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato34", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato35", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato36", InfoFieldV2.Tipo.Alfanumerico, 1215, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato37", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato38", InfoFieldV2.Tipo.Alfanumerico, 1279, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato39 sits at 1311 = 1298 + 13, right after Modulo39's last position, 1310 (1306 +
        ' 5 − 1).
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato39", InfoFieldV2.Tipo.Alfanumerico, 1311, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato40", InfoFieldV2.Tipo.Alfanumerico, 1343, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato41", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato42", InfoFieldV2.Tipo.Alfanumerico, 1407, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato43", InfoFieldV2.Tipo.Alfanumerico, 1439, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato44", InfoFieldV2.Tipo.Alfanumerico, 1471, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato45", InfoFieldV2.Tipo.Alfanumerico, 1503, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato46", InfoFieldV2.Tipo.Alfanumerico, 1535, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato47", InfoFieldV2.Tipo.Alfanumerico, 1567, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato48", InfoFieldV2.Tipo.Alfanumerico, 1599, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato49 sits at 1631 = 1618 + 13. All flag entries are alphanumeric and exactly one
        ' character wide.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato49", InfoFieldV2.Tipo.Alfanumerico, 1631, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato50", InfoFieldV2.Tipo.Alfanumerico, 1663, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato51", InfoFieldV2.Tipo.Alfanumerico, 1695, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato52", InfoFieldV2.Tipo.Alfanumerico, 1727, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato53", InfoFieldV2.Tipo.Alfanumerico, 1759, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato54", InfoFieldV2.Tipo.Alfanumerico, 1791, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato55 sits at 1823 = 1810 + 13, directly before ValoreContabile55 at 1824.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato55", InfoFieldV2.Tipo.Alfanumerico, 1823, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoDato56 at 1855 = 1842 + 13 is followed at once by ValoreContabile56 at 1856.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato56", InfoFieldV2.Tipo.Alfanumerico, 1855, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        '11 96 18 N N
        '11 128 18 N N
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile01", InfoFieldV2.Tipo.Alfanumerico, 96, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The value starts 14 after the section start and runs 18 characters up to the next block.
        ' ValoreContabile02 covers 128 to 145, and 146 is Quadro03. It is declared alphanumeric,
        ' like every block field except the module.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile02", InfoFieldV2.Tipo.Alfanumerico, 128, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile03 sits at 160 = Quadro03 (146) + 14 and covers 160 to 177. Since 178 is
        ' Quadro04, no position lies between one block's value and the next block's section.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile03", InfoFieldV2.Tipo.Alfanumerico, 160, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile04", InfoFieldV2.Tipo.Alfanumerico, 192, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile05", InfoFieldV2.Tipo.Alfanumerico, 224, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile06 sits at 256 = 242 + 14. The value entries are the last group appended:
        ' if the list starts empty, 11 + 5 × 56 = 291 entries precede ValoreContabile01.
        ' ValoreContabileNN then lands at index 290 + NN, so the final entry, for block 56, is at
        ' index 346.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile06", InfoFieldV2.Tipo.Alfanumerico, 256, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile07", InfoFieldV2.Tipo.Alfanumerico, 288, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile08", InfoFieldV2.Tipo.Alfanumerico, 320, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile09", InfoFieldV2.Tipo.Alfanumerico, 352, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile10", InfoFieldV2.Tipo.Alfanumerico, 384, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile11", InfoFieldV2.Tipo.Alfanumerico, 416, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile12", InfoFieldV2.Tipo.Alfanumerico, 448, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile13", InfoFieldV2.Tipo.Alfanumerico, 480, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile14", InfoFieldV2.Tipo.Alfanumerico, 512, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile15", InfoFieldV2.Tipo.Alfanumerico, 544, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile16 sits at 576 = 562 + 14 and covers 576 to 593. Quadro17 starts at 594 =
        ' 576 + 18.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile16", InfoFieldV2.Tipo.Alfanumerico, 576, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile17", InfoFieldV2.Tipo.Alfanumerico, 608, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile18", InfoFieldV2.Tipo.Alfanumerico, 640, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile19", InfoFieldV2.Tipo.Alfanumerico, 672, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile20", InfoFieldV2.Tipo.Alfanumerico, 704, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile21", InfoFieldV2.Tipo.Alfanumerico, 736, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile22", InfoFieldV2.Tipo.Alfanumerico, 768, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile23", InfoFieldV2.Tipo.Alfanumerico, 800, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile24", InfoFieldV2.Tipo.Alfanumerico, 832, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile25", InfoFieldV2.Tipo.Alfanumerico, 864, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile26 sits at 896 = 882 + 14. Since 896 − 82 = 814 = 25 × 32 + 14, it is
        ' block 26 at place 14.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile26", InfoFieldV2.Tipo.Alfanumerico, 896, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile27", InfoFieldV2.Tipo.Alfanumerico, 928, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile28", InfoFieldV2.Tipo.Alfanumerico, 960, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile29", InfoFieldV2.Tipo.Alfanumerico, 992, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile30", InfoFieldV2.Tipo.Alfanumerico, 1024, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile31", InfoFieldV2.Tipo.Alfanumerico, 1056, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile32", InfoFieldV2.Tipo.Alfanumerico, 1088, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile33", InfoFieldV2.Tipo.Alfanumerico, 1120, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile34", InfoFieldV2.Tipo.Alfanumerico, 1152, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile35", InfoFieldV2.Tipo.Alfanumerico, 1184, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile36 sits at 1216 = 1202 + 14. At 18 characters, the value takes more than
        ' half of each 32-character block.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile36", InfoFieldV2.Tipo.Alfanumerico, 1216, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile37", InfoFieldV2.Tipo.Alfanumerico, 1248, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile38", InfoFieldV2.Tipo.Alfanumerico, 1280, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile39", InfoFieldV2.Tipo.Alfanumerico, 1312, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile40", InfoFieldV2.Tipo.Alfanumerico, 1344, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile41 sits at 1376 = 1362 + 14. Since 1376 − 82 = 1294 = 40 × 32 + 14, it is
        ' place 14 of block 41.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile41", InfoFieldV2.Tipo.Alfanumerico, 1376, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile42", InfoFieldV2.Tipo.Alfanumerico, 1408, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile43", InfoFieldV2.Tipo.Alfanumerico, 1440, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile44", InfoFieldV2.Tipo.Alfanumerico, 1472, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile45", InfoFieldV2.Tipo.Alfanumerico, 1504, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile46 sits at 1536 = 1522 + 14 and ends at 1553, one position before
        ' Quadro47 at 1554.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile46", InfoFieldV2.Tipo.Alfanumerico, 1536, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile47", InfoFieldV2.Tipo.Alfanumerico, 1568, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile48", InfoFieldV2.Tipo.Alfanumerico, 1600, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile49", InfoFieldV2.Tipo.Alfanumerico, 1632, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile50", InfoFieldV2.Tipo.Alfanumerico, 1664, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile51", InfoFieldV2.Tipo.Alfanumerico, 1696, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile52", InfoFieldV2.Tipo.Alfanumerico, 1728, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile53", InfoFieldV2.Tipo.Alfanumerico, 1760, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile54", InfoFieldV2.Tipo.Alfanumerico, 1792, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ValoreContabile55 sits at 1824 = 1810 + 14 and ends at 1841, so 1824 + 18 = 1842 is the
        ' start of block 56.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile55", InfoFieldV2.Tipo.Alfanumerico, 1824, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last value ends at 1856 + 18 = 1874, the end of the layout described here. No field
        ' is defined past that offset.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile56", InfoFieldV2.Tipo.Alfanumerico, 1856, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub


#End Region

End Class
