' Brings an existing database up to the schema and seed data of successive releases, one shared
' method per release step, all working through DB.ExecQry. Most steps probe for a marker column
' with a SELECT and treat any exception as "column missing", then run their whole batch of ALTER,
' UPDATE and INSERT statements inside the Catch. Steps that seed rows instead look up a key row
' and insert only when it is absent. Enterprise-only steps are gated by
' ProductConfiguration.Current.GALLAREXEnterpise. Some steps depend on earlier ones: 20150224
' copies columns added by 20150108 and 20150112, and 20150108 updates a column created by
' 20141215.
Imports GALLAREX.Model.Moduli
Imports LicenseManager

Partial Public Class AggiornamentiVersione

    Public Shared Sub ApplicaRelease20150410()
        Dim DT As DataTable = Nothing

        Try
            ' Only AnnoDa is probed, so it marks the whole batch. If AnnoDa already exists, none
            ' of the other 30 columns are checked or added.
            DB.ExecQry(" SELECT AnnoDa FROM accertamenti", DT)
        Catch ex As Exception
            ' These statements run only when the probe throws. There is no inner Try, so if one
            ' ALTER fails, the exception leaves the method and the statements after it are
            ' skipped.
            DB.ExecQry(" ALTER TABLE accertamenti ADD COLUMN AnnoDa int")
            DB.ExecQry(" ALTER TABLE accertamenti ADD COLUMN AnnoA int")
            DB.ExecQry(" ALTER TABLE accertamenti ADD COLUMN Anni varchar(250)")
            DB.ExecQry(" ALTER TABLE accertamenti ADD COLUMN DenominazioneResponsabile varchar(250)")

            ' Three groups follow, with suffixes 2, 3 and 4. Each group adds the same nine
            ' cadastral and address fields, so that one record can describe up to four properties.
            ' Rendita is the only DOUBLE column in each group.
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Sezione2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Foglio2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Numero2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Denominatore2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Subalterno2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Categoria2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Rendita2 DOUBLE")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN IndirizzoImmobile2 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN CivicoImmobile2 VARCHAR(255)")

            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Sezione3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Foglio3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Numero3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Denominatore3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Subalterno3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Categoria3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Rendita3 DOUBLE")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN IndirizzoImmobile3 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN CivicoImmobile3 VARCHAR(255)")

            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Sezione4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Foglio4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Numero4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Denominatore4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Subalterno4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Categoria4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Rendita4 DOUBLE")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN IndirizzoImmobile4 VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN CivicoImmobile4 VARCHAR(255)")
        End Try
    End Sub

    Public Shared Sub ApplicaRelease20150329()
        ' When the installation is not Enterprise, the method does nothing, and the GDT_ table is
        ' not touched.
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            Try
                ' The DataTable is filled only to satisfy the call. What matters is whether the
                ' query throws.
                DB.ExecQry(" SELECT AnnoRiferimento FROM GDT_utenzeacquaimport", DT)
            Catch ex As Exception
                DB.ExecQry(" ALTER TABLE GDT_utenzeacquaimport ADD AnnoRiferimento bigint")
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150328()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            Try
                ' Only Cognome is probed. Nome is added in the same Catch, so the two columns
                ' appear together or not at all.
                DB.ExecQry(" SELECT Cognome FROM GDT_utenzeacqua", DT)
            Catch ex As Exception
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Cognome varchar(100)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Nome varchar(100)")
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150327()
        Dim DT As DataTable = Nothing
        Try
            ' This step is not gated by the Enterprise flag. It uses ADD COLUMN and DateTime,
            ' whereas the GDT_ counterpart in ApplicaRelease20150326 uses ADD and date. Any change
            ' to the column list should be mirrored in both steps.
            DB.ExecQry(" SELECT ComuneResidenza FROM utenzeacqua", DT)
        Catch ex As Exception
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN ComuneResidenza varchar(100)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN IndirizzoResidenza varchar(100)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Inquilino varchar(100)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Sezione varchar(10)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Foglio varchar(10)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Numero varchar(10)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Subalterno varchar(10)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN Misuratore varchar(50)")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN DataInizioContratto DateTime")
            DB.ExecQry(" ALTER TABLE utenzeacqua ADD COLUMN DataFineContratto DateTime")
        End Try
    End Sub

    Public Shared Sub ApplicaRelease20150326()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            Try
                ' This is the Enterprise-side twin of ApplicaRelease20150327: the same ten columns
                ' are added to GDT_utenzeacqua, with ComuneResidenza as the marker.
                DB.ExecQry(" SELECT ComuneResidenza FROM GDT_utenzeacqua", DT)
            Catch ex As Exception
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD ComuneResidenza varchar(100)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD IndirizzoResidenza varchar(100)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Inquilino varchar(100)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Sezione varchar(10)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Foglio varchar(10)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Numero varchar(10)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Subalterno varchar(10)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD Misuratore varchar(50)")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD DataInizioContratto date")
                DB.ExecQry(" ALTER TABLE GDT_utenzeacqua ADD DataFineContratto date")
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150317()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            ' There is no probe here, so the ALTER runs on every call. Repeating it sets Esponente
            ' to the same varchar(30) type again.
            DB.ExecQry("ALTER TABLE ENT_ICIOggetti ALTER COLUMN Esponente varchar(30)")
        End If
    End Sub


    Public Shared Sub ApplicaRelease20150224()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Try
                ' No DataTable is passed here, because only the presence of ContributoPercentuale
                ' is being tested. Everything below, including the table rewrite, runs once, the
                ' first time the column is found missing.
                DB.ExecQry("SELECT ContributoPercentuale FROM ENT_AgevolazioniMotivazioniImportoAnno")
            Catch ex As Exception
                DB.ExecQry("ALTER TABLE ENT_AgevolazioniMotivazioniImportoAnno ADD ContributoPercentuale float")

                ' A comma plus the CASE expression, passed through DB.fStr, is appended to the
                ' stored list of grid fields named AgevolazioneGrigliaRicercaCampi. The '+'
                ' operator concatenates strings in SQL. The expression maps
                ' EsitoCalcolatoAutomatico as follows: NULL or 3 gives 'Non calcolato', 1 gives
                ' 'Accettato', and any other value, for example 2, gives 'Rifiutato'.
                DB.ExecQry("UPDATE GDT_configurazione SET ValoreConfigurazione = ValoreConfigurazione + ',' + " & _
                           DB.fStr("(CASE " & _
                                              " WHEN EsitoCalcolatoAutomatico IS NULL OR EsitoCalcolatoAutomatico=3 THEN 'Non calcolato' " & _
                                              "ELSE CASE " & _
                                                         " WHEN EsitoCalcolatoAutomatico=1 THEN 'Accettato' " & _
                                                         "ELSE 'Rifiutato' " & _
                                                        "END " & _
                                              " END) AS EsitoCalcolato") & _
                           " WHERE NomeConfigurazione='AgevolazioneGrigliaRicercaCampi'")

                ' The new foreign key column turns the parameter table from one row per year into
                ' one row per year and motivation. The rows below are rebuilt in that shape.
                DB.ExecQry("ALTER TABLE ENT_AgevolazioniParametriControlloRequisiti ADD fIDAgevolazioneMotivazione bigint")

                Dim DTParCon As DataTable = Nothing
                Dim DTMot As DataTable = Nothing


                ' All existing parameter rows are read into DTParCon before the DELETE. This order
                ' is required: reading after the delete would return nothing to copy back.
                DB.ExecQry("SELECT * FROM ENT_AgevolazioniParametriControlloRequisiti", DTParCon)
                DB.ExecQry("DELETE FROM ENT_AgevolazioniParametriControlloRequisiti")
                ' DTMot holds the distinct year and motivation pairs actually used by requests.
                ' These pairs decide which rows are recreated.
                DB.ExecQry("SELECT DISTINCT AnnoRiferimento,fIDAgevolazioneMotivazione FROM ENT_AgevolazioniRichieste ORDER BY AnnoRiferimento", DTMot)

                ' Each old parameter row is copied once for every motivation that requests used in
                ' the same year. Example: if 2014 had one parameter row and the 2014 requests used
                ' motivations 3 and 5, the table ends with two 2014 rows, one with motivation 3
                ' and one with motivation 5, and all other values equal. A year that has
                ' parameters but no requests gets no rows back after the DELETE.
                For Each DRParCon As DataRow In DTParCon.Rows
                    ' Rows are matched on AnnoRiferimento. The value from DTMot is read as a
                    ' String and compared with the year value in the snapshot row.
                    For Each DRMot As DataRow In (From DR As DataRow In DTMot.AsEnumerable _
                                                 Where DR.Field(Of String)("AnnoRiferimento") = DRParCon.Item("AnnoRiferimento"))
                        ' Every value except fIDAgevolazioneMotivazione comes from the snapshot
                        ' row. Each value is formatted by the DB helper that suits its column:
                        ' fNum for integer and id fields, fStr for flag and text fields, and fDbl
                        ' for amounts and percentages. The column list includes the two
                        ' ValoreMaggiorazione columns, so ApplicaRelease20150108 and
                        ' ApplicaRelease20150112 must already have run.
                        DB.ExecQry(" INSERT INTO ENT_AgevolazioniParametriControlloRequisiti " & _
                                   "(AnnoRiferimento" & _
                                   "                                                  ,fIDAgevolazioneMotivazione" & _
                                   "                                                                   ,AnnoVerificaNucleoFamiliare" & _
                                   "                                                  ,AnnoVerificaDichiarazioniRedditi" & _
                                   "                                                  ,fIDImportCatastoFabbricati" & _
                                   "                                                  ,AnniVerificaMorosita" & _
                                   "                                                  ,TipoAnagrafeResidenti" & _
                                   "                                                  ,flIncrociaNucleoPerDataISEE" & _
                                   "                                                  ,flIncrociaRedditiPerAnnoIsee" & _
                                   "                                                  ,flIncrociaFabbricatiPerAnnoCatasto" & _
                                   "                                                  ,TipoFlussoDichiarazioni" & _
                                   "                                                  ,DetrazioneMassimaLocazioni" & _
                                   "                                                  ,RenditaPatrimonioMobiliarePercentuale" & _
                                   "                                                 ,DetrazioneMassimaPatrimonioMobiliare" & _
                                   "                                                   ,DetrazioneMassimaPatrimonioImmobiliare" & _
                                   "                                                  ,DetrazioneScalaEqDiversamenteAbili" & _
                                   "                                                 ,ValoreMaggiorazioneEntrambiGenitori" & _
                                   "                                                   ,ValoreMaggiorazione1GenitoreFigliMinorenni)" & _
                                   "  VALUES " & _
                                   "                               (" &
                                   DB.fNum(DRParCon("AnnoRiferimento").ToString) & "," & _
                                   DB.fNum(DRMot.Field(Of Long)("fIDAgevolazioneMotivazione").ToString) & "," & _
                                   DB.fNum(DRParCon("AnnoVerificaNucleoFamiliare").ToString) & "," & _
                                   DB.fNum(DRParCon("AnnoVerificaDichiarazioniRedditi").ToString) & "," & _
                                   DB.fNum(DRParCon("fIDImportCatastoFabbricati").ToString) & "," & _
                                   DB.fStr(DRParCon("AnniVerificaMorosita").ToString) & "," & _
                                   DB.fNum(DRParCon("TipoAnagrafeResidenti").ToString) & "," & _
                                   DB.fStr(DRParCon("flIncrociaNucleoPerDataISEE").ToString) & "," & _
                                   DB.fStr(DRParCon("flIncrociaRedditiPerAnnoIsee").ToString) & "," & _
                                   DB.fStr(DRParCon("flIncrociaFabbricatiPerAnnoCatasto").ToString) & "," & _
                                   DB.fNum(DRParCon("TipoFlussoDichiarazioni").ToString) & "," & _
                                   DB.fDbl(DRParCon("DetrazioneMassimaLocazioni").ToString) & "," & _
                                   DB.fDbl(DRParCon("RenditaPatrimonioMobiliarePercentuale").ToString) & "," & _
                                   DB.fDbl(DRParCon("DetrazioneMassimaPatrimonioMobiliare").ToString) & "," & _
                                   DB.fDbl(DRParCon("DetrazioneMassimaPatrimonioImmobiliare").ToString) & "," & _
                                   DB.fDbl(DRParCon("DetrazioneScalaEqDiversamenteAbili").ToString) & "," & _
                                   DB.fDbl(DRParCon("ValoreMaggiorazioneEntrambiGenitori").ToString) & "," & _
                                   DB.fDbl(DRParCon("ValoreMaggiorazione1GenitoreFigliMinorenni").ToString) & ")")
                    Next
                Next
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150223()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            ' The row with key 18 is the guard. The insert happens only when that key is absent,
            ' so repeated calls add at most one row.
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllare WHERE IDRequisitoAbilitato=18", DT)

            If DT.Rows.Count = 0 Then
                ' Parametri is stored as the text '6'. Ordinamento equals the key, so the new
                ' requisite sorts after 17.
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare" & _
                           "(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) " & _
                           "VALUES " & _
                           "(18,'ULTERIORI COMPONENTI','S',18,'ULT.COMP.','N','6','S') " & _
                           " ")
            End If
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150220()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            ' This uses the same guard pattern as the key-18 step, here for key 17. Its Parametri
            ' value is '80'.
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllare WHERE IDRequisitoAbilitato=17", DT)

            If DT.Rows.Count = 0 Then
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare" & _
                           "(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) " & _
                           "VALUES " & _
                           "(17,'ULTRAOTTANTENNI','S',17,'ULTRAOTTANT.','N','80','S') " & _
                           " ")
            End If
        End If
    End Sub


    Public Shared Sub ApplicaRelease20150211()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim DT As DataTable = Nothing
            ' Only key 15 is checked. Key 16 is inserted in the same branch, so if 15 already
            ' exists, 16 is not added even when it is missing.
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllare WHERE IDRequisitoAbilitato=15", DT)

            If DT.Rows.Count = 0 Then
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare" & _
                           "(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) " & _
                           "VALUES " & _
                           "(15,'IMMOBILI DI PROPRIETA','S',15,'IMM.PROPRIETA','N',NULL,'S') " & _
                           " ")
                ' Both requisites added here have a NULL Parametri value, unlike 17 and 18.
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare" & _
                           "(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) " & _
                           "VALUES " & _
                           "(16,'ABIT.PRINCIPALE + MAX 2 PERTINENZE','S',16,'ABIT.PRINC.2 PERT','N',NULL,'S') " & _
                           " ")
            End If
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150205()
        Dim sSQL As String
        Dim DT As DataTable = Nothing

        ' Best-practice row 17 acts as the marker for the whole batch below. This step runs on
        ' every installation, not only on Enterprise.
        sSQL = " SELECT * FROM tutorial_bestpractices WHERE IDBestPractices=17"
        DB.ExecQry(sSQL, DT)

        If DT.Rows.Count = 0 Then
            DB.ExecQry("INSERT INTO tutorial_bestpractices(IDBestPractices,Titolo,File) VALUES (17,'17 ICI_IMU_Imm. dichiarato ma non trovato in Catasto_LeggiCATASTO','17 ICI_IMU_Imm. dichiarato ma non trovato in Catasto_LeggiCATASTO.pdf')")

            ' Motivation 16 is bound to fIDModulo 2. The model rows below reference it through
            ' fIDMotivazione 16.
            DB.ExecQry("INSERT INTO accertamenti_motivazioni(IDMotivazione,DescrizioneMotivazione,fIDModulo) VALUES(16,'Immobile dichiarato ICI/IMU non trovato in catasto',2)")

            ' Model ids follow the pattern 13 + 100 × (year − 2009). So 2009 gives 13, 2012 gives
            ' 313, and 2015 gives 613, one row per year from 2009 to 2015.
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (13,16,2009,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (113,16,2010,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (213,16,2011,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (313,16,2012,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (413,16,2013,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (513,16,2014,'Immobile dichiarato ICI/IMU non trovato in catasto')")
            DB.ExecQry("INSERT INTO accertamenti_motivazioni_modelli (IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione) VALUES (613,16,2015,'Immobile dichiarato ICI/IMU non trovato in catasto')")

            ' The best-practices folder is deleted recursively, including its contents, but only
            ' in the same run that inserts row 17. On later calls the guard skips this branch.
            If System.IO.Directory.Exists(Accertamenti.BestPractices.PathBestPractices) Then System.IO.Directory.Delete(Accertamenti.BestPractices.PathBestPractices, True)
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150112()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim sSQL As String
            Dim DT As DataTable = Nothing
            Try
                ' The requisite-14 insert below sits in the same Catch as the new column, so it
                ' depends on the column probe. It has no key check of its own.
                sSQL = " SELECT ValoreMaggiorazione1GenitoreFigliMinorenni FROM ENT_AgevolazioniParametriControlloRequisiti"
                DB.ExecQry(sSQL, DT)
            Catch ex As Exception
                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniParametriControlloRequisiti ADD ValoreMaggiorazione1GenitoreFigliMinorenni float")
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare" & _
                           "(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) " & _
                           "VALUES " & _
                           "(14,'VERIFICA SCALA DI EQUIVALENZA','S',14,'VER.SC.EQUIV.','S',NULL,'S') " & _
                           " ")
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20150108()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim sSQL As String
            Dim DT As DataTable = Nothing
            Try
                sSQL = " SELECT ValoreMaggiorazioneEntrambiGenitori FROM ENT_AgevolazioniParametriControlloRequisiti"
                DB.ExecQry(sSQL, DT)
            Catch ex As Exception
                ' ValoreMaggiorazioneEntrambiGenitori is the marker. The two
                ' ENT_AgevolazioniRichieste columns are added in the same batch.
                sSQL = " ALTER TABLE ENT_AgevolazioniParametriControlloRequisiti ADD ValoreMaggiorazioneEntrambiGenitori float"
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD CanoneLocazione float"
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD flCalcolaISEECaf varchar(1) "
                DB.ExecQry(sSQL)

                ' This UPDATE has no WHERE clause, so every existing request is marked 'S' for
                ' flCalcolaISEECaf.
                sSQL = " UPDATE ENT_AgevolazioniRichieste SET flCalcolaISEECaf='S'"
                DB.ExecQry(sSQL)

                ' Any non-blank value is normalised to 'S'. Example: 'Si' or ' x ' becomes 'S',
                ' while NULL and all-space values stay as they are. The column is created in
                ' ApplicaRelease20141215, which must therefore have run first.
                sSQL = " UPDATE ENT_AgevolazioniRichieste SET MaggiorazioneEntrambiGenitori='S' WHERE LTRIM(RTRIM(MaggiorazioneEntrambiGenitori))<>'' AND MaggiorazioneEntrambiGenitori IS NOT NULL"
                DB.ExecQry(sSQL)
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20141215()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim sSQL As String
            Dim DT As DataTable = Nothing
            Try
                ' MutuoResiduo is the marker column. The other five request columns are added only
                ' alongside it.
                sSQL = " SELECT MutuoResiduo FROM ENT_AgevolazioniRichieste"
                DB.ExecQry(sSQL, DT)
            Catch ex As Exception
                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD MutuoResiduo float"
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD ValoreISEEDichiarazione float"
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD MaggiorazioneEntrambiGenitori varchar(50) "
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD Nazionalita varchar(100) "
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD Fruitore varchar(50) "
                DB.ExecQry(sSQL)

                sSQL = " ALTER TABLE ENT_AgevolazioniRichieste ADD Parentela varchar(100) "
                DB.ExecQry(sSQL)

            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20141212()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim sSQL As String
            Dim DT As DataTable = Nothing
            Try
                ' The probe and add cover a single flag column, StampaReport, on the motivation
                ' table.
                sSQL = " SELECT StampaReport FROM ENT_AgevolazioniRequisitiControllareMotivazioni"
                DB.ExecQry(sSQL, DT)
            Catch ex As Exception
                sSQL = " ALTER TABLE ENT_AgevolazioniRequisitiControllareMotivazioni ADD StampaReport varchar(1)"
                DB.ExecQry(sSQL)
            End Try
        End If
    End Sub

    Public Shared Sub ApplicaRelease20141205()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            ' There is no probe here, so the three columns are widened to varchar(200) on every
            ' call. Running it again leaves the same type.
            DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_BARRATO varchar(200)")
            DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_SCALA varchar(200)")
            DB.ExecQry("ALTER TABLE ENT_AnagrafeResidenti ALTER COLUMN ANA_SCALA_1 varchar(200)")
        End If
    End Sub

End Class
