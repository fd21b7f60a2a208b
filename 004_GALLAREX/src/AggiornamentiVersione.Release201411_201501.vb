' Applies one-off database schema and data changes, one shared method per release, each written so
' it can run again without repeating its work. Each method first probes the database through
' DB.ExecQry, either by selecting from a table or column and treating any exception as its
' absence, or by counting rows for a known key. Only then does it create tables, add columns or
' insert seed rows. Two methods act only under the enterprise product configuration, and the
' methods do not call each other.
Imports Orm.Data
Partial Public Class AggiornamentiVersione
    ''' <summary>
    ''' Creates accertamenti_datiente on first run and seeds it with one row whose ID is 1 and whose
    ''' text fields are empty strings; on later runs the probe SELECT succeeds and nothing changes.
    ''' </summary>
    Public Shared Sub ApplicaRelease20150120()
        Dim sSQL As String
        Dim rs As DataTable = Nothing

        Try
            sSQL = " SELECT * FROM accertamenti_datiente"
            DB.ExecQry(sSQL, rs)
        Catch ex As Exception
            sSQL = "CREATE TABLE accertamenti_datiente("
            sSQL &= vbTab & "IDConfigurazioneDatiEnte" & " INTEGER NOT NULL,"
            sSQL &= vbTab & "NomeComune" & " VARCHAR(250),"
            sSQL &= vbTab & "Provincia" & " VARCHAR(250),"
            sSQL &= vbTab & "Ripartizione" & " VARCHAR(250),"
            sSQL &= vbTab & "Indirizzo" & " VARCHAR(250),"
            sSQL &= vbTab & "Recapiti" & " VARCHAR(250),"
            sSQL &= vbTab & "PeriodiRicevimento" & " VARCHAR(250)"
            sSQL &= ")"
            DB.ExecQry(sSQL)
            ' The seed row is inserted only in the pass that creates the table, so a rerun never
            ' adds a second row with ID 1.
            sSQL = "INSERT INTO accertamenti_datiente(IDConfigurazioneDatiEnte,NomeComune,Provincia,Ripartizione,Indirizzo,Recapiti,PeriodiRicevimento) VALUES (1,'','','','','','')"
            DB.ExecQry(sSQL)
        End Try

    End Sub
    ''' <summary>
    ''' Creates the profile-to-reason link table with its two integer columns and no seed rows,
    ''' using the same probe-then-create pattern.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141204()
        Dim sSQL As String
        Dim rs As DataTable = Nothing

        Try
            sSQL = " SELECT * FROM AgevolazioniProfiliMotivazioni"
            DB.ExecQry(sSQL, rs)
        Catch ex As Exception
            sSQL = "CREATE TABLE AgevolazioniProfiliMotivazioni("
            sSQL &= vbTab & "fIDProfilo" & " INTEGER NOT NULL,"
            sSQL &= vbTab & "fIDMotivazione" & " INTEGER NOT NULL"
            sSQL &= ")"
            DB.ExecQry(sSQL)
        End Try

    End Sub
    ''' <summary>
    ''' Registers function 14 and grants it to every existing profile, but only when funzioni has no
    ''' row for 14 yet, so a rerun leaves profilifunzioni untouched.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141203()
        Dim sSQL As String
        Dim rs As DataTable = Nothing

        sSQL = " SELECT * FROM funzioni WHERE idfunzione=14"
        DB.ExecQry(sSQL, rs)

        If rs.Rows.Count = 0 Then

            sSQL = "INSERT INTO funzioni(idfunzione,descrizione,GallarexPlus) VALUES (14,'Accertamenti',NULL)"
            DB.ExecQry(sSQL)

            sSQL = "SELECT * FROM profili"
            DB.ExecQry(sSQL, rs)

            ' One profilifunzioni row per profile: with profiles 1, 2 and 3 this runs three
            ' inserts, (1,14), (2,14) and (3,14).
            For Each profilo In rs.Rows
                sSQL = " INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & profilo("idprofilo").ToString & ",14) "
                DB.ExecQry(sSQL, rs)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as the release above, for function 13 and its profile grants.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141202()
        Dim sSQL As String
        Dim rs As DataTable = Nothing

        sSQL = " SELECT * FROM funzioni WHERE idfunzione=13"
        DB.ExecQry(sSQL, rs)

        If rs.Rows.Count = 0 Then

            sSQL = "INSERT INTO funzioni(idfunzione,descrizione,GallarexPlus) VALUES (13,'Tipologiche speciali',NULL)"
            DB.ExecQry(sSQL)

            sSQL = "SELECT * FROM profili"
            DB.ExecQry(sSQL, rs)

            For Each profilo In rs.Rows
                sSQL = " INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & profilo("idprofilo").ToString & ",13) "
                DB.ExecQry(sSQL, rs)
            Next
        End If

    End Sub
    Public Shared Sub ApplicaRelease20141117()

        ' Columns are added only on the enterprise configuration; other installations skip the
        ' whole step.
        If LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            Try
                ' Only RC_PE_MATRIC is probed: if it exists, none of the other columns are checked
                ' or added, so the whole set is expected to arrive together.
                DB.ExecQry(" SELECT RC_PE_MATRIC FROM ENT_AgevolazioniRichieste", New DataTable)
            Catch ex As Exception

                ' The ALTERs run one by one with no handler of their own; if one fails, the
                ' exception leaves this method and the columns added before it stay in place.
                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_PE_MATRIC bigint")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_UT_PROGR bigint")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_UT_INIZIO_DT date")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_UT_VARIAZ_DT date")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_RID_SUP nvarchar(2)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_UT_DEC_RID_DT date")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_DEL_DENOM nvarchar(100)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_DEL_CODFIS nvarchar(16)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_MIN_GEN_FG nvarchar(1)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_MIN_GEN_IMP_FG nvarchar(1)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_RC float")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_PAG float")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_SCAD_DT date")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_INDIC_ISE1 float")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_INDIC_ISEE2 float")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_CHK_PV nvarchar(1)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_CHK_DI_ALL nvarchar(1)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_CHK_DI_DEL nvarchar(1)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_ID_WS_USER nvarchar(50)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_ID_WS_PEC_MAIL nvarchar(100)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_OPER_USER nvarchar(20)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_OPER_DATE date")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_OPER_TIPO nvarchar(4)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_UT_TIPOL nvarchar(2)")

                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniRichieste ADD RC_ANNULL_DT date")

            End Try
        End If
    End Sub
    Public Shared Sub ApplicaRelease20141113()


        If LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then

            Dim rs As DataTable = Nothing
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllare WHERE IDRequisitoAbilitato=13", rs)

            ' The requirement row with ID 13 is inserted only if missing, with Ordinamento 12 and
            ' its flags set to 'S'.
            If rs.Rows.Count = 0 Then
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) VALUES (13,'VERIFICA DETRAZIONI DA CANONE LOCAZIONE','S',12,'VER.DETR.CAN.LOCAZ.','S',NULL,'S')  ")
            End If
        End If

    End Sub
End Class
