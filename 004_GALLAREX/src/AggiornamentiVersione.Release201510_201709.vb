' Each private shared routine applies one schema or data change to the database reached through
' Dichiarazioni.DB. Most are written so that running them again on an already updated database
' changes nothing. The usual guard selects a column and takes the exception as proof that it is
' missing, then adds it in the Catch block. Other guards compare a column length read from
' INFORMATION_SCHEMA or search a configuration string, and a few routines run unconditionally.
' Error handling differs per routine: some swallow failures, some wrap them with an Italian
' message, and the rest let them propagate.
Imports System.Data.Common
Imports Orm
Imports Orm.Data
Imports GALLAREX.Model.Base
Imports GALLAREX.My.Resources
Imports System.Runtime.CompilerServices

Partial Public Class AggiornamentiVersione


    ''' <summary>
    ''' Widens the taxpayer code columns to bigint and EsponenteResidenza to varchar(150), using the
    ''' current length of EsponenteResidenza as the guard. Every error, including a failed ALTER, is
    ''' swallowed by the empty Catch.
    ''' </summary>
    Private Shared Sub ApplicaRelease20170908_Plus()
        Try
            Dim dt As New DataTable
            ' Reads the declared maximum length from INFORMATION_SCHEMA rather than probing with a
            ' SELECT, because the column already exists and only its size tells whether the change
            ' is still due.
            Dichiarazioni.DB.ExecQry("SELECT character_maximum_length " &
                                      "FROM INFORMATION_SCHEMA.COLUMNS " &
                                      "WHERE TABLE_NAME = 'ENT_ICIAnagraficheContribuenti' AND COLUMN_NAME = 'EsponenteResidenza'", dt)
            ' With no matching column, Rows.Count is 0 and nothing runs. For a length of 20 the
            ' three ALTERs run, and afterwards the length reads 150, so a second call skips them.
            ' A NULL length becomes an empty string, whose conversion fails and is swallowed.
            If dt.Rows.Count > 0 AndAlso Convert.ToInt32(dt.Rows(0)(0).ToString) <= 20 Then
                ' All three ALTERs share the single length check, so the two CodiceContribuenteICI
                ' columns are only changed while EsponenteResidenza is still 20 characters or
                ' shorter.
                Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ALTER COLUMN CodiceContribuenteICI bigint")
                Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ALTER COLUMN EsponenteResidenza varchar(150)")
                Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ALTER COLUMN CodiceContribuenteICI bigint")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds ConsumoFatturato to the water-utility table only when the probe SELECT fails.
    ''' </summary>
    Private Shared Sub ApplicaRelease20161104_Plus()
        Try
            ' The probe's result is discarded. Only whether the query throws matters, and an
            ' unknown column is the case that leads to the ALTER.
            Dichiarazioni.DB.ExecQry("SELECT ConsumoFatturato FROM GDT_utenzeacqua")
        Catch ex As Exception
            ' Any failure of the probe, not only a missing column, leads here. An error from the
            ' ALTER itself is not caught and propagates to the caller.
            Dichiarazioni.DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD ConsumoFatturato float ")
        End Try
    End Sub

    ''' <summary>
    ''' Appends two extra field definitions to the AgevolazioneGrigliaRicercaCampi configuration
    ''' value, once.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160913()
        Try
            ' The Contains test keeps the update idempotent. After the first run the stored value
            ' includes "ConiugeAssociato", so later calls leave it alone.
            If Not Dichiarazioni.GetConfigValueFromDB("AgevolazioneGrigliaRicercaCampi").Contains("ConiugeAssociato") Then
                ' The appended text starts with a comma because it extends an existing
                ' comma-separated list. For example, "A,B" becomes "A,B,ConiugeAssociato as
                ' [Calcolo Con Coniugi],NucleiAnagrafici as [Numero Nuclei]".
                Dichiarazioni.DB.ExecQry("UPDATE GDT_configurazione 
                                          SET ValoreConfigurazione = ValoreConfigurazione + ',ConiugeAssociato as [Calcolo Con Coniugi],NucleiAnagrafici as [Numero Nuclei]' 
                                          WHERE NomeConfigurazione = 'AgevolazioneGrigliaRicercaCampi'")
            End If
        Catch ex As Exception
            ' Wraps any failure, from reading the configuration or from the UPDATE, in a new
            ' exception that keeps the original message.
            Throw New Exception("Impossibile prelevare i campi di ricerca delle richieste di agevolaizone. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same probe-then-add pattern for NucleiAnagrafici as a tinyint column.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160912()
        Try
            Dichiarazioni.DB.ExecQry("SELECT NucleiAnagrafici FROM ENT_AgevolazioniRichieste")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AgevolazioniRichieste ADD NucleiAnagrafici tinyint ")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same probe-then-add pattern for ConiugeAssociato as a three-character column.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160801()
        Try
            Dichiarazioni.DB.ExecQry("SELECT ConiugeAssociato FROM ENT_AgevolazioniRichieste")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AgevolazioniRichieste ADD ConiugeAssociato VARCHAR(3)")
        End Try
    End Sub

    ''' <summary>
    ''' Widens ANA_INTERNO to 50 characters when its declared length is shorter.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160729()
        Try
            Dim str As String = "SELECT "
            str &= " TABLE_NAME, COLUMN_NAME"
            str &= ", DATA_TYPE"
            str &= ", CHARACTER_MAXIMUM_LENGTH "
            str &= " From INFORMATION_SCHEMA.Columns "
            str &= " WHERE TABLE_NAME = 'ENT_AnagrafeResidenti' "
            str &= " And COLUMN_NAME = 'ANA_INTERNO' "
            Dim dt As New DataTable
            ' Uses ExecQrySchema, not ExecQry, to read the INFORMATION_SCHEMA row with the
            ' column's type and length.
            Dichiarazioni.DB.ExecQrySchema(str, dt)

            ' If the column is absent, Rows(0) throws and the Catch below wraps the error. The
            ' Object-to-number comparison relies on late binding. A length of 30 triggers the
            ' ALTER, while 50 or more leaves the column as it is.
            If dt.Rows(0).Item("CHARACTER_MAXIMUM_LENGTH") < 50 Then
                Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_INTERNO VARCHAR(50)")
            End If

        Catch ex As Exception
            ' Adds the Italian release message to any failure, including a missing row or a failed
            ' ALTER.
            Throw New Exception("Errore durante l'aggiornamento della relase 201620729. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only DomandaPresentata is probed, so all three columns are treated as one unit: they are
    ''' added together, or skipped together once DomandaPresentata exists.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160721()
        Try
            Dichiarazioni.DB.ExecQry("Select DomandaPresentata FROM ENT_AgevolazioniRichieste")
        Catch ex As Exception
            ' An error in any of these ALTERs propagates, and the statements after it are not
            ' attempted.
            Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AgevolazioniRichieste ADD DomandaPresentata VARCHAR(2)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AgevolazioniRichieste ADD IdentifImm VARCHAR(6)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AgevolazioniRichieste ADD CodUI VARCHAR(4)")
        End Try
    End Sub

    ''' <summary>
    ''' The probe reads the 770 table, but the Catch also changes the 730 table, so both changes
    ''' depend on the 770 column being missing.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160623()
        Try
            Dichiarazioni.DB.ExecQry("Select CasiEsclusionePrecompilata FROM RDA_RO_Frontespisizio770")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RO_Frontespisizio770 ADD CasiEsclusionePrecompilata VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RE_Frontespizio730 ADD Casella730Dipendenti VARCHAR(1)")
        End Try
    End Sub

    ''' <summary>
    ''' Probes a single column, CanoneRAI on the UnicoSP front page, and when it is missing adds a
    ''' whole set of declaration-form columns across several front-page tables.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160621()
        Try
            ' Because only this column is tested, the block runs as a unit. Once CanoneRAI exists
            ' on this table, none of the ALTERs below is attempted, whatever the state of the
            ' other tables.
            Dichiarazioni.DB.ExecQry("Select CanoneRAI FROM RDA_RB_FrontespizioUnicoSP")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD CanoneRAI VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD CasellaRedditiIVA VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD USCUENCFirmaAttestazione1 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD USCUENCFirmaAttestazione2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD USCUENCFirmaAttestazione3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD USCUENCFirmaAttestazione4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD USCUENCFirmaAttestazione5 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD SoggettoDichiarante VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD VistoConformita VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD CanoneRAI VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD CasellaRedditiIVA VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD USCUENCFirmaAttestazione1 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD USCUENCFirmaAttestazione2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD USCUENCFirmaAttestazione3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD USCUENCFirmaAttestazione4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD USCUENCFirmaAttestazione5 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD SoggettoDichiarante VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD VistoConformita VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD CanoneRAI VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD CasellaRedditiIVA VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD USCUENCFirmaAttestazione1 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD USCUENCFirmaAttestazione2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD USCUENCFirmaAttestazione3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD USCUENCFirmaAttestazione4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD USCUENCFirmaAttestazione5 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD SoggettoDichiarante VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD VistoConformita VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD CanoneRAI VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD CasellaRedditiIVA VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD USCUENCFirmaAttestazione1 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD USCUENCFirmaAttestazione2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD USCUENCFirmaAttestazione3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD USCUENCFirmaAttestazione4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD USCUENCFirmaAttestazione5 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD SoggettoDichiarante VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD VistoConformita VARCHAR(1)")
            ' The 730, IVA and 770 additions sit in the same Catch, so they also depend only on
            ' the UnicoSP probe above.
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RE_Frontespizio730 ADD RichiestaInformazioniAssistenza VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RE_Frontespizio730 ADD SituazioniParticolari VARCHAR(2)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD NaturaGiuridica VARCHAR(2)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD SoggettoDichiarante VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD DataImpegnoIntermediario Date")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD Soggetto VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD CFSoggetto VARCHAR(16)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FirmaSoggetto VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagCorrettezzaCFSoggetto VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagValidazioneCFSoggetto VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD Soggetto2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD CFSoggetto2 VARCHAR(16)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FirmaSoggetto2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagCorrettezzaCFSoggetto2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagValidazioneCFSoggetto2 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD Soggetto3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD CFSoggetto3 VARCHAR(36)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FirmaSoggetto3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagCorrettezzaCFSoggetto3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagValidazioneCFSoggetto3 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD Soggetto4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD CFSoggetto4 VARCHAR(16)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FirmaSoggetto4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagCorrettezzaCFSoggetto4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RF_FrontespizioIVA ADD FlagValidazioneCFSoggetto4 VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RO_Frontespisizio770 ADD CodiceComune VARCHAR(4)")
        End Try
    End Sub

    ''' <summary>
    ''' Adds two flag columns to the UnicoPF front page, guarded only by a probe of
    ''' NonResidentiSchumacker.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160606()
        Try
            Dichiarazioni.DB.ExecQry("Select NonResidentiSchumacker FROM RDA_RA_FrontespizioUnicoPF")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RA_FrontespizioUnicoPF ADD NonResidentiSchumacker VARCHAR(1)")
            Dichiarazioni.DB.ExecQry("ALTER TABLE RDA_RA_FrontespizioUnicoPF ADD VistoConformitaRedditiIva VARCHAR(1)")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces NULL spesaconsumo with 0 in the GDT-prefixed gas and electricity tables. The WHERE
    ''' clause makes repeated runs harmless. There is no Try, so errors reach the caller.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160330_1()
        Dichiarazioni.DB.ExecQry("UPDATE GDT_utenzegas Set spesaconsumo=0 WHERE spesaconsumo Is NULL")
        Dichiarazioni.DB.ExecQry("UPDATE GDT_utenzeelettriche Set spesaconsumo=0 WHERE spesaconsumo Is NULL")
    End Sub

    ''' <summary>
    ''' Runs the same NULL-to-zero update on the unprefixed utenzegas and utenzeelettriche tables.
    ''' There is no guard and no Try.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160330()
        Dichiarazioni.DB.ExecQry("UPDATE utenzegas Set spesaconsumo=0 WHERE spesaconsumo Is NULL")
        Dichiarazioni.DB.ExecQry("UPDATE utenzeelettriche Set spesaconsumo=0 WHERE spesaconsumo Is NULL")
    End Sub


    ''' <summary>
    ''' Resizes three registry columns with no guard, so every call reissues the ALTERs.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160306()
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_NUM_CIVICO varchar(10) ")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_COGNOME varchar(100) ")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_NOME varchar(100) ")
    End Sub
    ''' <summary>
    ''' Issues the same three ALTER statements as ApplicaRelease20160306.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160307()
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_NUM_CIVICO varchar(10) ")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_COGNOME varchar(100) ")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_NOME varchar(100) ")
    End Sub

    ''' <summary>
    ''' Adds birth date and birthplace columns to accertamenti, then fills them for existing rows
    ''' from each row's CodiceFiscale.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160225()
        Try
            ' Probes both columns at once, so the query fails if either is missing, and both
            ' ALTERs then run.
            Dichiarazioni.DB.ExecQry("Select DataNascita, LuogoNascita FROM accertamenti ")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN DataNascita Date")
            Dichiarazioni.DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN LuogoNascita varchar(100)")

            Dim dt As DataTable = Nothing
            Dichiarazioni.DB.ExecQry("Select * FROM accertamenti", dt)

            ' The backfill happens only on the run that adds the columns, because it sits inside
            ' the Catch. Rows inserted later are not touched by this routine.
            For Each dattr As Object In dt.Rows
                ' Only a trimmed value exactly 16 characters long is processed. Shorter or empty
                ' codes leave that row's new columns unset.
                Dim CodFis As String = dattr("CodiceFiscale").ToString.Trim
                'SE CFVALIDA
                If CodFis.Length = 16 Then
                    'ESTRAGGO IL CODICE CATASTALE
                    Dim CodiceCatastaleNascita = CodFis.Substring(11, 4)

                    'Carico il codice Catastale del dipartimento delle entrate

                    Dim cmrComune As DataTable = Nothing
                    ' Substring(11, 4) takes the 12th through 15th characters, the part of a
                    ' 16-character code that this lookup treats as the cadastral code. The value
                    ' is quoted through fStr before being placed in the SQL.
                    Dichiarazioni.DB.ExecQry("Select comune FROM comuni WHERE codice_catastale=" & Dichiarazioni.DB.fStr(CodiceCatastaleNascita), cmrComune)
                    Dim ComuneNascita As String = String.Empty
                    ' When no municipality matches, ComuneNascita stays empty, and the row still
                    ' gets an empty LuogoNascita and a computed DataNascita.
                    If cmrComune.Rows.Count > 0 Then
                        ComuneNascita = cmrComune.Rows(0)("comune").ToString
                    End If

                    ' Updates one row by IDAccertamento. The date is derived from the untrimmed
                    ' CodiceFiscale through AnagrafeValidaService.EstraiDataNascitaCF and
                    ' formatted with fDate.
                    Dichiarazioni.DB.ExecQry("UPDATE accertamenti Set LuogoNascita=" & Dichiarazioni.DB.fStr(ComuneNascita) &
                                             ",DataNascita = " & Dichiarazioni.DB.fDate(AnagrafeValidaService.EstraiDataNascitaCF(dattr("CodiceFiscale").ToString)) &
                                             " WHERE IDAccertamento=" & Dichiarazioni.DB.fNum(dattr("IDAccertamento").ToString))
                End If
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Adds IndirizzoStorico to accertamenti, using the same probe-then-add pattern.
    ''' </summary>
    Private Shared Sub ApplicaRelease20160216()
        Try
            Dichiarazioni.DB.ExecQry("Select IndirizzoStorico FROM accertamenti ")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN IndirizzoStorico varchar(255)")
        End Try
    End Sub

    ''' <summary>
    ''' Adds AnnoConfrontoNucleoFamiliare as an int column when the probe fails.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151217()
        Try
            Dichiarazioni.DB.ExecQry("Select AnnoConfrontoNucleoFamiliare FROM ENT_AgevolazioniParametriControlloRequisiti")
        Catch ex As Exception
            Dichiarazioni.DB.ExecQry(" ALTER TABLE ENT_AgevolazioniParametriControlloRequisiti ADD AnnoConfrontoNucleoFamiliare int")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ENT_AnagrafeResidenti so that it gains a leading IDAnagrafeResidenti column,
    ''' copying every existing row across with a sequential id.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151023_2()
        Try
            ' The missing id column is the trigger. Once the rebuilt table exists, this probe
            ' succeeds and the routine does nothing.
            Dichiarazioni.DB.ExecQry("Select IDAnagrafeResidenti FROM ENT_AnagrafeResidenti")
        Catch ex As Exception
            ' Renames the current table out of the way with SQL Server's sp_rename, so the new
            ' definition can take the original name while the old rows stay readable.
            Dichiarazioni.DB.ExecQry("sp_rename ENT_AnagrafeResidenti, ENT_AnagrafeResidentiTemp")

            ' Every column of the old table must have a column with the same name here, because
            ' the INSERT below lists the old table's column names.
            Dichiarazioni.DB.ExecQry("CREATE TABLE  ENT_AnagrafeResidenti(
                                                IDAnagrafeResidenti bigint NULL,     
	                                            ANA_ANNO_ANAGRAFICA bigint NULL,
	                                            ANA_COD_FIS varchar(16) NULL,
	                                            ANA_NUM_FAM bigint NULL,
	                                            DATA_ISCR_FAMIGLIA date NULL,
	                                            DATA_USCITA_FAMIGLIA date NULL,
	                                            ANA_COGNOME varchar(47) NULL,
	                                            ANA_NOME varchar(36) NULL,
	                                            ANA_DATA_NAS date NULL,
	                                            ANA_SESSO varchar(1) NULL,
	                                            ANA_COD_POSIZIONE int NULL,
	                                            ANA_COD_RELAZ_PAR int NULL,
	                                            ANA_DES_STATO_CIV varchar(16) NULL,
	                                            ANA_DATA_MOR date NULL,
	                                            ANA_DES_COM_MOR varchar(40) NULL,
	                                            ANA_DATA_CANC date NULL,
	                                            ANA_COD_COM_CANC int NULL,
	                                            ANA_DES_COM_CANC varchar(40) NULL,
	                                            ANA_COD_CAUS_CANC int NULL,
	                                            ANA_DATA_ISCR date NULL,
	                                            ANA_COD_COM_ISCR int NULL,
	                                            ANA_DES_COM_ISCR varchar(40) NULL,
	                                            ANA_INDIRIZZO varchar(200) NULL,
	                                            ANA_NUM_COMP_FAM int NULL,
	                                            ANA_PATER varchar(73) NULL,
	                                            ANA_MATER varchar(73) NULL,
	                                            ANA_CONIUGE varchar(84) NULL,
	                                            ANA_COD_FIS_CONIUGE varchar(16) NULL,
	                                            ANA_PIANO varchar(50) NULL,
	                                            ANA_INTERNO varchar(50) NULL,
	                                            ANA_SUFFISSO varchar(150) NULL,
	                                            ANA_COD_VIA int NULL,
	                                            ANA_COD_FRAZ int NULL,
	                                            ANA_DES_FRAZ varchar(50) NULL,
	                                            ANA_COD_CIRC int NULL,
	                                            ANA_DES_CIRC varchar(50) NULL,
	                                            ANA_DATA_CB_ABIT date NULL,
	                                            ANA_NUM_CIVICO int NULL,
	                                            ANA_BARRATO varchar(200) NULL,
	                                            ANA_SCALA varchar(200) NULL,
	                                            ANA_SCALA_1 varchar(200) NULL,
	                                            ANA_CAP varchar(5) NULL
                                            ) ")
            ' The next id to assign. Rows are numbered 1, 2, 3 and so on in the order the reader
            ' returns them.
            Dim cont As Long = 1
            ' The reader gets its own new connection, so the INSERTs issued through
            ' Dichiarazioni.DB can run while the reader is still open.
            Using conn As DbConnection = Dichiarazioni.DB.GetNewConnection()
            Using rdr As DbDataReader = Dichiarazioni.DB.ExecDataReader("SELECT * FROM ENT_AnagrafeResidentiTemp", conn)
            ' This instance serves only as a formatter. Its SqlDatabaseFormat turns each reader
            ' value into an SQL literal according to its runtime type.
            Dim ana As New Model.Base.AnagrafeResidenti.AnagrafeResidenti
            ana.Db = Dichiarazioni.DB
            While rdr.Read
                ' The statement is built per row from the reader's own column list, so it follows
                ' whatever columns the old table has, in their order.
                Dim str As String = "INSERT INTO ENT_AnagrafeResidenti("
                Dim strValues As String = " ) VALUES( "
                str &= "IDAnagrafeResidenti,"
                strValues &= cont & ","

                ' Each field adds "name," and "literal,", and the trailing comma is cut off before
                ' execution. Columns A and B with id 1 give "INSERT INTO
                ' ENT_AnagrafeResidenti(IDAnagrafeResidenti,A,B ) VALUES( 1,a,b)".
                For i As Integer = 0 To rdr.FieldCount - 1
                    str &= rdr.GetName(i) & ","
                    ' For a NULL field rdr(i) is DBNull, so its type is passed as DBNull.
                    strValues &= ana.SqlDatabaseFormat(rdr(i), rdr(i).GetType) & ","
                Next
                Try
                    Dichiarazioni.DB.ExecQry(str.Substring(0, str.Length - 1) & strValues.Substring(0, strValues.Length - 1) & ")")
                Catch exInsert As Exception
                    ' A failed insert propagates before the DROP. The new table is discarded and
                    ' the temp table, which still holds every original row, gets its name back.
                    rdr.Close()
                    Dichiarazioni.DB.ExecQry("DROP TABLE ENT_AnagrafeResidenti")
                    Dichiarazioni.DB.ExecQry("sp_rename ENT_AnagrafeResidentiTemp, ENT_AnagrafeResidenti")
                    Throw exInsert
                End Try
                ' The counter advances only after a successful insert, so the ids stay
                ' consecutive.
                cont += 1
            End While
            End Using
            End Using
            ' The old table is dropped only after every row has been copied. A failure before this
            ' point goes through the restore path instead.
            Dichiarazioni.DB.ExecQry("DROP TABLE ENT_AnagrafeResidentiTemp")
        End Try
    End Sub
End Class
