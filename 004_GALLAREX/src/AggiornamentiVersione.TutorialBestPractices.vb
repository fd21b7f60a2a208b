' Seeds reference data for one release step of AggiornamentiVersione: a tutorial list, sixteen
' audit motivations and their per-year templates, all written as fixed SQL literals sent through
' DB.ExecQry. Control passes through three stages in a fixed order: the tutorial table, then the
' motivations, then the templates. The last two stages are reached only from the Catch of the
' first stage's probe. Templates come last because each one names a motivation by ID, and those
' IDs must exist once the step ends. No state outlives the call; the only locals are the SQL
' string and the unused result table.
Partial Public Class AggiornamentiVersione

        ''' <summary>
        ''' Release step. It tests for tutorial_bestpractices by querying it, and only if that query
        ''' throws does it create and fill the table and then rebuild accertamenti_motivazioni and
        ''' accertamenti_motivazioni_modelli. Calling it again after a completed run does nothing,
        ''' because the SELECT then succeeds. Statements go out one call at a time. If one throws,
        ''' the exception leaves the method, later statements are not run, and rows already written
        ''' are not removed here.
        ''' </summary>
        Public Shared Sub ApplicaRelease20150121()
            ' Cm holds only the two statements built in pieces, the probe and the CREATE TABLE.
            ' Every INSERT and DELETE below is passed to DB.ExecQry as an inline literal and never
            ' goes through Cm, so editing Cm affects just those two statements.
            Dim Cm As String
            ' Dt starts as Nothing and is handed only to the probe call. After that call this
            ' method never reads it, so whatever it holds afterwards has no effect on which branch
            ' runs.
            Dim Dt As DataTable = Nothing

            ' The Try wraps nothing but the probe. An exception thrown inside a Catch block is not
            ' caught again by the same Try, and there is no Finally, so nothing below is retried
            ' or cleaned up here.
            Try
                ' The SELECT names no columns and has no WHERE, so on every later call it asks for
                ' the whole table just to learn that the query succeeds. With the sixteen rows
                ' written below, that request stays small unless the table grows.
                Cm = " SELECT * FROM tutorial_bestpractices"

                ' The rows returned into Dt are never read. The query only serves as an existence
                ' test, and a thrown exception is taken to mean the table is absent.
                DB.ExecQry(Cm, Dt, Nothing, Nothing)
            Catch ex As Exception
                ' Any exception from the SELECT lands here, not only a missing table. If the table
                ' exists but the query failed for another reason, this CREATE TABLE throws.
                ' Because it is inside the Catch, that exception leaves the method before anything
                ' is written.
                Cm = "CREATE TABLE tutorial_bestpractices("
                ' IDBestPractices is NOT NULL but carries no PRIMARY KEY or UNIQUE clause, so
                ' nothing in the schema created here stops two rows from sharing an ID. The
                ' distinct values 1 to 16 come only from the literal list below.
                Cm += vbTab & "IDBestPractices INTEGER NOT NULL,"
                ' Titolo and File have no NOT NULL, so unlike the ID they accept nulls. Every row
                ' written below still supplies both.
                Cm += vbTab & "Titolo VARCHAR(250),"
                ' File is the last column and so has no trailing comma. A column added after it
                ' needs a comma appended here, otherwise the statement built in Cm will not parse.
                Cm += vbTab & "File VARCHAR(250)"
                ' Joined, Cm reads CREATE TABLE tutorial_bestpractices( followed by the three
                ' column definitions, each preceded by a tab, then the closing parenthesis. The
                ' tabs only separate tokens, and SQL treats them as whitespace.
                Cm += ")"

                ' Once this statement succeeds the table exists, so the probe at the top will
                ' succeed on any later call. If an insert or DELETE further down then fails,
                ' calling the step again will not resume the work, because control never reaches
                ' this Catch a second time.
                DB.ExecQry(Cm)

                ' These inserts run only right after the CREATE TABLE, so the table is empty and
                ' IDs 1 to 16 cannot already be present. Each Titolo starts with its own ID.
                ' Values are SQL literals, so a title or file name containing a single quote would
                ' have to be written with the quote doubled, and both must fit the 250 characters
                ' declared above.
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (1,'1 ICI_IMU e Rifiuti_Utenze Non Domestiche_GALLAREX','1 ICI_IMU e Rifiuti_Utenze Non Domestiche_GALLAREX.pdf')")
                ' Each File literal is a bare name ending in .pdf, with no folder or drive in it,
                ' so this table does not record where the documents are stored.
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (2,'2 ICI_IMU_Utenze Domestiche_GALLAREX','2 ICI_IMU_Utenze Domestiche_GALLAREX.pdf')")
                ' Accented letters such as the à in società are written directly into the SQL
                ' text. They reach the column intact only if both the source file encoding and the
                ' column's character set can represent them.
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (3,'3 Rifiuti_Analisi var. immob. società di leasing_LeggiDatICI','3 ICI_IMU_Analisi var. immob. società di leasing_LeggiDatICI.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (4,'4 ICI_IMU_Analisi var. immob. società di leasing_LeggiDatICI','4 ICI_IMU_Analisi var. immob. società di leasing_LeggiDatICI.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (5,'5 ICI_IMU_Analisi var. immob. Tribunali_LeggiDatICI','5 ICI_IMU_Analisi var. immob. Tribunali_LeggiDatICI.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (6,'6 Rifiuti_Analisi Var. immob. Tribunali_LeggiDatICI','6 Rifiuti_Analisi Var. immob. Tribunali_LeggiDatICI.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (7,'7 Rifiuti_Confronto Ruolo con Dati Metrici_LeggiRuolo','7 Rifiuti_Confronto Ruolo con Dati Metrici_LeggiRuolo.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (8,'8 ICI_IMU_Fabbricati ex rurali_LeggiDOCFA','8 ICI_IMU_Fabbricati ex rurali_LeggiDOCFA.pdf')")
                ' Counting characters, the longest Titolo in this list is 72 and the longest File
                ' is 76, here and in IDs 12 and 14. Both leave a wide margin under the 250
                ' declared for each column.
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (9,'9 Rifiuti_Confronto Sup. cat. vs Sup. ambienti_LeggiTARSU-LeggiDatiTARES','9 Rifiuti_Confronto Sup. cat. vs Sup. ambienti_LeggiTARSU-LeggiDatiTARES.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (10,'10 Rifiuti_Analisi Denunce_LeggiTARSU-LeggiDatiTARES','10 Rifiuti_Analisi Denunce_LeggiTARSU-LeggiDatiTARES.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (11,'11 ICI_IMU_Immobili con condoni_LeggiDOCFA','11 ICI_IMU_Immobili con condoni_LeggiDOCFA.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (12,'12 Rifiuti_Immobili con superf. a zero o vuota_LeggiTARSU-LeggiDatiTARES','12 Rifiuti_Immobili con superf. a zero o vuota_LeggiTARSU-LeggiDatiTARES.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (13,'13 ICI_IMU_Nuova costruzione non dichiarata_Den. infedele_LeggiCATASTO','13 ICI_IMU_Nuova costruzione non dichiarata_Den. infedele_LeggiCATASTO.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (14,'14 ICI_IMU_Immobili con categoria diversa_Denuncia infedele_LeggiCATASTO','14 ICI_IMU_Immobili con categoria diversa_Denuncia infedele_LeggiCATASTO.pdf')")
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (15,'15 ICI_IMU_Rendita immobile inferiore a quella catastale_LeggiCATASTO','15 ICI_IMU_Rendita immobile inferiore a quella catastale_LeggiCATASTO.pdf')")
                ' IDs run from 1 to 16 with no gaps, while the motivations below start at 0.
                ' Nothing in this method stores a tutorial ID in either of the other tables, so
                ' the data written here does not tie the two numberings together.
                DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (16,'16 ICI_IMU_Immobile non dichiarato ai fini ICI_LeggiCATASTO','16 ICI_IMU_Immobile non dichiarato ai fini ICI_LeggiCATASTO.pdf')")

                ' Everything from here down still sits inside the Catch, so motivations and
                ' templates are reset only when tutorial_bestpractices was missing at the start.
                ' On a database that already has that table, both tables are left exactly as they
                ' are. This DELETE removes every row, including any not in the list below, before
                ' the fixed set with IDs 0 to 15 is written.
                DB.ExecQry("DELETE FROM accertamenti_motivazioni")

                ' Motivation IDs start at 0, and the templates below point at these numbers.
                ' Adding a motivation here does not give it a template; that needs its own row in
                ' each year block.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(0,'Richiesta dati ed informazioni - Utenze non domestiche',2)")
                ' The fIDModulo values across the sixteen rows are 2, 3, 5, 6, 7 and 8, and no row
                ' uses 0, 1 or 4. This method writes no module table and does not check these
                ' numbers, so they are taken as given.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(1,'Richiesta dati ed informazioni - Utenze domestiche',2)")
                ' Motivation 2 is one of the three with no template, so deleting or renumbering it
                ' touches only this table. Removing a motivation that has templates would also
                ' mean removing seven template rows, one per year, to keep every fIDMotivazione
                ' pointing at an existing row.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(2,'Accertamento ICI/IMU - Società Leasing',3)")
                ' IDs 3 and 11 share the text before the dash and differ only after it, and they
                ' sit under modules 3 and 5. The module therefore cannot be inferred from the
                ' leading wording.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(3,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing',3)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(4,'Accertamento ICI/IMU - Tribunali',3)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(5,'Accertamento TARSU/TARES/TARI - Tribunali',3)")
                ' Likewise, IDs 6 and 8 have the same wording up to the final dash but carry
                ' modules 7 and 5. ID 6 is the only motivation with module 7.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(6,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo',7)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(7,'Perdita requisiti di ruralità',6)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(8,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici',5)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(9,'Tassa Rifiuti - Anomalia dati Denuncia',6)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(10,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono',5)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(11,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici',5)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(12,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata',8)")
                ' Motivations 12 to 15 all use module 8, just as 2 to 5 all use module 3.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(13,'Pre-accertamento ai fini ICI/IMU per variazione di categoria',8)")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(14,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita',8)")
                ' After this insert the table holds exactly sixteen rows, IDs 0 to 15 with no
                ' gaps, because the DELETE above emptied it first. The fIDModulo of each row is
                ' set only here and is not copied into the templates.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(15,'Pre-accertamento ai fini ICI/IMU per omessa denuncia',8)")

                ' This is cleared only after the motivations are refilled. Templates refer to
                ' motivations by number, so renumbering a motivation means changing its
                ' fIDMotivazione in all seven year blocks. Each Descrizione repeats its
                ' motivation's text word for word as a separate literal, so editing one table's
                ' wording does not change the other.
                DB.ExecQry("DELETE FROM accertamenti_motivazioni_modelli")

                ' Template IDs follow (AnnoRiferimento - 2009) * 100 + position in the year's
                ' block, so each year owns a band of 100 IDs. For example, 2009 gets 0 to 12, 2012
                ' gets 300 to 312 and 2015 gets 600 to 612. Thirteen templates a year over seven
                ' years gives 91 rows. More than 100 templates in one year would run into the next
                ' year's band. Every fIDMotivazione used (0, 1, 3 and 6 to 15) is among the IDs
                ' inserted just above. Motivations 2, 4 and 5 get no template in any year.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (0,0,2009,'Richiesta dati ed informazioni - Utenze non domestiche')")
                ' Position 1 in each year block maps to motivation 1, just as position 0 maps to
                ' 0. These are the only two positions where a template's position equals its
                ' motivation ID.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (1,1,2009,'Richiesta dati ed informazioni - Utenze domestiche')")
                ' From here on, position and motivation ID part ways because motivation 2 is
                ' skipped. Position 2 takes motivation 3, and positions 3 to 9 each take position
                ' plus 3; for example, position 5 gives motivation 8.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (2,3,2009,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (3,6,2009,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (4,7,2009,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (5,8,2009,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                ' Trace for this row: ID 6 minus (2009 - 2009) * 100 leaves position 6, and
                ' position 6 plus 3 gives motivation 9, which matches the fIDMotivazione written.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (6,9,2009,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (7,10,2009,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (8,11,2009,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                ' Position 9 maps to motivation 12, the last one that follows the plus-3 rule. The
                ' same pair recurs at IDs 109, 209, 309, 409, 509 and 609.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (9,12,2009,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                ' Positions 10 to 12 map to motivations 14, 15 and 13 rather than in ascending
                ' order, so a template's position is not its motivation ID. The same mapping
                ' repeats in every year block, and a change here has to be repeated in all seven.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (10,14,2009,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (11,15,2009,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' Within this block and each later one, every fIDMotivazione value appears exactly
                ' once, so each pair of motivation and year is unique across all 91 rows. A lookup
                ' by motivation and AnnoRiferimento finds at most one template in the data written
                ' here.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (12,13,2009,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' Apart from the hundreds digit of IDMotivazioneModello and the AnnoRiferimento
                ' value, this 2010 block matches the 2009 one position by position, in both
                ' fIDMotivazione and Descrizione. A change to one block's text or mapping has to
                ' be copied into the others by hand.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (100,0,2010,'Richiesta dati ed informazioni - Utenze non domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (101,1,2010,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (102,3,2010,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (103,6,2010,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (104,7,2010,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (105,8,2010,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                ' Trace: 106 is (2010 - 2009) * 100 + 6, and position 6 maps to motivation 9.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (106,9,2010,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (107,10,2010,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (108,11,2010,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (109,12,2010,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (110,14,2010,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (111,15,2010,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' Template 112 for 2010 mirrors 12 for 2009: position 12, motivation 13.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (112,13,2010,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' The 2011 band starts at 200. IDs 13 to 99, 113 to 199 and so on are never used
                ' after the DELETE above, so a fourteenth template for any year can take the next
                ' number in its band, such as 213 for 2011, without colliding.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (200,0,2011,'Richiesta dati ed informazioni - Utenze non domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (201,1,2011,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (202,3,2011,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (203,6,2011,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (204,7,2011,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (205,8,2011,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (206,9,2011,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (207,10,2011,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (208,11,2011,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (209,12,2011,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (210,14,2011,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (211,15,2011,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' For 2011, position 12 gives 212 = 2 * 100 + 12, and it carries motivation 13,
                ' the reordered entry at the end of each block.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (212,13,2011,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' Year 2012 begins at 300 because (2012 - 2009) * 100 is 300. Nothing here
                ' computes IDs from the year, so if a row's AnnoRiferimento is changed without
                ' changing its ID, that ID no longer follows the band rule.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (300,0,2012,'Richiesta dati ed informazioni - Utenze non domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (301,1,2012,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (302,3,2012,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (303,6,2012,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (304,7,2012,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (305,8,2012,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (306,9,2012,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (307,10,2012,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (308,11,2012,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (309,12,2012,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                ' Motivation 14 for 2012 sits at 310, position 10, and its neighbour 311 holds
                ' motivation 15. The plus-3 rule used for positions 3 to 9 would put motivation 14
                ' at position 11, so it does not apply past position 9.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (310,14,2012,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (311,15,2012,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (312,13,2012,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' The 2013 block starts at 400 = (2013 - 2009) * 100, and its 13 rows bring the
                ' running total to 65 for 2009 to 2013.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (400,0,2013,'Richiesta dati ed informazioni - Utenze non domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (401,1,2013,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (402,3,2013,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (403,6,2013,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (404,7,2013,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (405,8,2013,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (406,9,2013,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (407,10,2013,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (408,11,2013,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (409,12,2013,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (410,14,2013,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (411,15,2013,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' 412 closes the 2013 band: position 12, motivation 13.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (412,13,2013,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' The 2014 block starts at 500. After its 13 rows the count reaches 78, and the
                ' 2015 block brings it to 91.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (500,0,2014,'Richiesta dati ed informazioni - Utenze non domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (501,1,2014,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (502,3,2014,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (503,6,2014,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (504,7,2014,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (505,8,2014,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                ' Trace: 506 = 5 * 100 + 6 gives position 6 and motivation 9, with the same
                ' Descrizione as IDs 6, 106, 206, 306 and 406.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (506,9,2014,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (507,10,2014,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (508,11,2014,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (509,12,2014,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (510,14,2014,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (511,15,2014,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' 512 ends the 2014 band. In this data, the highest ID used in each band is always
                ' the band's base plus 12.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (512,13,2014,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

                ' 2015 is the last reference year written here. A year outside 2009 to 2015 gets
                ' no template rows from this step.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (600,0,2015,'Richiesta dati ed informazioni - Utenze non domestiche')")
                ' 601 = 6 * 100 + 1 keeps the one-to-one case of position 1 and motivation 1.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (601,1,2015,'Richiesta dati ed informazioni - Utenze domestiche')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (602,3,2015,'Aggiornamento superficie catastale ex Dpr 138/98 - Società Leasing')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (603,6,2015,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da ruolo')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (604,7,2015,'Perdita requisiti di ruralità')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (605,8,2015,'Preavviso di accertamento per differenza di superficie TARSU/TARES/TARI - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (606,9,2015,'Tassa Rifiuti - Anomalia dati Denuncia')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (607,10,2015,'Lettera di pre-accertamento ICI/IMU per immobile sottoposto a condono')")
                ' 608 = 600 + 8 gives position 8, so motivation 11 by the plus-3 rule for
                ' positions 3 to 9.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (608,11,2015,'Aggiornamento superficie catastale ex Dpr 138/98 - Da Dati Metrici')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (609,12,2015,'Pre-accertamento ai fini ICI/IMU per nuova costruzione non dichiarata')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (610,14,2015,'Pre-accertamento ai fini ICI/IMU per diifferenza di rendita')")
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (611,15,2015,'Pre-accertamento ai fini ICI/IMU per omessa denuncia')")
                ' This is the final statement of the Catch. When it completes, the Sub returns
                ' with no value and writes no log, so a caller cannot tell this full run apart
                ' from the path where the probe succeeded and nothing was written.
                DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (612,13,2015,'Pre-accertamento ai fini ICI/IMU per variazione di categoria')")

            End Try
        End Sub

End Class
