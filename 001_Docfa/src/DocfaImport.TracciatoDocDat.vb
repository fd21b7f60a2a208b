' Builds the per-record-type field lists that the DAT import walks for every line of a declaration
' file. ImportDocfa takes one record-type character from each line, and SettaTracciatoDocfa maps
' it to one of these class-level lists plus a table name and ID column. The import then builds one
' INSERT whose columns are each field's Nome, in list order, with each value cut from the same
' line at that field's start and length. The lists are state shared with the import methods:
' InizializzaTracciati calls this builder along with the other layout builders, and it must have
' finished before ImportDocfa reads any DAT line, because every import step iterates these lists
' directly.
Partial Public Class DocfaImport

#Region "Tracciato file Import"

    ''' <summary>
    ''' Builds the field layout for every record type of the data file, one List(Of InfoField) per
    ''' type. Each entry gives the field name, the InfoField type, a zero-based start and a length,
    ''' in the order the header comments below list them. Every layout opens with the same
    ''' 17-character header, ProgressivoVariazione through TipoRecord. All layouts except
    ''' Annotazioni close with CodiceCatastale at 334 and Versione at 348, so 350 is the highest
    ''' position any layout reads. Run this before any record is split into fields, and run it again
    ''' only to rebuild all the layouts together.
    ''' </summary>
    Public Sub InizializzaTracciato_DOC_DAT()
        'number
        'identificativo
        'startpos
        'length
        'lunghezza fissa

        Tracciato_DOC_DAT_DatiGenerali.Clear()
        ' DatiGenerali is emptied with Clear rather than replaced, so it must already hold a list
        ' when this runs, or Clear throws a NullReferenceException. Any reference taken to it
        ' earlier sees the rebuilt contents. Starts are zero-based, and each field normally begins
        ' where the previous one ends: 0 plus 4 gives 4, 4 plus 3 gives 7, 7 plus 1 gives 8, and 8
        ' plus 3 gives 11.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        ' ImportDocfa puts four key columns first in every INSERT: the table ID, fIDImport,
        ' fIDDocfa and fIDImportIDDocfa. It then appends the fields of this list in order. A line
        ' of type 1 therefore yields an INSERT whose fifth column is ProgressivoVariazione and
        ' whose sixth is ProgressivoModello. Moving an Add changes only that column order, since
        ' the import appends each field's column and value together and the pairs stay matched.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        ' IdentificativoRecord is stored as an ordinary column in every table, but it plays no
        ' part in choosing the layout. ImportDocfa passes SettaTracciatoDocfa the single character
        ' found at INDICE_CARETTERE_ID_TRACCIATO_DOC_DAT, and only that character decides which
        ' list, table and ID column a line gets. Changing this field's start or length alters only
        ' the value stored in the column, never where the line is sent or which other fields are
        ' read from it.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        ' ProgressivoRecord ends at 8 + 3 = 11 and TipoRecord begins at 16, so the five-character
        ' ProgressivoTrascinatoZero fills that gap exactly only when the shared constant equals
        ' 11. That same value closes the other two fits tied to the constant in this method.
        ' Filler runs from 45 and reaches DIV at 56 because 45 + 11 = 56.
        ' ProgressivoTrascinatoParte1 in the identifier layouts reaches Parte2 at 13 because 11 +
        ' 2 = 13. One value, 11, satisfies all three at once.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True)) '3
        ' This start comes from the shared constant TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, not
        ' a literal. ProgressivoRecord before it and TipoRecord after it use the literals 8 and
        ' 16. The same constant sets this start in every other layout and also the Filler length
        ' below, so changing it moves all of those fields at once against neighbours that stay
        ' fixed.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True)) '4
        ' TipoRecord stores the character at position 16 of the line. SettaTracciatoDocfa only
        ' hands out this list when the record-type character is "1", so while
        ' INDICE_CARETTERE_ID_TRACCIATO_DOC_DAT also points at 16, this column holds "1" in every
        ' DatiGenerali row. If that index and this start ever differ, the stored type and the
        ' routing character come from different positions and no longer have to agree.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True)) '5
        ' Both date fields in this layout take 8 characters, as does DataNascita in the owner
        ' layout.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DataRealizzazioneVariazione", InfoField.Tipo.DataGGMMAAAA, 17, 8, True)) '6
        ' After the header, the fields run without gaps. The 8-character date at 17 ends at 25,
        ' CausalePresentazione takes 25 to 28, NumeroMappale 28 to 36, DataMappale 36 to 44 and
        ' the flag 44 to 45. Every start here is a literal, so widening any one of these fields
        ' shifts nothing else on its own. Each later start would have to be edited by hand to keep
        ' the run closed.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("CausalePresentazione", InfoField.Tipo.Alfanumerico, 25, 3, True)) '7
        ' NumeroMappale is read as eight Numerico characters, 28 to 36, and DataMappale as the
        ' next eight with the same DataGGMMAAAA type as the first date. Both are extracted from
        ' every type 1 line, whatever that line holds at those positions. The import loop appends
        ' every field of the chosen list to the INSERT and tests no field's content first, so
        ' blank positions still produce a column value.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroMappale", InfoField.Tipo.Numerico, 28, 8, True)) '8
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DataMappale", InfoField.Tipo.DataGGMMAAAA, 36, 8, True)) '9
        ' FlagFinanziaria2005 is the single character at 44. It ends at 45, the first position of
        ' Filler. Its Nome is copied into the INSERT unchanged as the column name, like every Nome
        ' in these lists. The DatiGenerali table therefore needs a column with exactly this
        ' spelling; otherwise the INSERT for every type 1 line raises an error. ImportDocfa
        ' rethrows that error with the current file name and stops the whole DAT step.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("FlagFinanziaria2005", InfoField.Tipo.Numerico, 44, 1, True)) '10
        ' The Filler length is the same constant used as a start above, but DIV after it starts at
        ' the literal 56. Filler ends exactly where DIV starts only while 45 plus that constant
        ' equals 56. Any other value opens a gap or an overlap here.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("Filler", InfoField.Tipo.Alfanumerico, 45, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, True)) '11
        ' DIV through VMI are eighteen consecutive one-character numeric flags from 56 to 73.
        ' AltreCausali at 74 ends the run.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DIV", InfoField.Tipo.Numerico, 56, 1, True)) '12
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("FRZ", InfoField.Tipo.Numerico, 57, 1, True)) '13
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("FUS", InfoField.Tipo.Numerico, 58, 1, True)) '14
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("AMP", InfoField.Tipo.Numerico, 59, 1, True)) '15
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DET", InfoField.Tipo.Numerico, 60, 1, True)) '16
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DEP", InfoField.Tipo.Numerico, 61, 1, True)) '17
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VSI", InfoField.Tipo.Numerico, 62, 1, True)) '18
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("R57", InfoField.Tipo.Numerico, 63, 1, True)) '19
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("FRF", InfoField.Tipo.Numerico, 64, 1, True)) '20
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VTO", InfoField.Tipo.Numerico, 65, 1, True)) '21
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UFU", InfoField.Tipo.Numerico, 66, 1, True)) '22
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VDE", InfoField.Tipo.Numerico, 67, 1, True)) '23
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VAR", InfoField.Tipo.Numerico, 68, 1, True)) '24
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VRP", InfoField.Tipo.Numerico, 69, 1, True)) '25
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NC", InfoField.Tipo.Numerico, 70, 1, True)) '26
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EAA", InfoField.Tipo.Numerico, 71, 1, True)) '27
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UAE", InfoField.Tipo.Numerico, 72, 1, True)) '28
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("VMI", InfoField.Tipo.Numerico, 73, 1, True)) '29
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("AltreCausali", InfoField.Tipo.Numerico, 74, 1, True)) '30
        ' AltreCausali ends at 75 and this field starts at 76, so position 75 is not read.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UDDestinazioneOrdinaria", InfoField.Tipo.Numerico, 76, 3, True)) '31
        ' Nine three-character counters follow back to back, from UDDestinazioneOrdinaria at 76
        ' through NumeroIntestatiDitta at 100. They end at 76 + 9 × 3 = 103, which is where
        ' NumeroModelli1NPrimaParte starts. Each counter has its own literal start, so changing
        ' one width means working out again every start after it up to 103, and then checking that
        ' the model counts still begin there.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UDDestinazioneSpeciale", InfoField.Tipo.Numerico, 79, 3, True)) '32
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UDBeniNonCensibili", InfoField.Tipo.Numerico, 82, 3, True)) '33
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UISoppressione", InfoField.Tipo.Numerico, 85, 3, True)) '34
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UIVariazione", InfoField.Tipo.Numerico, 88, 3, True)) '35
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UICostituzione", InfoField.Tipo.Numerico, 91, 3, True)) '36
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroDitta", InfoField.Tipo.Numerico, 94, 3, True)) '37
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroTotaleDitte", InfoField.Tipo.Numerico, 97, 3, True)) '38
        ' NumeroIntestatiDitta is imported only as a stored value. AggregaIntestatari runs after
        ' all DAT files are loaded. It builds the aggregated owner names and tax codes by querying
        ' the Intestati rows that share the fIDImportIDDocfa key, and it never reads this count.
        ' The number of names it joins therefore comes from the Intestati rows actually inserted,
        ' whatever this field says.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroIntestatiDitta", InfoField.Tipo.Numerico, 100, 3, True)) '39
        ' The six model and plan counts take four characters each, back to back from 103 to 127.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroModelli1NPrimaParte", InfoField.Tipo.Numerico, 103, 4, True)) '40
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroModelli1NSecondaParte", InfoField.Tipo.Numerico, 107, 4, True)) '41
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroModelli2NPrimaParte", InfoField.Tipo.Numerico, 111, 4, True)) '42
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroModelli2NSecondaParte", InfoField.Tipo.Numerico, 115, 4, True)) '43
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroPlanimetrie", InfoField.Tipo.Numerico, 119, 4, True)) '44
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("NumeroElaboratiPlanimetrici", InfoField.Tipo.Numerico, 123, 4, True)) '45
        ' The three 35-character descriptions run 127 to 162, 162 to 197 and 197 to 232. Their 105
        ' characters end exactly at 232, where the Annotazioni block below starts. While Filler
        ' closes at 56, the general record is read without gaps from 17 to the end of Annotazioni
        ' at 272, apart from the single unread position at 75 noted above.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DescrizioneVariazioneDa", InfoField.Tipo.Alfanumerico, 127, 35, True)) '46
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DescrizioneVariazioneA", InfoField.Tipo.Alfanumerico, 162, 35, True)) '47
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("DescrizioneAltreVariazioni", InfoField.Tipo.Alfanumerico, 197, 35, True)) '48
        ' Annotazioni spans 232 to 272. The UIAfferenti, flag, IF and IT fields that follow all
        ' lie inside that span, so the same characters are read twice: once as free text and once
        ' as separate pieces. Moving one set of positions without the other breaks that
        ' correspondence.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("Annotazioni", InfoField.Tipo.Alfanumerico, 232, 40, True)) '49
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UIAfferentiSezione", InfoField.Tipo.Alfanumerico, 232, 3, True)) '50
        ' UIAfferentiFoglio is read as four Alfanumerico characters, 235 to 239.
        ' UIAfferentiNumero, 239 to 244, and UIAfferentiDenominatore, 244 to 248, are Numerico. In
        ' the property-unit layout the Numero part of an identifier is declared Alfanumerico, so
        ' the same kind of value reaches the two tables under different InfoField types.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UIAfferentiFoglio", InfoField.Tipo.Alfanumerico, 235, 4, True)) '51
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UIAfferentiNumero", InfoField.Tipo.Numerico, 239, 5, True)) '52
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("UIAfferentiDenominatore", InfoField.Tipo.Numerico, 244, 4, True)) '53
        ' The UIAfferenti pieces take 3, 4, 5 and 4 characters from 232 and end at 248. This flag
        ' sits at 248, between them and the IF and IT groups, which both start at 249. Its value
        ' is stored whatever it holds. Nothing in this method uses it to choose which of the IF or
        ' IT readings to keep, and both readings stay in every row.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("FlagIdentificativoRiferimento", InfoField.Tipo.Numerico, 248, 1, True)) '54
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFComune", InfoField.Tipo.Alfanumerico, 249, 5, True)) '55
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFSezione", InfoField.Tipo.Alfanumerico, 254, 3, True)) '56
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFFoglio", InfoField.Tipo.Alfanumerico, 257, 4, True)) '57
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFNumero", InfoField.Tipo.Numerico, 261, 5, True)) '58
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFDenominatore", InfoField.Tipo.Numerico, 266, 4, True)) '59
        ' IFSubalterno starts at 270 and runs to 274, two characters past 272, where Annotazioni
        ' ends. Its last two characters are therefore the only part of the IF group that the
        ' free-text Annotazioni column does not also receive. ITSubalterno below ends at 268 + 4 =
        ' 272, exactly on that boundary, so the IT reading lies wholly inside the Annotazioni
        ' span.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("IFSubalterno", InfoField.Tipo.Alfanumerico, 270, 4, True)) '60
        ' The IT group starts again at 249, the same place as IFComune, so IF and IT are two
        ' readings of the same characters, and both are extracted from every record. IF covers 5,
        ' 3, 4, 5, 4 and 4 characters, up to 274. IT has no Sezione and a 5-character Foglio, and
        ' covers 5, 5, 5, 4 and 4, up to 272. Nothing in this method picks one reading over the
        ' other.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ITComune", InfoField.Tipo.Alfanumerico, 249, 5, True)) '61
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ITFoglio", InfoField.Tipo.Alfanumerico, 254, 5, True)) '62
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ITNumero", InfoField.Tipo.Numerico, 259, 5, True)) '63
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ITDenominatore", InfoField.Tipo.Numerico, 264, 4, True)) '64
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("ITSubalterno", InfoField.Tipo.Alfanumerico, 268, 4, True)) '65
        ' Positions 274 to 288, between the IF group and the EP group, are not mapped to any
        ' field. Neither are 304 to 320 or 327 to 334 further on.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EPSezione", InfoField.Tipo.Alfanumerico, 288, 3, True)) '67
        ' In this EP group, Foglio is declared Numerico and Numero Alfanumerico. The UIAfferenti,
        ' IF and IT groups above declare Foglio Alfanumerico and Numero Numerico. The InfoField
        ' type is the one passed along when OttieniValoreDB builds each value, so these two
        ' columns go the opposite way from their counterparts, and the DatiGenerali columns must
        ' accept whatever each type produces.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EPFoglio", InfoField.Tipo.Numerico, 291, 4, True)) '68
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EPNumero", InfoField.Tipo.Alfanumerico, 295, 5, True)) '69
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EPDenominatore", InfoField.Tipo.Numerico, 300, 4, True)) '70
        ' EPNumeroImmagine comes after EPDenominatore in the list, but it is placed by its own
        ' start, 320, and runs seven characters to 327. The SQL takes its column order from the
        ' order of the Add calls, not from the positions read. The list can therefore run out of
        ' position order without harm, as long as each field keeps its own name and value
        ' together.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("EPNumeroImmagine", InfoField.Tipo.Numerico, 320, 7, True)) '72
        ' CodiceCatastale and Versione close this layout as they close every other one except
        ' Annotazioni. Positions 339 to 348 between them are read by no layout.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True)) '71
        ' Versione is the last two characters, 348 to 350, and every layout except Annotazioni
        ' reads it. CodiceCatastale just above is five characters here. The ImportDocfa row built
        ' from _DOC.LIS takes its own CodiceCatastale as four characters at 39. These are separate
        ' columns in separate tables, and nothing in this code compares the two values.
        Tracciato_DOC_DAT_DatiGenerali.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True)) '72


        ' Unlike DatiGenerali above, this layout and every following one is replaced by a new list
        ' instead of being cleared. A caller still holding the previous list keeps the old
        ' entries. These fields also need not exist before the first call.
        Tracciato_DOC_DAT_Intestati = New List(Of InfoField)
        ' Lines whose record-type character is "2" come here and are inserted into Intestati with
        ' ID column IDIntestati. AggregaIntestatari later reads that table's Denominazione and
        ' CodiceFiscale columns by name. Those two Nome values in this list are therefore the link
        ' between the import and the aggregation. Renaming either field here changes the column
        ' the INSERT writes but not the column the aggregation reads, and the two would then name
        ' different columns.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        ' The header Adds are repeated as literals in every layout instead of being shared. A
        ' change to the header, such as a new width for ProgressivoModello, has to be made here
        ' and in each of the other eighteen lists that still follow, as well as in DatiGenerali
        ' above. Otherwise different record types would split the same leading characters in
        ' different ways.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True)) '2
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True)) '2
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True)) '3
        ' Denominazione starts at 24, so the seven characters from 17 to 24 after TipoRecord are
        ' not read in this layout. It is also the only field using the
        ' AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri type.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("Denominazione", InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, 24, 100, True)) '4
        ' ComuneNascitaSede begins at 124, where the 100-character Denominazione from 24 ends.
        ' Provincia follows at 149 for 2 characters, DataNascita at 151 for 8 and Sesso at 159 for
        ' 1. The personal data is thus read without gaps from 24 to 160, where CodiceFiscale takes
        ' the next 16 characters.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("ComuneNascitaSede", InfoField.Tipo.Alfanumerico, 124, 25, True)) '5
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("Provincia", InfoField.Tipo.Alfanumerico, 149, 2, True)) '6
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 151, 8, True)) '7
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 159, 1, True)) '8
        ' CodiceFiscale runs from 160 to 176. It is the only field built with a sixth argument,
        ' the shared constant TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, so changing that constant
        ' affects this entry too.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("CodiceFiscale", InfoField.Tipo.Alfanumerico, 160, 16, True, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI)) '9
        ' Positions 176 and 177, between CodiceFiscale and CodiceRegime, are not read.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("CodiceRegime", InfoField.Tipo.Alfanumerico, 178, 1, True)) '10
        ' CodiceRegime at 178 and NumOrdineIntestato at 179 to 182 are read as separate columns,
        ' and SpecificazioneDiritto then takes 50 characters from 182 to 232. The share fields
        ' start at 232, so from 178 onward the owner record is read without gaps up to 252, where
        ' CodiceTitolo ends.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("NumOrdineIntestato", InfoField.Tipo.Numerico, 179, 3, True)) '11
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("SpecificazioneDiritto", InfoField.Tipo.Alfanumerico, 182, 50, True)) '12
        ' The share is read as two separate numeric fields: a 9-character PossessoNumero and a
        ' 6-character PossessoDenominatore, from 232 to 247. This layout does not divide one by
        ' the other.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("PossessoNumero", InfoField.Tipo.Numerico, 232, 9, True)) '13
        ' PossessoDenominatore runs 241 to 247, directly after the nine-character PossessoNumero.
        ' Each owner row keeps its own pair of numbers. AggregaIntestatari copies only names and
        ' tax codes into DatiGenerali, so the share values stay in Intestati alone and are never
        ' carried up to the declaration row.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("PossessoDenominatore", InfoField.Tipo.Numerico, 241, 6, True)) '14
        ' NuoviTitoli takes 247 to 249 and CodiceTitolo 249 to 252. From 252, nothing is read
        ' until CodiceCatastale at 334, so 334 − 252 = 82 characters of every owner line are not
        ' imported into any column.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("NuoviTitoli", InfoField.Tipo.Alfanumerico, 247, 2, True)) '15
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("CodiceTitolo", InfoField.Tipo.Numerico, 249, 3, True)) '16
        ' AggregaIntestatari selects every Intestati column for a declaration key. Adding fields
        ' here widens what it fetches but not what it writes back. Of each returned row it uses
        ' only the Denominazione and CodiceFiscale values, joined in the order the rows arrive.
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True)) '89
        Tracciato_DOC_DAT_Intestati.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True)) '89

        ' Every field of a property unit, including the address, the UC reference and the rendita,
        ' lives in this one record. Fields run without gaps from 17 to 179, apart from the
        ' overlapping address block.
        Tracciato_DOC_DAT_UnitaImmobiliari = New List(Of InfoField)
        ' Lines typed "3" come here and go to UnitaImmobiliari with ID column IDUnitaImmobiliari.
        ' As in every layout, this list leaves out the four key columns that ImportDocfa prepends:
        ' the table ID, fIDImport, fIDDocfa and fIDImportIDDocfa. A field given one of those names
        ' here would appear twice in the column list of the INSERT.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True)) '2
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True)) '3
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True)) '4
        ' PartitaSpeciale takes seven characters, 17 to 24, and TipoOperazione the single
        ' character at 24, so the identifier that starts at 25 follows directly. This
        ' TipoOperazione is a different column from TipiOperazione at 134. Both are stored for
        ' every unit line, each with the value found at its own position.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("PartitaSpeciale", InfoField.Tipo.Alfanumerico, 17, 7, True)) '5
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("TipoOperazione", InfoField.Tipo.Alfanumerico, 24, 1, True)) '6
        ' Sezione, Foglio, Numero, Denominatore and Subalterno take 3, 4, 5, 4 and 4 characters
        ' from 25 and end at 25 + 20 = 45, where the address block starts. This five-part,
        ' 20-character shape recurs in many layouts below. Here Denominatore is declared Numerico
        ' and the other four parts Alfanumerico.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 25, 3, True)) '7
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 28, 4, True)) '8
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 32, 5, True)) '9
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 37, 4, True)) '10
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 41, 4, True)) '11
        ' Indirizzo covers 45 to 95 as one 50-character field. The next three fields split that
        ' same span: IndirizzoDaStradario takes 1, CodiceStrada 5 and Toponimo 44. Since 1 + 5 +
        ' 44 = 50, they end at 95, where Civico1 begins. Resizing any of the four means resizing
        ' the others to keep the sum.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 45, 50, True)) '12
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("IndirizzoDaStradario", InfoField.Tipo.Alfanumerico, 45, 1, True)) '12
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("CodiceStrada", InfoField.Tipo.Alfanumerico, 46, 5, True)) '12
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Toponimo", InfoField.Tipo.Alfanumerico, 51, 44, True)) '12
        ' Three 6-character civic numbers at 95, 101 and 107 and three 4-character floors at 113,
        ' 117 and 121 follow the address block without gaps.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Civico1", InfoField.Tipo.Alfanumerico, 95, 6, True)) '13
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Civico2", InfoField.Tipo.Alfanumerico, 101, 6, True)) '14
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Civico3", InfoField.Tipo.Alfanumerico, 107, 6, True)) '15
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Piano1", InfoField.Tipo.Alfanumerico, 113, 4, True)) '16
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Piano2", InfoField.Tipo.Alfanumerico, 117, 4, True)) '17
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Piano3", InfoField.Tipo.Alfanumerico, 121, 4, True)) '18
        ' Scala takes 125 to 127, Interno 127 to 130, Lotto 130 to 132 and Edificio 132 to 134.
        ' They continue the run without gaps from the third floor field, which ends at 125.
        ' TipiOperazione at 134 then sits between Edificio and the UC group, so no position from
        ' 17 to 179 is skipped.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Scala", InfoField.Tipo.Alfanumerico, 125, 2, True)) '19
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Interno", InfoField.Tipo.Alfanumerico, 127, 3, True)) '20
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Lotto", InfoField.Tipo.Alfanumerico, 130, 2, True)) '21
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Edificio", InfoField.Tipo.Alfanumerico, 132, 2, True)) '22
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("TipiOperazione", InfoField.Tipo.Alfanumerico, 134, 1, True)) '23
        ' The UC group repeats the 20-character identifier shape from 135 to 155, after the
        ' one-character TipiOperazione at 134.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("UCSezione", InfoField.Tipo.Alfanumerico, 135, 3, True)) '24
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("UCFoglio", InfoField.Tipo.Alfanumerico, 138, 4, True)) '25
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("UCNumero", InfoField.Tipo.Alfanumerico, 142, 5, True)) '26
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("UCDenominatore", InfoField.Tipo.Numerico, 147, 4, True)) '27
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("UCSubalterno", InfoField.Tipo.Alfanumerico, 151, 4, True)) '28
        ' RifMod1N runs 155 to 159. ZonaCensuaria, Categoria, Classe, Consistenza and
        ' SuperficieCatastale then follow without gaps, up to 179.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("RifMod1N", InfoField.Tipo.Numerico, 155, 4, True)) '29
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("ZonaCensuaria", InfoField.Tipo.Alfanumerico, 159, 3, True)) '30
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 162, 3, True)) '31
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 165, 2, True)) '32
        ' Consistenza is read as seven Alfanumerico characters, 167 to 174. SuperficieCatastale
        ' beside it is a five-character Numerico field, 174 to 179. The two values are prepared
        ' with different InfoField types even though both lie in the same stretch of the record.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Consistenza", InfoField.Tipo.Alfanumerico, 167, 7, True)) '33
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("SuperficieCatastale", InfoField.Tipo.Numerico, 174, 5, True)) '34
        ' The length here is the shared constant TRACCIATO_IMPORT_CARTELLE_IMMOBILI, while the
        ' next field starts at the literal 220. The same constant is the length of
        ' AltraDestinazioneSpaziScoperti in record B, so changing it resizes both fields against
        ' fixed neighbours.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("RenditaCatastale", InfoField.Tipo.NumericoIIIIIIIDD, 179, TRACCIATO_IMPORT_CARTELLE_IMMOBILI, True)) '35
        ' IdentificaticoPianimetria runs 220 to 227, and FlUiuRecuperata takes 227. After 228
        ' nothing is read until CodiceCatastale.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("IdentificaticoPianimetria", InfoField.Tipo.Numerico, 220, 7, True))
        ' IdentificaticoPianimetria is spelled as it stands. Each Nome is copied into the INSERT
        ' unchanged, so the UnitaImmobiliari column must carry the same spelling. Correcting the
        ' name here without renaming the column makes the INSERT for every type 3 line fail.
        ' ImportDocfa rethrows that error with the current file name and abandons the remaining
        ' DAT files.
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("FlUiuRecuperata", InfoField.Tipo.Numerico, 227, 1, True))
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliari.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "4" come here and go to UnitaImmobiliariIdentificativiCatastali, whose ID
        ' column is named IDUnitaImmobiliariIC. Both names come from SettaTracciatoDocfa, not from
        ' this list. Renaming the table or its ID column means editing that method, while the
        ' other columns are still defined by the Nome values here.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi = New List(Of InfoField)
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        ' This layout splits the five characters that other layouts read as
        ' ProgressivoTrascinatoZero into two fields. Parte1 has length 2 and starts at the shared
        ' constant; Parte2 has length 3 and starts at the literal 13. Parte2 ends at 16, where
        ' TipoRecord begins. The two parts meet only while the constant leaves no gap or overlap
        ' before 13.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("ProgressivoTrascinatoParte1", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 2, True))
        ' Parte2 starts at the literal 13 and takes three characters, up to 16. Together with
        ' Parte1 it stores the same five characters that most other layouts keep in one
        ' ProgressivoTrascinatoZero column. Rows of this type therefore hold the progressive as
        ' two columns rather than one, and any comparison with the other tables on that
        ' progressive has to take both parts.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("ProgressivoTrascinatoParte2", InfoField.Tipo.Numerico, 13, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' This record carries a single TipoOperazione at 17 for all nine identifier groups that
        ' follow. UtilitaComuni below instead repeats a TipoOperazione at the head of every group,
        ' so its groups are 21 characters long instead of 20, and its group starts drift further
        ' from these with each group.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("TipoOperazione", InfoField.Tipo.Alfanumerico, 17, 1, True))
        ' Each identifier group is 20 characters: Sezione 3, Foglio 4, Numero 5, Denominatore 4
        ' and Subalterno 4. Group k starts at 18 + 20 × (k − 1), so group 9 starts at 18 + 160 =
        ' 178 and ends at 198. A tenth group would start at 198.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione1", InfoField.Tipo.Alfanumerico, 18, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio1", InfoField.Tipo.Alfanumerico, 21, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero1", InfoField.Tipo.Alfanumerico, 25, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore1", InfoField.Tipo.Numerico, 30, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno1", InfoField.Tipo.Alfanumerico, 34, 4, True))
        ' Group 2 starts at 18 + 20 = 38. Every group keeps the 3, 4, 5, 4 and 4 split, so within
        ' group k Foglio sits 3 after the group start, Numero 7 after, Denominatore 12 after and
        ' Subalterno 16 after. For group 2 that gives 41, 45, 50 and 54, matching the literals
        ' here.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione2", InfoField.Tipo.Alfanumerico, 38, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio2", InfoField.Tipo.Alfanumerico, 41, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero2", InfoField.Tipo.Alfanumerico, 45, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore2", InfoField.Tipo.Numerico, 50, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno2", InfoField.Tipo.Alfanumerico, 54, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione3", InfoField.Tipo.Alfanumerico, 58, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio3", InfoField.Tipo.Alfanumerico, 61, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero3", InfoField.Tipo.Alfanumerico, 65, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore3", InfoField.Tipo.Numerico, 70, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno3", InfoField.Tipo.Alfanumerico, 74, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione4", InfoField.Tipo.Alfanumerico, 78, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio4", InfoField.Tipo.Alfanumerico, 81, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero4", InfoField.Tipo.Alfanumerico, 85, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore4", InfoField.Tipo.Numerico, 90, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno4", InfoField.Tipo.Alfanumerico, 94, 4, True))
        ' Group 5 begins at 18 + 20 × 4 = 98. Every Add runs for every type 4 line. A line with
        ' fewer identifiers still produces values for all 9 × 5 = 45 group columns, taken from
        ' whatever the unused positions contain.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione5", InfoField.Tipo.Alfanumerico, 98, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio5", InfoField.Tipo.Alfanumerico, 101, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero5", InfoField.Tipo.Alfanumerico, 105, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore5", InfoField.Tipo.Numerico, 110, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno5", InfoField.Tipo.Alfanumerico, 114, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione6", InfoField.Tipo.Alfanumerico, 118, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio6", InfoField.Tipo.Alfanumerico, 121, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero6", InfoField.Tipo.Alfanumerico, 125, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore6", InfoField.Tipo.Numerico, 130, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno6", InfoField.Tipo.Alfanumerico, 134, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione7", InfoField.Tipo.Alfanumerico, 138, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio7", InfoField.Tipo.Alfanumerico, 141, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero7", InfoField.Tipo.Alfanumerico, 145, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore7", InfoField.Tipo.Numerico, 150, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno7", InfoField.Tipo.Alfanumerico, 154, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione8", InfoField.Tipo.Alfanumerico, 158, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio8", InfoField.Tipo.Alfanumerico, 161, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero8", InfoField.Tipo.Alfanumerico, 165, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore8", InfoField.Tipo.Numerico, 170, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno8", InfoField.Tipo.Alfanumerico, 174, 4, True))
        ' Group 9 starts at 178 and is the last one read. Each field in these lists becomes one
        ' column of the INSERT. A tenth group would therefore need five more Adds from 198 and
        ' five matching columns in the table, or the INSERT would fail for every line of this
        ' type.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Sezione9", InfoField.Tipo.Alfanumerico, 178, 3, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Foglio9", InfoField.Tipo.Alfanumerico, 181, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Numero9", InfoField.Tipo.Alfanumerico, 185, 5, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Denominatore9", InfoField.Tipo.Numerico, 190, 4, True))
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Subalterno9", InfoField.Tipo.Alfanumerico, 194, 4, True))
        ' The nine groups end at 198, and nothing from 198 up to CodiceCatastale at 334 is read
        ' for this record type.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        ' Versione closes the list. CodiceCatastale and Versione read the same positions, 334 to
        ' 339 and 348 to 350, as in every other layout that includes them, so the trailer values
        ' line up across tables.
        Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "5" come here and go to UtilitaComuni with ID column IDUtilitaComuni. The
        ' header uses the split form shared with the identifier layout, Parte1 and Parte2, instead
        ' of a single ProgressivoTrascinatoZero.
        Tracciato_DOC_DAT_UtilitaComuni = New List(Of InfoField)
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True)) '2
        ' Parte1 starts at the shared constant with length 2, and Parte2 at the literal 13, the
        ' same split as in the identifier layout. Rows of types 4, 5 and 6 therefore store the
        ' progressive as two columns, while the remaining layouts store it as one.
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("ProgressivoTrascinatoParte1", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 2, True)) '2
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("ProgressivoTrascinatoParte2", InfoField.Tipo.Numerico, 13, 3, True)) '2
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True)) '3
        ' Here each group carries a leading one-character TipoOperazione, so groups are 21
        ' characters and group k starts at 17 + 21 × (k − 1). Group 9 starts at 17 + 168 = 185,
        ' and its last field ends at 206.
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione1", InfoField.Tipo.Alfanumerico, 17, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione1", InfoField.Tipo.Alfanumerico, 18, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio1", InfoField.Tipo.Alfanumerico, 21, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero1", InfoField.Tipo.Alfanumerico, 25, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore1", InfoField.Tipo.Numerico, 30, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno1", InfoField.Tipo.Alfanumerico, 34, 4, True))
        ' Group 2 begins with TipoOperazione2 at 17 + 21 = 38. Its Sezione is at 39, one position
        ' later than Sezione2 in the identifier layout, because each group here carries its own
        ' operation character before the identifier.
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione2", InfoField.Tipo.Alfanumerico, 38, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione2", InfoField.Tipo.Alfanumerico, 39, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio2", InfoField.Tipo.Alfanumerico, 42, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero2", InfoField.Tipo.Alfanumerico, 46, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore2", InfoField.Tipo.Numerico, 51, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno2", InfoField.Tipo.Alfanumerico, 55, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione3", InfoField.Tipo.Alfanumerico, 59, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione3", InfoField.Tipo.Alfanumerico, 60, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio3", InfoField.Tipo.Alfanumerico, 63, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero3", InfoField.Tipo.Alfanumerico, 67, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore3", InfoField.Tipo.Numerico, 72, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno3", InfoField.Tipo.Alfanumerico, 76, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione4", InfoField.Tipo.Alfanumerico, 80, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione4", InfoField.Tipo.Alfanumerico, 81, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio4", InfoField.Tipo.Alfanumerico, 84, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero4", InfoField.Tipo.Alfanumerico, 88, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore4", InfoField.Tipo.Numerico, 93, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno4", InfoField.Tipo.Alfanumerico, 97, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione5", InfoField.Tipo.Alfanumerico, 101, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione5", InfoField.Tipo.Alfanumerico, 102, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio5", InfoField.Tipo.Alfanumerico, 105, 4, True))
        ' Group 5 opens at 17 + 21 × 4 = 101, so Numero5 is at 101 + 1 + 3 + 4 = 109, matching the
        ' literal. The same sum checks the start of any part of any group in this layout.
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero5", InfoField.Tipo.Alfanumerico, 109, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore5", InfoField.Tipo.Numerico, 114, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno5", InfoField.Tipo.Alfanumerico, 118, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione6", InfoField.Tipo.Alfanumerico, 122, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione6", InfoField.Tipo.Alfanumerico, 123, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio6", InfoField.Tipo.Alfanumerico, 126, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero6", InfoField.Tipo.Alfanumerico, 130, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore6", InfoField.Tipo.Numerico, 135, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno6", InfoField.Tipo.Alfanumerico, 139, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione7", InfoField.Tipo.Alfanumerico, 143, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione7", InfoField.Tipo.Alfanumerico, 144, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio7", InfoField.Tipo.Alfanumerico, 147, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero7", InfoField.Tipo.Alfanumerico, 151, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore7", InfoField.Tipo.Numerico, 156, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno7", InfoField.Tipo.Alfanumerico, 160, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione8", InfoField.Tipo.Alfanumerico, 164, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione8", InfoField.Tipo.Alfanumerico, 165, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio8", InfoField.Tipo.Alfanumerico, 168, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero8", InfoField.Tipo.Alfanumerico, 172, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore8", InfoField.Tipo.Numerico, 177, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno8", InfoField.Tipo.Alfanumerico, 181, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("TipoOperazione9", InfoField.Tipo.Alfanumerico, 185, 1, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Sezione9", InfoField.Tipo.Alfanumerico, 186, 3, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Foglio9", InfoField.Tipo.Alfanumerico, 189, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Numero9", InfoField.Tipo.Alfanumerico, 193, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Denominatore9", InfoField.Tipo.Numerico, 198, 4, True))
        ' Subalterno9 runs 202 to 206, the end of the ninth group. Nothing from 206 up to
        ' CodiceCatastale at 334 is read for this record type, 128 characters in all.
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Subalterno9", InfoField.Tipo.Alfanumerico, 202, 4, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_UtilitaComuni.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "6" come here and go to UlterioriIndirizzi. The flag on the first address
        ' character is named FlIndirizzoStradario here but IndirizzoDaStradario in
        ' UnitaImmobiliari. The two tables therefore store the same kind of value under different
        ' column names, and code that reads both must use each name as it stands.
        Tracciato_DOC_DAT_UlterioriIndirizzi = New List(Of InfoField)
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("ProgressivoTrascinatoParte1", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 2, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("ProgressivoTrascinatoParte2", InfoField.Tipo.Numerico, 13, 3, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' Three address blocks of 68 characters each start at 17, 85 and 153. Each block is a
        ' 50-character address plus three 6-character civic numbers. As in the property-unit
        ' layout, each address is also read over the same positions as a 1-character flag, a
        ' 5-character street code and a 44-character toponym. The third block ends at 221.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 17, 50, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("FlIndirizzoStradario", InfoField.Tipo.Alfanumerico, 17, 1, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("CodiceStrada", InfoField.Tipo.Alfanumerico, 18, 5, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Toponimo", InfoField.Tipo.Alfanumerico, 23, 44, True))
        ' Civico1 begins at 17 + 50 = 67, right after the first address, and the three civic
        ' numbers take 67 to 85. Unlike UnitaImmobiliari, this record has no floor, staircase or
        ' unit fields after them, and the second block starts at 85 directly.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico1", InfoField.Tipo.Alfanumerico, 67, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico2", InfoField.Tipo.Alfanumerico, 73, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico3", InfoField.Tipo.Alfanumerico, 79, 6, True))
        ' This second block starts 68 characters after the first: 17 + 68 = 85.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Indirizzo2", InfoField.Tipo.Alfanumerico, 85, 50, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("FlIndirizzo2Stradario", InfoField.Tipo.Alfanumerico, 85, 1, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("CodiceStrada2", InfoField.Tipo.Alfanumerico, 86, 5, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Toponimo2", InfoField.Tipo.Alfanumerico, 91, 44, True))
        ' The second address ends at 85 + 50 = 135, where its civic numbers start, and they run
        ' 135 to 153. The Ind2 suffix keeps these column names distinct from Civico1 to Civico3 of
        ' the first block. All of them go into one INSERT, which could not list the same column
        ' twice.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico1Ind2", InfoField.Tipo.Alfanumerico, 135, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico2Ind2", InfoField.Tipo.Alfanumerico, 141, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico3Ind2", InfoField.Tipo.Alfanumerico, 147, 6, True))
        ' This third block starts at 85 + 68 = 153 and ends at 221.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Indirizzo3", InfoField.Tipo.Alfanumerico, 153, 50, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("FlIndirizzo3Stradario", InfoField.Tipo.Alfanumerico, 153, 1, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("CodiceStrada3", InfoField.Tipo.Alfanumerico, 154, 5, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Toponimo3", InfoField.Tipo.Alfanumerico, 159, 44, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico1Ind3", InfoField.Tipo.Alfanumerico, 203, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico2Ind3", InfoField.Tipo.Alfanumerico, 209, 6, True))
        ' The third block's civic numbers start at 153 + 50 = 203 and end at 221. Between 221 and
        ' CodiceCatastale at 334, 113 characters are left unread.
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Civico3Ind3", InfoField.Tipo.Alfanumerico, 215, 6, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_UlterioriIndirizzi.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "8" come here and go to BeniComuniNonCensibili. Record type "7" has no
        ' layout: SettaTracciatoDocfa returns False for it, and the import skips those lines. This
        ' is therefore the next type loaded after UlterioriIndirizzi.
        Tracciato_DOC_DAT_BeniComuniNonCensibili = New List(Of InfoField)
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        ' TipoRecord is declared Numerico here and in Annotazioni, and Alfanumerico in the other
        ' eighteen layouts. Only lines whose type character is "8" reach this list, so while the
        ' routing index and this start are both 16, the stored character is always the digit 8.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 16, 1, True))
        ' Each common part takes 32 characters: the 20-character identifier plus three 4-character
        ' floor fields. Group k starts at 17 + 32 × (k − 1), so group 7 starts at 17 + 192 = 209,
        ' and its last floor field ends at 241.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione1", InfoField.Tipo.Alfanumerico, 17, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio1", InfoField.Tipo.Alfanumerico, 20, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero1", InfoField.Tipo.Alfanumerico, 24, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore1", InfoField.Tipo.Numerico, 29, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno1", InfoField.Tipo.Alfanumerico, 33, 4, True))
        ' Each identifier is followed by three 4-character floor fields, here 37 to 41, 41 to 45
        ' and 45 to 49, which is where group 2 starts. Their names are different from Piano1 to
        ' Piano3 in UnitaImmobiliari, so the two tables keep floors under different column names.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano1", InfoField.Tipo.Alfanumerico, 37, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano1", InfoField.Tipo.Alfanumerico, 41, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano1", InfoField.Tipo.Alfanumerico, 45, 4, True))
        ' Sezione2 at 17 + 32 = 49 opens the second group. Within each group, the identifier parts
        ' sit at offsets 0, 3, 7, 12 and 16 from the group start, and the floors at 20, 24 and 28.
        ' For group 2, Numero2 is therefore at 49 + 7 = 56, matching the literal.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione2", InfoField.Tipo.Alfanumerico, 49, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio2", InfoField.Tipo.Alfanumerico, 52, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero2", InfoField.Tipo.Alfanumerico, 56, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore2", InfoField.Tipo.Numerico, 61, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno2", InfoField.Tipo.Alfanumerico, 65, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano2", InfoField.Tipo.Alfanumerico, 69, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano2", InfoField.Tipo.Alfanumerico, 73, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano2", InfoField.Tipo.Alfanumerico, 77, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione3", InfoField.Tipo.Alfanumerico, 81, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio3", InfoField.Tipo.Alfanumerico, 84, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero3", InfoField.Tipo.Alfanumerico, 88, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore3", InfoField.Tipo.Numerico, 93, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno3", InfoField.Tipo.Alfanumerico, 97, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano3", InfoField.Tipo.Alfanumerico, 101, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano3", InfoField.Tipo.Alfanumerico, 105, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano3", InfoField.Tipo.Alfanumerico, 109, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione4", InfoField.Tipo.Alfanumerico, 113, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio4", InfoField.Tipo.Alfanumerico, 116, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero4", InfoField.Tipo.Alfanumerico, 120, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore4", InfoField.Tipo.Numerico, 125, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno4", InfoField.Tipo.Alfanumerico, 129, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano4", InfoField.Tipo.Alfanumerico, 133, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano4", InfoField.Tipo.Alfanumerico, 137, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano4", InfoField.Tipo.Alfanumerico, 141, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione5", InfoField.Tipo.Alfanumerico, 145, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio5", InfoField.Tipo.Alfanumerico, 148, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero5", InfoField.Tipo.Alfanumerico, 152, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore5", InfoField.Tipo.Numerico, 157, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno5", InfoField.Tipo.Alfanumerico, 161, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano5", InfoField.Tipo.Alfanumerico, 165, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano5", InfoField.Tipo.Alfanumerico, 169, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano5", InfoField.Tipo.Alfanumerico, 173, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione6", InfoField.Tipo.Alfanumerico, 177, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio6", InfoField.Tipo.Alfanumerico, 180, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero6", InfoField.Tipo.Alfanumerico, 184, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore6", InfoField.Tipo.Numerico, 189, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno6", InfoField.Tipo.Alfanumerico, 193, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano6", InfoField.Tipo.Alfanumerico, 197, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano6", InfoField.Tipo.Alfanumerico, 201, 4, True))
        ' TerzoNumeroPiano6 is declared Numerico, while the other twenty floor fields of the seven
        ' groups are Alfanumerico. This column therefore gets a value prepared for the numeric
        ' type, unlike its neighbours, though it is read from four characters like them.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano6", InfoField.Tipo.Numerico, 205, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Sezione7", InfoField.Tipo.Alfanumerico, 209, 3, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Foglio7", InfoField.Tipo.Alfanumerico, 212, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Numero7", InfoField.Tipo.Alfanumerico, 216, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Denominatore7", InfoField.Tipo.Numerico, 221, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Subalterno7", InfoField.Tipo.Alfanumerico, 225, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("PrimoNumeroPiano7", InfoField.Tipo.Alfanumerico, 229, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("SecondoNumeroPiano7", InfoField.Tipo.Alfanumerico, 233, 4, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("TerzoNumeroPiano7", InfoField.Tipo.Alfanumerico, 237, 4, True))
        ' The seventh group ends at 241, so 334 − 241 = 93 characters are not read before
        ' CodiceCatastale.
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_BeniComuniNonCensibili.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "9" come here and go to the Annotazioni table. The table shares its name
        ' with the 40-character Annotazioni field of DatiGenerali, but that field is a column of
        ' another table. The two are filled from different lines, and this method does not link
        ' them.
        Tracciato_DOC_DAT_Annotazioni = New List(Of InfoField)
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        ' As in BeniComuniNonCensibili, this TipoRecord is Numerico. Only lines typed "9" reach
        ' the list, so it stores the digit 9 while the routing index stays at 16. The text field
        ' after it is the only one in these layouts with the AlfanumericoRimuoviZeroSpazioFinale
        ' type.
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 16, 1, True))
        ' One 300-character text field covers 17 to 317. Alone among the layouts built here, this
        ' one adds no CodiceCatastale or Versione field, so those positions are not read for this
        ' record type.
        Tracciato_DOC_DAT_Annotazioni.Add(New InfoField("Annotazioni", InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale, 17, 300, True))

        ' Lines typed "A" come here. "A" is the first letter code SettaTracciatoDocfa handles
        ' after the digit codes, and these rows go to DatiDichiarante with ID column
        ' IDDatiDichiarante.
        Tracciato_DOC_DAT_DatiDichiarante = New List(Of InfoField)
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' The declarant block has no gaps: surname 17 to 41, first name 41 to 61, municipality 61
        ' to 86, province 86 to 88, street 88 to 123, civic number 123 to 128 and postcode 128 to
        ' 133. Each start equals the previous start plus the previous length.
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("CognomeDichiarante", InfoField.Tipo.Alfanumerico, 17, 24, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("NomeDichiarante", InfoField.Tipo.Alfanumerico, 41, 20, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ComuneResidenza", InfoField.Tipo.Alfanumerico, 61, 25, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("Provincia", InfoField.Tipo.Alfanumerico, 86, 2, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 88, 35, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("Civico", InfoField.Tipo.Alfanumerico, 123, 5, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("CAP", InfoField.Tipo.Alfanumerico, 128, 5, True))
        ' The technician block follows without a gap: surname 133 to 157, first name 157 to 177,
        ' tax code 177 to 193, register code 193 to 195, register number 195 to 200 and province
        ' 200 to 202.
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TecnicoCognome", InfoField.Tipo.Alfanumerico, 133, 24, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TecnicoNome", InfoField.Tipo.Alfanumerico, 157, 20, True))
        ' This is the only field in all these layouts built with False as the fifth argument, the
        ' one the header comment calls fixed length.
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TecnicoCodiceFiscale", InfoField.Tipo.Alfanumerico, 177, 16, False))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TecnicoAlboIscrizione", InfoField.Tipo.Numerico, 193, 2, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("TecnicoNumOrdineIscrizione", InfoField.Tipo.Numerico, 195, 5, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("ProvinciaIscrizione", InfoField.Tipo.Alfanumerico, 200, 2, True))
        ' After ProvinciaIscrizione ends at 202, nothing is mapped until this flag at 328.
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("FlagAutoCertificazioneDocumenti", InfoField.Tipo.Numerico, 328, 1, True))
        ' FlagAutoCertificazioneDocumenti sits at 328, followed by five unread characters, 329 to
        ' 333, before CodiceCatastale at 334.
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_DatiDichiarante.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "B" come here and go to RecordB with ID column IDRecordB. Of the letter
        ' codes, only "A" has a descriptive table name. The codes "B" to "R" all go to tables
        ' named RecordX after their code, as set in SettaTracciatoDocfa.
        Tracciato_DOC_DAT_RecordB = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' The particle here is Sezione, Foglio, Numero and Denominatore followed by a second
        ' Numero and Denominatore, with no Subalterno, covering 17 to 42. The CU group repeats the
        ' same 25-character shape from 42 to 67.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 17, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 20, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 24, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 29, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Numero2", InfoField.Tipo.Alfanumerico, 33, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Denominatore2", InfoField.Tipo.Numerico, 38, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUSezione", InfoField.Tipo.Alfanumerico, 42, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUFoglio", InfoField.Tipo.Alfanumerico, 45, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUNumero", InfoField.Tipo.Alfanumerico, 49, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUDenominatore", InfoField.Tipo.Numerico, 54, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUNumero2", InfoField.Tipo.Alfanumerico, 58, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CUDenominatore2", InfoField.Tipo.Numerico, 63, 4, True))
        ' AnnoCostruzione and AnnoRistrutturazione take four characters each, 67 to 71 and 71 to
        ' 75, directly after the CU group ends at 67. Two one-character codes follow at 75 and 76.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("AnnoCostruzione", InfoField.Tipo.Numerico, 67, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("AnnoRistrutturazione", InfoField.Tipo.Numerico, 71, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PosizioneFabbricato", InfoField.Tipo.Numerico, 75, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("ComplessoImmobiliare", InfoField.Tipo.Numerico, 76, 1, True))
        ' The building counts run 77 to 102 with widths 4, 3, 2, 3, 2, 2, 3, 2, 2 and 2, which add
        ' up to 25. Every width is a literal, and each start is the previous start plus the
        ' previous width, so resizing one count moves every later start.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroEdifici", InfoField.Tipo.Numerico, 77, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroAbitazioni", InfoField.Tipo.Numerico, 81, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroNegozi", InfoField.Tipo.Numerico, 84, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroMagazzini", InfoField.Tipo.Numerico, 86, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroLaboratori", InfoField.Tipo.Numerico, 89, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroUffici", InfoField.Tipo.Numerico, 91, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroBox", InfoField.Tipo.Numerico, 93, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroAutorimesse", InfoField.Tipo.Numerico, 96, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroImpiantiSportivi", InfoField.Tipo.Numerico, 98, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroUIUCategoriaB", InfoField.Tipo.Numerico, 100, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CortileInterno", InfoField.Tipo.Numerico, 102, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroScaleAccesso", InfoField.Tipo.Numerico, 103, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAccesso", InfoField.Tipo.Numerico, 106, 1, True))
        ' Six three-character floor values run 107 to 125: the count above ground with its minimum
        ' and maximum, then the same three below ground. CortileInterno at 102, NumeroScaleAccesso
        ' 103 to 106 and TipoAccesso at 106 come just before.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoFuoriTerra", InfoField.Tipo.Numerico, 107, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoFuoriTerraMin", InfoField.Tipo.Numerico, 110, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoFuoriTerraMax", InfoField.Tipo.Numerico, 113, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoEntroTerra", InfoField.Tipo.Numerico, 116, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoEntroTerraMin", InfoField.Tipo.Numerico, 119, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("PianoEntroTerraMax", InfoField.Tipo.Numerico, 122, 3, True))
        ' Density values are stored as separate integer and decimal fields of two characters each.
        ' This layout does not join them into one number.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("DensitaFondiariaFuoriTerraIntero", InfoField.Tipo.Numerico, 125, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("DensitaFondiariaFuoriTerraDec", InfoField.Tipo.Numerico, 127, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("DensitaFondiariaEntroTerraInt", InfoField.Tipo.Numerico, 129, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("DensitaFondiariaEntroTerraDec", InfoField.Tipo.Numerico, 131, 2, True))
        ' Eight two-character counts of accessory bodies alternate above and below ground for four
        ' groups, 133 to 149. The suffix is the group number, so FuoriTerra1 and EntroTerra1 are
        ' the pair at 133 and 135.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriFuoriTerra1", InfoField.Tipo.Numerico, 133, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriEntroTerra1", InfoField.Tipo.Numerico, 135, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriFuoriTerra2", InfoField.Tipo.Numerico, 137, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriEntroTerra2", InfoField.Tipo.Numerico, 139, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriFuoriTerra3", InfoField.Tipo.Numerico, 141, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriEntroTerra3", InfoField.Tipo.Numerico, 143, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriFuoriTerra4", InfoField.Tipo.Numerico, 145, 2, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NCorpiAccessoriEntroTerra4", InfoField.Tipo.Numerico, 147, 2, True))
        ' Eight one-character flags run 149 to 157. The areas that follow take 4, 3, 4, 4 and 4
        ' characters, 157 to 176, and do not match the flags one to one: FlGuardiola,
        ' FlAlloggioCustode and FlAltraDestinazione have no surface field.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlGuardiola", InfoField.Tipo.Numerico, 149, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlAlloggioCustode", InfoField.Tipo.Numerico, 150, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlSalaRunioni", InfoField.Tipo.Numerico, 151, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlAtrio", InfoField.Tipo.Numerico, 152, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlPorticato", InfoField.Tipo.Numerico, 153, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlLavatoio", InfoField.Tipo.Numerico, 154, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlPiscina", InfoField.Tipo.Numerico, 155, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlAltraDestinazione", InfoField.Tipo.Numerico, 156, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieSalaRiunioni", InfoField.Tipo.Numerico, 157, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieAtrio", InfoField.Tipo.Numerico, 161, 3, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficiePorticato", InfoField.Tipo.Numerico, 164, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieLavatoio", InfoField.Tipo.Numerico, 168, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficiePiscinaCoperta", InfoField.Tipo.Numerico, 172, 4, True))
        ' AltraDestinazioniSpaziCoperti is the only text field in this stretch, ten characters
        ' from 176 to 186. It sits between the covered-space areas and the seven uncovered-space
        ' flags at 186 to 193.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("AltraDestinazioniSpaziCoperti", InfoField.Tipo.Alfanumerico, 176, 10, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiTerrazza", InfoField.Tipo.Numerico, 186, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiCortile", InfoField.Tipo.Numerico, 187, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiVerde", InfoField.Tipo.Numerico, 188, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiParcheggioAuto", InfoField.Tipo.Numerico, 189, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiTennis", InfoField.Tipo.Numerico, 190, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiPiscine", InfoField.Tipo.Numerico, 191, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("FlDestinazioneSpaziCopertiAltreDestinazioniNumerico", InfoField.Tipo.Numerico, 192, 1, True))
        ' Six four-character values for uncovered spaces run 193 to 217, where
        ' AltraDestinazioneSpaziScoperti starts. Two of them, NumeroPostiAuto and
        ' NumeroCampiTennis, are counts rather than areas, read with the same Numerico type and
        ' width.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieTerrazza", InfoField.Tipo.Numerico, 193, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieCortile", InfoField.Tipo.Numerico, 197, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficieVerde", InfoField.Tipo.Numerico, 201, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroPostiAuto", InfoField.Tipo.Numerico, 205, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("NumeroCampiTennis", InfoField.Tipo.Numerico, 209, 4, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("SuperficiePiscinaScoperta", InfoField.Tipo.Numerico, 213, 4, True))
        ' Like RenditaCatastale in the property-unit layout, this length is
        ' TRACCIATO_IMPORT_CARTELLE_IMMOBILI. The next field starts at the literal 227, so the
        ' constant decides whether this field ends exactly where that one starts.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("AltraDestinazioneSpaziScoperti", InfoField.Tipo.Numerico, 217, TRACCIATO_IMPORT_CARTELLE_IMMOBILI, True))
        ' Four facade groups of nine one-character flags each run 227 to 236, 236 to 245, 245 to
        ' 254 and 254 to 263, with group k starting at 227 + 9 × (k − 1). AltraFacciata follows at
        ' 263 for 18 characters, up to 281.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaOltreDecametro1", InfoField.Tipo.Numerico, 227, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaInferioreDecametro1", InfoField.Tipo.Numerico, 228, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaPiazza1", InfoField.Tipo.Numerico, 229, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoAbitazioni1", InfoField.Tipo.Numerico, 230, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoUsoDiverso1", InfoField.Tipo.Numerico, 231, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePubblico1", InfoField.Tipo.Numerico, 232, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePrivato1", InfoField.Tipo.Numerico, 233, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaAltro1", InfoField.Tipo.Numerico, 234, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaFacciataAderenza1", InfoField.Tipo.Numerico, 235, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaOltreDecametro2", InfoField.Tipo.Numerico, 236, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaInferioreDecametro2", InfoField.Tipo.Numerico, 237, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaPiazza2", InfoField.Tipo.Numerico, 238, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoAbitazioni2", InfoField.Tipo.Numerico, 239, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoUsoDiverso2", InfoField.Tipo.Numerico, 240, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePubblico2", InfoField.Tipo.Numerico, 241, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePrivato2", InfoField.Tipo.Numerico, 242, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaAltro2", InfoField.Tipo.Numerico, 243, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaFacciataAderenza2", InfoField.Tipo.Numerico, 244, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaOltreDecametro3", InfoField.Tipo.Numerico, 245, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaInferioreDecametro3", InfoField.Tipo.Numerico, 246, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaPiazza3", InfoField.Tipo.Numerico, 247, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoAbitazioni3", InfoField.Tipo.Numerico, 248, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoUsoDiverso3", InfoField.Tipo.Numerico, 249, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePubblico3", InfoField.Tipo.Numerico, 250, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePrivato3", InfoField.Tipo.Numerico, 251, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaAltro3", InfoField.Tipo.Numerico, 252, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaFacciataAderenza3", InfoField.Tipo.Numerico, 253, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaOltreDecametro4", InfoField.Tipo.Numerico, 254, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaInferioreDecametro4", InfoField.Tipo.Numerico, 255, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaPiazza4", InfoField.Tipo.Numerico, 256, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoAbitazioni4", InfoField.Tipo.Numerico, 257, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaDistaccoFabbricatoUsoDiverso4", InfoField.Tipo.Numerico, 258, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePubblico4", InfoField.Tipo.Numerico, 259, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaVerdePrivato4", InfoField.Tipo.Numerico, 260, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaAltro4", InfoField.Tipo.Numerico, 261, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("TipoAffaccioStradaFacciataAderenza4", InfoField.Tipo.Numerico, 262, 1, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("AltraFacciata", InfoField.Tipo.Alfanumerico, 263, 18, True))
        ' AltraFacciata ends at 281, so 334 − 281 = 53 characters are unread in every B record.
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordB.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "C" come here and go to RecordC with ID column IDRecordC.
        Tracciato_DOC_DAT_RecordC = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' Record C is mostly one-character flags, with a 15-character description after each Altro
        ' flag. The structure flags run 17 to 22, and SPAltroDescrizione fills 22 to 37.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPMuratura", InfoField.Tipo.Numerico, 17, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPCementoArmato", InfoField.Tipo.Numerico, 18, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPFerro", InfoField.Tipo.Numerico, 19, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPPrefabbricate", InfoField.Tipo.Numerico, 20, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPAltro", InfoField.Tipo.Numerico, 21, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SPAltroDescrizione", InfoField.Tipo.Alfanumerico, 22, 15, True))
        ' The eight roof and cladding flags run 37 to 45, and TCAltroDescrizione fills 45 to 60.
        ' Each Altro flag group in this stretch is followed by a 15-character description, so the
        ' widths repeat as 5 + 15 for SP and 8 + 15 for TC.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCTerrazzaPraticabile", InfoField.Tipo.Numerico, 37, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCTerrazzaNonPraticabile", InfoField.Tipo.Numerico, 38, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCTetto", InfoField.Tipo.Numerico, 39, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCTamponature", InfoField.Tipo.Numerico, 40, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCMuraturaIntercapedine", InfoField.Tipo.Numerico, 41, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCPannelliPrefabbricati", InfoField.Tipo.Numerico, 42, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCFacciataContinua", InfoField.Tipo.Numerico, 43, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCAltro", InfoField.Tipo.Numerico, 44, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TCAltroDescrizione", InfoField.Tipo.Alfanumerico, 45, 15, True))
        ' The fifteen service flags run 60 to 75. DINumeroAscensori then takes two characters, 75
        ' to 77, and two 15-character descriptions fill 77 to 92 and 92 to 107, where the finish
        ' groups start.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIIdrico", InfoField.Tipo.Numerico, 60, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIElettrico", InfoField.Tipo.Numerico, 61, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIGas", InfoField.Tipo.Numerico, 62, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DITelefonico", InfoField.Tipo.Numerico, 63, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIFognario", InfoField.Tipo.Numerico, 64, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIRiscaldamentoCentralizzato", InfoField.Tipo.Numerico, 65, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIAcquaCaldaCentralizzata", InfoField.Tipo.Numerico, 66, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DICondizionamentoCentralizzato", InfoField.Tipo.Numerico, 67, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DICitofonico", InfoField.Tipo.Numerico, 68, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIVideoCitofonico", InfoField.Tipo.Numerico, 69, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIAntennaCentralizzata", InfoField.Tipo.Numerico, 70, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIAscensore", InfoField.Tipo.Numerico, 71, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIMontacarichi", InfoField.Tipo.Numerico, 72, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIAltro", InfoField.Tipo.Numerico, 73, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIEnergieAlternative", InfoField.Tipo.Numerico, 74, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DINumeroAscensori", InfoField.Tipo.Numerico, 75, 2, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIAltroDescrizione", InfoField.Tipo.Alfanumerico, 77, 15, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DIEnergieAlternativeDescrizione", InfoField.Tipo.Alfanumerico, 92, 15, True))

        ' Two finish groups of eight flags each run 107 to 115 and 115 to 123. Only the secondary
        ' group is followed by a description field.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleTinteggiatura", InfoField.Tipo.Numerico, 107, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleResinoPlastica", InfoField.Tipo.Numerico, 108, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipalePiastrelle", InfoField.Tipo.Numerico, 109, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleMarmo", InfoField.Tipo.Numerico, 110, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipalePannelli", InfoField.Tipo.Numerico, 111, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleLegno", InfoField.Tipo.Numerico, 112, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleIntonaco", InfoField.Tipo.Numerico, 113, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFEPrincipaleAltro", InfoField.Tipo.Numerico, 114, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaTinteggiatura", InfoField.Tipo.Numerico, 115, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaResinoPlastica", InfoField.Tipo.Numerico, 116, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaPiastrelle", InfoField.Tipo.Numerico, 117, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaMarmo", InfoField.Tipo.Numerico, 118, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaPannelli", InfoField.Tipo.Numerico, 119, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaLegno", InfoField.Tipo.Numerico, 120, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaIntonaco", InfoField.Tipo.Numerico, 121, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaAltro", InfoField.Tipo.Numerico, 122, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TFESecondariaAltroDescrizione", InfoField.Tipo.Alfanumerico, 123, 15, True))
        ' Two groups of three frame flags run 138 to 141 and 141 to 144, then one shared
        ' 15-character description runs to 159.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiPortoneLegno", InfoField.Tipo.Numerico, 138, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiPortoneMetallo", InfoField.Tipo.Numerico, 139, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiPortoneAltro", InfoField.Tipo.Numerico, 140, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiAltriLegno", InfoField.Tipo.Numerico, 141, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiAltriMetallo", InfoField.Tipo.Numerico, 142, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiAltriAltro", InfoField.Tipo.Numerico, 143, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SerramentiAltroAltroDescrizione", InfoField.Tipo.Alfanumerico, 144, 15, True))
        ' FinitureParticolarePregio is a 20-character text, 159 to 179, starting where the frame
        ' description ends. The floor flags that follow form two groups of six, atrium 179 to 185
        ' and stairs 185 to 191.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinitureParticolarePregio", InfoField.Tipo.Alfanumerico, 159, 20, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioMarmo", InfoField.Tipo.Numerico, 179, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioPiastrelle", InfoField.Tipo.Numerico, 180, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioMoquette", InfoField.Tipo.Numerico, 181, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioMaterialiPlastici", InfoField.Tipo.Numerico, 182, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioLegno", InfoField.Tipo.Numerico, 183, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneAtrioAltro", InfoField.Tipo.Numerico, 184, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleMarmo", InfoField.Tipo.Numerico, 185, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScalePiastrelle", InfoField.Tipo.Numerico, 186, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleMoquette", InfoField.Tipo.Numerico, 187, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleMaterialiPlastici", InfoField.Tipo.Numerico, 188, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleLegno", InfoField.Tipo.Numerico, 189, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleAltro", InfoField.Tipo.Numerico, 190, 1, True))
        ' Only the stairs group has a description, 191 to 206. The atrium group's Altro flag at
        ' 184 has no description field of its own.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("TipoPavimentazioneScaleAltroDescrizione", InfoField.Tipo.Alfanumerico, 191, 15, True))
        ' The wall-finish flags form two groups of seven, atrium 206 to 213 and stairs 213 to 220.
        ' Again only the stairs group is followed by a description, 220 to 235.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioIdropittura", InfoField.Tipo.Numerico, 206, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioResina", InfoField.Tipo.Numerico, 207, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioSmalto", InfoField.Tipo.Numerico, 208, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioPlastica", InfoField.Tipo.Numerico, 209, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioLegno", InfoField.Tipo.Numerico, 210, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioMarmo", InfoField.Tipo.Numerico, 211, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiAtrioAltro", InfoField.Tipo.Numerico, 212, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleIdropittura", InfoField.Tipo.Numerico, 213, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleResina", InfoField.Tipo.Numerico, 214, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleSmalto", InfoField.Tipo.Numerico, 215, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScalePlastica", InfoField.Tipo.Numerico, 216, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleLegno", InfoField.Tipo.Numerico, 217, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleMarmo", InfoField.Tipo.Numerico, 218, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleAltro", InfoField.Tipo.Numerico, 219, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("FinituraParetiScaleAltroDescrizione", InfoField.Tipo.Alfanumerico, 220, 15, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniMuratura", InfoField.Tipo.Numerico, 235, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniMetalli", InfoField.Tipo.Numerico, 236, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniMaglie", InfoField.Tipo.Numerico, 237, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniPrefabbricati", InfoField.Tipo.Numerico, 238, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniAltro", InfoField.Tipo.Numerico, 239, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("RecinzioniAltroDescrizione", InfoField.Tipo.Alfanumerico, 240, 15, True))
        ' RecinzioniAltroDescrizione ends at 255 and SoggettoVincoliStorici is at 256, so position
        ' 255 is not read. DescrizioneVincolo then runs 257 to 272, and 272 to 334 is unread.
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("SoggettoVincoliStorici", InfoField.Tipo.Numerico, 256, 1, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("DescrizioneVincolo", InfoField.Tipo.Alfanumerico, 257, 15, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordC.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "H" come here and go to RecordH. Names such as VaniProncipaliNumero and
        ' DotazioneAscensoreUsoEsclusico are used exactly as written, since each becomes a column
        ' name of the INSERT and must match the table.
        Tracciato_DOC_DAT_RecordH = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' Four 20-character unit identifiers run from 17, with group k at 17 + 20 × (k − 1). They
        ' end at 97, where AnnoCostruzione begins.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSezione1", InfoField.Tipo.Alfanumerico, 17, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUFoglio1", InfoField.Tipo.Alfanumerico, 20, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUNumero1", InfoField.Tipo.Alfanumerico, 24, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUDenominatore1", InfoField.Tipo.Numerico, 29, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSubalterno1", InfoField.Tipo.Alfanumerico, 33, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSezione2", InfoField.Tipo.Alfanumerico, 37, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUFoglio2", InfoField.Tipo.Alfanumerico, 40, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUNumero2", InfoField.Tipo.Alfanumerico, 44, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUDenominatore2", InfoField.Tipo.Numerico, 49, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSubalterno2", InfoField.Tipo.Alfanumerico, 53, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSezione3", InfoField.Tipo.Alfanumerico, 57, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUFoglio3", InfoField.Tipo.Alfanumerico, 60, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUNumero3", InfoField.Tipo.Alfanumerico, 64, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUDenominatore3", InfoField.Tipo.Numerico, 69, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSubalterno3", InfoField.Tipo.Alfanumerico, 73, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSezione4", InfoField.Tipo.Alfanumerico, 77, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUFoglio4", InfoField.Tipo.Alfanumerico, 80, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUNumero4", InfoField.Tipo.Alfanumerico, 84, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUDenominatore4", InfoField.Tipo.Numerico, 89, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("UIUSubalterno4", InfoField.Tipo.Alfanumerico, 93, 4, True))
        ' The construction and renovation years take 97 to 101 and 101 to 105, right after the
        ' fourth unit identifier. CategoriaImmobile at 105 is the first position also covered by
        ' the second reading of this record, which starts with LocaliPrincipaliPiano1.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AnnoCostruzione", InfoField.Tipo.Numerico, 97, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AnnoRistrutturazione", InfoField.Tipo.Numerico, 101, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("CategoriaImmobile", InfoField.Tipo.Numerico, 105, 1, True))
        ' The unit counts and surfaces that follow are read as plain numeric fields of two to six
        ' characters. This layout converts none of them.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("VaniProncipaliNumero", InfoField.Tipo.Numerico, 106, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("VaniProncipaliSuperficie", InfoField.Tipo.Numerico, 111, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriDirettiNumero1", InfoField.Tipo.Numerico, 116, 2, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriDirettiSuperficie1", InfoField.Tipo.Numerico, 118, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriDirettiNumero2", InfoField.Tipo.Numerico, 123, 2, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriDirettiSuperficie2", InfoField.Tipo.Numerico, 125, 5, True))
        ' VaniPrincipaliSuperficieLorda at 130 follows the second direct-accessory surface, which
        ' ends at 130. The run of five- and four-character values continues without gaps to
        ' PertinenzeUsoEsclusivoSuperficieLorda1, which ends at 159.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("VaniPrincipaliSuperficieLorda", InfoField.Tipo.Numerico, 130, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriIndirettiNumero", InfoField.Tipo.Numerico, 135, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoriIndirettiSuperficieLorda", InfoField.Tipo.Numerico, 139, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DipendenzeUsoEsclusivoSuperficieLorda1", InfoField.Tipo.Numerico, 144, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DipendenzeUsoEsclusivoSuperficieLorda2", InfoField.Tipo.Numerico, 149, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PertinenzeUsoEsclusivoSuperficieLorda1", InfoField.Tipo.Numerico, 154, 5, True))
        ' The 15-character description at 159 to 174 is followed by its own five-character
        ' surface, 174 to 179, and then a six-character total, 179 to 185.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PertinenzeUsoEsclusivoAltraDescrizione", InfoField.Tipo.Alfanumerico, 159, 15, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PertinenzeUsoEsclusivoAltraSuperficieLorda", InfoField.Tipo.Numerico, 174, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PertinenzeSuperficieLorda", InfoField.Tipo.Numerico, 179, 6, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("ParcheggioAutoPosti", InfoField.Tipo.Numerico, 185, 4, True))
        ' AltezzaMediaUIU takes 189 to 192 and SuperficieVaniPrincipaliInferiori230 192 to 197.
        ' PianiFuoriTerraNumero starts at 201, and the second reading below stops at 193, so 197
        ' to 201 is not read by either.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AltezzaMediaUIU", InfoField.Tipo.Numerico, 189, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("SuperficieVaniPrincipaliInferiori230", InfoField.Tipo.Numerico, 192, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PianiFuoriTerraNumero", InfoField.Tipo.Numerico, 201, 2, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PianiFuoriTerraMc", InfoField.Tipo.Numerico, 203, 6, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PianiEntroTerraNumero", InfoField.Tipo.Numerico, 209, 2, True))
        ' The floor counts and volumes alternate two- and six-character fields, 201 to 203, 203 to
        ' 209, 209 to 211 and 211 to 217.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PianiEntroTerraMc", InfoField.Tipo.Numerico, 211, 6, True))
        ' From here the layout starts again at 105, over positions already mapped from
        ' CategoriaImmobile onwards, and runs to 193. Both sets are extracted from every H record,
        ' so the same characters land in two differently named fields. Moving either set does not
        ' free the positions for the other.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliPiano1", InfoField.Tipo.Alfanumerico, 105, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliSuperficieLorda1", InfoField.Tipo.Numerico, 108, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliSuperficieUtile1", InfoField.Tipo.Numerico, 113, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliPiano2", InfoField.Tipo.Alfanumerico, 118, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliSuperficieLorda2", InfoField.Tipo.Numerico, 121, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliPrincipaliSuperficieUtile2", InfoField.Tipo.Numerico, 126, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiPiano1", InfoField.Tipo.Alfanumerico, 131, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiSuperficieLorda1", InfoField.Tipo.Numerico, 134, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiSuperficieUtile1", InfoField.Tipo.Numerico, 139, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiPiano2", InfoField.Tipo.Alfanumerico, 144, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiSuperficieLorda2", InfoField.Tipo.Numerico, 147, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriDirettiSuperficieUtile2", InfoField.Tipo.Numerico, 152, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiPiano1", InfoField.Tipo.Alfanumerico, 157, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiSuperficieLorda1", InfoField.Tipo.Numerico, 160, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiSuperficieUtile1", InfoField.Tipo.Numerico, 165, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiPiano2", InfoField.Tipo.Alfanumerico, 170, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiSuperficieLorda2", InfoField.Tipo.Numerico, 173, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("LocaliAccessoriIndirettiSuperficieUtile2", InfoField.Tipo.Numerico, 178, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DipendenzeUsoEsclusivoSuperficieLordaAltro1", InfoField.Tipo.Numerico, 183, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DipendenzaUsoEsclusivoSuperficieLordaAltro2", InfoField.Tipo.Numerico, 188, 5, True))
        ' PertinenzeUsoEsclusivoSuperficie starts at 213, inside PianiEntroTerraMc, which runs 211
        ' to 217, so positions 213 to 216 feed both columns. NumeroPostiAuto follows at 218 to
        ' 222, and nothing is read from 222 until AccessoCarrabile at 228.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PertinenzeUsoEsclusivoSuperficie", InfoField.Tipo.Numerico, 213, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("NumeroPostiAuto", InfoField.Tipo.Numerico, 218, 4, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AccessoCarrabile", InfoField.Tipo.Numerico, 228, 1, True))
        ' AccessoCarrabile at 228 and AltezzaMediaLocaliPrincipali at 230 leave 229 unread. The
        ' height and the surface after it run 230 to 238, and then 238 to 243 is unread before
        ' PostoAutoScoperto.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AltezzaMediaLocaliPrincipali", InfoField.Tipo.Numerico, 230, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("SuperficieVaniPrincipaliAltezzeInferiori230cm", InfoField.Tipo.Numerico, 233, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PostoAutoScoperto", InfoField.Tipo.Numerico, 243, 1, True))
        ' After PostoAutoScoperto at 243, positions 244 and 245 are unread. CategoriaCatastale
        ' takes 246 to 249, ending where the nine equipment flags begin.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("CategoriaCatastale", InfoField.Tipo.Alfanumerico, 246, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneRiscaldamento", InfoField.Tipo.Numerico, 249, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneAcquaCalda", InfoField.Tipo.Numerico, 250, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneCondizionamento", InfoField.Tipo.Numerico, 251, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneCitofonico", InfoField.Tipo.Numerico, 252, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneVideoCitofonico", InfoField.Tipo.Numerico, 253, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneAscensoreUsoEsclusico", InfoField.Tipo.Numerico, 254, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneAscensore", InfoField.Tipo.Numerico, 255, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneAscensoreServizio", InfoField.Tipo.Numerico, 256, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("DotazioneMontacarichi", InfoField.Tipo.Numerico, 257, 1, True))
        ' NumeroAscensori is a three-character count at 258 to 261, after the nine flags at 249 to
        ' 258. AltreDotazioni then takes 15 characters, up to 276.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("NumeroAscensori", InfoField.Tipo.Numerico, 258, 3, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("AltreDotazioni", InfoField.Tipo.Alfanumerico, 261, 15, True))
        ' Three floor-finish groups of seven one-character flags each run 295 to 302, 302 to 309
        ' and 309 to 316. A 15-character description then runs to 331. Positions 276 to 295, after
        ' AltreDotazioni, are not read.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMarmo1", InfoField.Tipo.Numerico, 295, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleCeramica1", InfoField.Tipo.Numerico, 296, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleMarmo1", InfoField.Tipo.Numerico, 297, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMoquette1", InfoField.Tipo.Numerico, 298, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneGomme1", InfoField.Tipo.Numerico, 299, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneParquet1", InfoField.Tipo.Numerico, 300, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneAltro1", InfoField.Tipo.Numerico, 301, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMarmo2", InfoField.Tipo.Numerico, 302, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleCeramica2", InfoField.Tipo.Numerico, 303, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleMarmo2", InfoField.Tipo.Numerico, 304, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMoquette2", InfoField.Tipo.Numerico, 305, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneGomme2", InfoField.Tipo.Numerico, 306, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneParquet2", InfoField.Tipo.Numerico, 307, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneAltro2", InfoField.Tipo.Numerico, 308, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMarmo3", InfoField.Tipo.Numerico, 309, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleCeramica3", InfoField.Tipo.Numerico, 310, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazionePiastrelleMarmo3", InfoField.Tipo.Numerico, 311, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneMoquette3", InfoField.Tipo.Numerico, 312, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneGomme3", InfoField.Tipo.Numerico, 313, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneParquet3", InfoField.Tipo.Numerico, 314, 1, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneAltro3", InfoField.Tipo.Numerico, 315, 1, True))
        ' The floor-finish description runs 316 to 331 and ends where CategoriaAlfabetica begins.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("PavimentazioneAltroDescrizione", InfoField.Tipo.Alfanumerico, 316, 15, True))
        ' CategoriaAlfabetica is one character here at 331, but two characters at the same
        ' position in record M.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("CategoriaAlfabetica", InfoField.Tipo.Alfanumerico, 331, 1, True))
        ' CategoriaAlfabetica ends at 332 in this record, so 332 and 333 are not read before
        ' CodiceCatastale at 334.
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordH.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "I" come here and go to RecordI. This list has 19 fields: the six header
        ' fields, eight door flags, one description, DestinazioneUso, CategoriaAppartenenza and
        ' the two trailer fields.
        Tracciato_DOC_DAT_RecordI = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' The first field after the header starts at 44, so positions 17 to 44 are not read in
        ' this layout. Two groups of four door flags run 44 to 48 and 48 to 52, followed by a
        ' 15-character description that runs to 67.
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniLegno1", InfoField.Tipo.Numerico, 44, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniLegnoTamburato1", InfoField.Tipo.Numerico, 45, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniMetallo1", InfoField.Tipo.Numerico, 46, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniAltro1", InfoField.Tipo.Numerico, 47, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniLegno2", InfoField.Tipo.Numerico, 48, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniLegnoTamburato2", InfoField.Tipo.Numerico, 49, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniMetallo2", InfoField.Tipo.Numerico, 50, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniAltro2", InfoField.Tipo.Numerico, 51, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("InfissiInterniAltroDescrizione", InfoField.Tipo.Alfanumerico, 52, 15, True))
        ' DestinazioneUso takes 50 characters, 198 to 248. Between the door description, which
        ' ends at 67, and this field, 131 characters are not read. Positions 248 to 259 are also
        ' unread before the one-character CategoriaAppartenenza.
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("DestinazioneUso", InfoField.Tipo.Alfanumerico, 198, 50, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("CategoriaAppartenenza", InfoField.Tipo.Alfanumerico, 259, 1, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordI.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "L" come here and go to RecordL. Apart from the shared header and trailer,
        ' this record yields one column, Osservazioni.
        Tracciato_DOC_DAT_RecordL = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' Osservazioni takes 300 characters, from 17 to 317, leaving 317 to 334 unread before
        ' CodiceCatastale.
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("Osservazioni", InfoField.Tipo.Alfanumerico, 17, 300, True))
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordL.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "M" come here and go to RecordM with ID column IDRecordM.
        Tracciato_DOC_DAT_RecordM = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' The land-register reference has a second Numero and Denominatore but no Subalterno, and
        ' runs 17 to 42. The urban reference that follows does carry a Subalterno and ends at 62.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTSezione1", InfoField.Tipo.Alfanumerico, 17, 3, True))
        ' RIFCTSezione1 to RIFCTDenominatore2 take 3, 4, 5, 4, 5 and 4 characters, the same widths
        ' as the particle reference at the start of record B. There the columns are named without
        ' the RIFCT prefix.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTFoglio1", InfoField.Tipo.Alfanumerico, 20, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTNumero1", InfoField.Tipo.Alfanumerico, 24, 5, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTDenominatore1", InfoField.Tipo.Numerico, 29, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTNumero2", InfoField.Tipo.Alfanumerico, 33, 5, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCTDenominatore2", InfoField.Tipo.Numerico, 38, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCUSezione", InfoField.Tipo.Alfanumerico, 42, 3, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCUFoglio", InfoField.Tipo.Alfanumerico, 45, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCUNumero", InfoField.Tipo.Alfanumerico, 49, 5, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCUDenominatore", InfoField.Tipo.Numerico, 54, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RIFCUSubalterno", InfoField.Tipo.Alfanumerico, 58, 4, True))
        ' AnnoCostruzione and AnnoRistrutturazione take 62 to 66 and 66 to 70 here. Fields of the
        ' same names sit at 67, 97 and 107 in records B, H and P. Each layout keeps its own
        ' starts, so the columns share names across tables but not positions.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AnnoCostruzione", InfoField.Tipo.Numerico, 62, 4, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AnnoRistrutturazione", InfoField.Tipo.Numerico, 66, 4, True))
        ' DescrizioneAzienda takes 60 characters, from 70 to 130. The one- and two-character
        ' connection flags and distances that follow run without gaps up to 145.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("DescrizioneAzienda", InfoField.Tipo.Alfanumerico, 70, 60, True))
        ' NumeroFabbricati, 130 to 132, and NumeroUnitaDestinazioneOrdinaria, 132 to 135, follow
        ' the 60-character company description directly, and the one-character connection flags
        ' begin at 135.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("NumeroFabbricati", InfoField.Tipo.Numerico, 130, 2, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("NumeroUnitaDestinazioneOrdinaria", InfoField.Tipo.Numerico, 132, 3, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("RaccordoFerrovario", InfoField.Tipo.Numerico, 135, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("Autostrada", InfoField.Tipo.Numerico, 136, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AutostradaDistanza", InfoField.Tipo.Numerico, 137, 2, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("SvincoliServizio", InfoField.Tipo.Numerico, 139, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("StradePrincipali", InfoField.Tipo.Numerico, 140, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("DistanzaStradePrincipali", InfoField.Tipo.Numerico, 141, 2, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ScaloMarittimo", InfoField.Tipo.Numerico, 143, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ScaloAeroportuale", InfoField.Tipo.Numerico, 144, 1, True))
        ' The free-text fields here take 40, 15, 40, 40 and 39 characters, and together reach 331.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AltroCollegamento", InfoField.Tipo.Alfanumerico, 145, 40, True))
        ' PesaPonte at 185 is a one-character flag, and CaricoPesaPonte takes the three characters
        ' after it, 186 to 189. Both follow directly after the 40-character AltroCollegamento,
        ' which ends at 185.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("PesaPonte", InfoField.Tipo.Numerico, 185, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("CaricoPesaPonte", InfoField.Tipo.Numerico, 186, 3, True))
        ' Eight one-character flags run 189 to 197, from Depurazione to Antiintrusione.
        ' AntiintrusioneDescrizione then takes 197 to 212, right after the last of them.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("Depurazione", InfoField.Tipo.Numerico, 189, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("DepurazioneAzienda", InfoField.Tipo.Numerico, 190, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("DepurazioneConsortile", InfoField.Tipo.Numerico, 191, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AbbattimentoFiumi", InfoField.Tipo.Numerico, 192, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("Antiincendio", InfoField.Tipo.Numerico, 193, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("UscitaSicurezza", InfoField.Tipo.Numerico, 194, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("ScaleEmergenza", InfoField.Tipo.Numerico, 195, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("Antiintrusione", InfoField.Tipo.Numerico, 196, 1, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AntiintrusioneDescrizione", InfoField.Tipo.Alfanumerico, 197, 15, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("AltroImpiantoDescrizione", InfoField.Tipo.Alfanumerico, 212, 40, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("PavimentazioniPiazzali", InfoField.Tipo.Alfanumerico, 252, 40, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("PavimentazioniParcheggi", InfoField.Tipo.Alfanumerico, 292, 39, True))
        ' CategoriaAlfabetica is two characters here, from 331 to 333, directly after
        ' PavimentazioniParcheggi ends at 331. Position 333 is left unread before CodiceCatastale.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("CategoriaAlfabetica", InfoField.Tipo.Alfanumerico, 331, 2, True))
        ' CodiceCatastale follows the single unread position 333. This record is read from 17 to
        ' 333 without gaps apart from that one position.
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordM.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "N" come here and go to RecordN with ID column IDRecordN.
        Tracciato_DOC_DAT_RecordN = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' The text and height fields run 17 to 201 without gaps. SpaziVerde takes 40,
        ' RecinzioniAltezzaMedia 4, RecinzioniMateriale 60, AccessoCustodito 40 and Altro 40,
        ' which add up to 184, and 17 + 184 = 201.
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("SpaziVerde", InfoField.Tipo.Alfanumerico, 17, 40, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("RecinzioniAltezzaMedia", InfoField.Tipo.Numerico, 57, 4, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("RecinzioniMateriale", InfoField.Tipo.Alfanumerico, 61, 60, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("AccessoCustodito", InfoField.Tipo.Alfanumerico, 121, 40, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("Altro", InfoField.Tipo.Alfanumerico, 161, 40, True))
        ' Six six-character area values run 201 to 237. ParcheggiNumeroPosti is then a
        ' three-character count, 237 to 240, followed by two more six-character values up to 252
        ' and the four-character AnnoRiferimento up to 256.
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("AreaTotaleLorda", InfoField.Tipo.Numerico, 201, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("AreaCoperta", InfoField.Tipo.Numerico, 207, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("Tettoie", InfoField.Tipo.Numerico, 213, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("DepositoMateriali", InfoField.Tipo.Numerico, 219, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("PassaggiPiazzaliManovra", InfoField.Tipo.Numerico, 225, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ParcheggiMetriQuadri", InfoField.Tipo.Numerico, 231, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ParcheggiNumeroPosti", InfoField.Tipo.Numerico, 237, 3, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("SpaziVerdeMetriQuadri", InfoField.Tipo.Numerico, 240, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("VolumeTotaleMetriQuadri", InfoField.Tipo.Numerico, 246, 6, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("AnnoRiferimento", InfoField.Tipo.Numerico, 252, 4, True))
        ' These three estimates use the NumericoIIIIIIID type, nine characters each.
        ' RenditaCatastaleEuro just below is also nine characters but uses plain Numerico.
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("StimaComparativaEuro", InfoField.Tipo.NumericoIIIIIIID, 256, 9, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("StimaSommariaEuro", InfoField.Tipo.NumericoIIIIIIID, 265, 9, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("ValutazioneAttribuita", InfoField.Tipo.NumericoIIIIIIID, 274, 9, True))
        ' The rate is read in two fields: a one-character integer part and a four-character
        ' decimal part. Nothing here combines them.
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("SaggioFruttositaIntera", InfoField.Tipo.Numerico, 283, 1, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("SaggioFruttositaDecimale", InfoField.Tipo.Numerico, 284, 4, True))
        ' RenditaCatastaleEuro takes 288 to 297, and RenditaCatastaleTonda 13 characters up to
        ' 310. Positions 310 to 334 are not read.
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("RenditaCatastaleEuro", InfoField.Tipo.Numerico, 288, 9, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("RenditaCatastaleTonda", InfoField.Tipo.Numerico, 297, 13, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordN.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "O" come here and go to RecordO with ID column IDRecordO.
        Tracciato_DOC_DAT_RecordO = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("TipoStima", InfoField.Tipo.Numerico, 17, 1, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCRiferimentoCorpoFabbrica", InfoField.Tipo.Alfanumerico, 18, 2, True))
        ' SCRiferimentoCorpoFabbrica ends at 20 and SCTipologia starts at 21, so position 20 is
        ' not read.
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCTipologia", InfoField.Tipo.Alfanumerico, 21, 8, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCDestinazione", InfoField.Tipo.Alfanumerico, 29, 19, True))
        ' SCDestinazione takes 29 to 48. Three numeric values of 6, 8 and 6 characters then run 48
        ' to 68, so SCValoriMilioni ends at 68, well inside the span that AltroTipoStima also
        ' reads.
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCConsistenza", InfoField.Tipo.Numerico, 48, 6, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCValoriUnitari", InfoField.Tipo.Numerico, 54, 8, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("SCValoriMilioni", InfoField.Tipo.Numerico, 62, 6, True))
        ' AltroTipoStima starts at 18 and runs 300 characters to 318, over every SC field above
        ' it. Both readings are extracted from each O record. This method does not choose between
        ' them by TipoStima.
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("AltroTipoStima", InfoField.Tipo.Alfanumerico, 18, 300, True))
        ' AltroTipoStima ends at 318, which leaves 318 to 334 unread before this trailer.
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordO.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "P" come here and go to RecordP with ID column IDRecordP.
        Tracciato_DOC_DAT_RecordP = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' NumeroLetteraRiferimento takes 17 to 22 and NumeroPlanimetria 22 to 37, both
        ' Alfanumerico, directly before the first identifier group.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("NumeroLetteraRiferimento", InfoField.Tipo.Alfanumerico, 17, 5, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("NumeroPlanimetria", InfoField.Tipo.Alfanumerico, 22, 15, True))
        ' Two 20-character identifier groups start at 37 and 57 and end at 77, where
        ' DestinazionePrincipale begins.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Sezione1", InfoField.Tipo.Alfanumerico, 37, 3, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Foglio1", InfoField.Tipo.Alfanumerico, 40, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Numero1", InfoField.Tipo.Alfanumerico, 44, 5, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Denominatore1", InfoField.Tipo.Numerico, 49, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Subalterno1", InfoField.Tipo.Alfanumerico, 53, 4, True))
        ' Sezione2 is declared Numerico, while Sezione1 in the group above is Alfanumerico. Both
        ' are three characters, but the two columns get values prepared for different InfoField
        ' types.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Sezione2", InfoField.Tipo.Numerico, 57, 3, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Foglio2", InfoField.Tipo.Alfanumerico, 60, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Numero2", InfoField.Tipo.Alfanumerico, 64, 5, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Denominatore2", InfoField.Tipo.Numerico, 69, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Subalterno2", InfoField.Tipo.Alfanumerico, 73, 4, True))
        ' DestinazionePrincipale is 30 characters, 77 to 107. The two four-character years follow
        ' at 107 to 115, and the structure flags start at 115.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("DestinazionePrincipale", InfoField.Tipo.Alfanumerico, 77, 30, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("AnnoCostruzione", InfoField.Tipo.Numerico, 107, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("AnnoRistrutturazione", InfoField.Tipo.Numerico, 111, 4, True))
        ' Five one-character structure flags run 115 to 120. Altro here is a 20-character text,
        ' 120 to 140, not a flag with a separate description.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Muratura", InfoField.Tipo.Numerico, 115, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CementoArmato", InfoField.Tipo.Numerico, 116, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Ferro", InfoField.Tipo.Numerico, 117, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("PrefabbricatiLeggeri", InfoField.Tipo.Numerico, 118, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("PrefabbricatiPesanti", InfoField.Tipo.Numerico, 119, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Altro", InfoField.Tipo.Alfanumerico, 120, 20, True))
        ' Eight one-character roof flags at 140 to 147 come before the 30-character
        ' CoperturaAltro.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaTetto", InfoField.Tipo.Numerico, 140, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaPiana", InfoField.Tipo.Numerico, 141, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaShed", InfoField.Tipo.Numerico, 142, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaVolta", InfoField.Tipo.Numerico, 143, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaFerro", InfoField.Tipo.Numerico, 144, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaCementoArmato", InfoField.Tipo.Numerico, 145, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaMista", InfoField.Tipo.Numerico, 146, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaLegno", InfoField.Tipo.Numerico, 147, 1, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CoperturaAltro", InfoField.Tipo.Alfanumerico, 148, 30, True))
        ' Six 20-character texts run 178 to 298, where the surface fields begin: 178 + 6 × 20 =
        ' 298.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Solai", InfoField.Tipo.Alfanumerico, 178, 20, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Tamponature", InfoField.Tipo.Alfanumerico, 198, 20, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("FinestreLuciPorte", InfoField.Tipo.Alfanumerico, 218, 20, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("PavimentazionePrevalente", InfoField.Tipo.Alfanumerico, 238, 20, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("RifinituraEsternaPrevalente", InfoField.Tipo.Alfanumerico, 258, 20, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ServiziIgienici", InfoField.Tipo.Alfanumerico, 278, 20, True))
        ' Eight 4-character surface fields run back to back from 298 to 330.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("RicoveroOperaiSuperficie", InfoField.Tipo.Numerico, 298, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("ProntoSoccorsoSuperficie", InfoField.Tipo.Numerico, 302, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("DirezioneTecnicaSuperficie", InfoField.Tipo.Numerico, 306, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("DirezioneAmministrativaSuperficie", InfoField.Tipo.Numerico, 310, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("MensaSuperficie", InfoField.Tipo.Numerico, 314, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("LocaliRitrovoSuperficie", InfoField.Tipo.Numerico, 318, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CustodiaSuperficie", InfoField.Tipo.Numerico, 322, 4, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("AltroSuperficie", InfoField.Tipo.Numerico, 326, 4, True))
        ' AltroSuperficie ends at 330, so 330 to 334 is not read before CodiceCatastale.
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordP.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "Q" come here and go to RecordQ with ID column IDRecordQ.
        Tracciato_DOC_DAT_RecordQ = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' After the floor counts, surfaces and volume, the 250-character NotizieParticolari runs
        ' 41 to 291.
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("PianiFuoriTerra", InfoField.Tipo.Numerico, 17, 3, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("PianiEntroTerra", InfoField.Tipo.Numerico, 20, 2, True))
        ' PianiFuoriTerra takes 3 characters and PianiEntroTerra 2, from 17 to 22. The two
        ' six-character surfaces then run 22 to 34, and VolumeTotale 34 to 41.
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("SuperficieCoperta", InfoField.Tipo.Numerico, 22, 6, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("SuperficieSviluppata", InfoField.Tipo.Numerico, 28, 6, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("VolumeTotale", InfoField.Tipo.Numerico, 34, 7, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("NotizieParticolari", InfoField.Tipo.Alfanumerico, 41, 250, True))
        ' NotizieParticolari ends at 291, so 334 − 291 = 43 characters are unread.
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordQ.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

        ' Lines typed "R" come here and go to RecordR. "R" is the last code SettaTracciatoDocfa
        ' maps: any other character makes it return False, and the import skips the line.
        Tracciato_DOC_DAT_RecordR = New List(Of InfoField)
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("ProgressivoVariazione", InfoField.Tipo.Numerico, 0, 4, True)) '1
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("ProgressivoModello", InfoField.Tipo.Numerico, 4, 3, True)) '2
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("IdentificativoRecord", InfoField.Tipo.Alfanumerico, 7, 1, True)) '2
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 8, 3, True))
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("ProgressivoTrascinatoZero", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 5, True))
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 16, 1, True))
        ' One 300-character text field covers 17 to 317, the same span as Osservazioni in record
        ' L.
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("ImpiantiStabilmenteInfissi", InfoField.Tipo.Alfanumerico, 17, 300, True))
        ' The 300-character text ends at 317, and the trailer at 334 and 348 follows. This list
        ' holds nine fields: the six header fields, one text and the two trailer fields.
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 334, 5, True))
        Tracciato_DOC_DAT_RecordR.Add(New InfoField("Versione", InfoField.Tipo.Alfanumerico, 348, 2, True))

    End Sub

#End Region

End Class
