''' <summary>
''' Brings the database schema up to level 35 by reading a stored version number from the
''' DatabaseInfo table and running each upgrade routine whose threshold that number falls under,
''' then writing 35 back. Each upgrade routine first runs a SELECT on a column or table and changes
''' the schema only if that probe throws, so running it again after its change exists does nothing.
''' GetDatabaseVersionInfo creates or repairs DatabaseInfo when the read fails and reports 1, which
''' makes Applica run every routine. ApplicaDatiNuovi works on the second connection, DBTarsu; the
''' others use DB.
''' </summary>
Public Class AggiornamentiVersione

   Public Shared Sub Applica()
      Dim Versione As Integer = GetDatabaseVersionInfo()
      ' The thresholds add up: version 1 runs all three steps, 24 runs the two 2015 steps, 25 runs
      ' only the 20150504 step, and 26 to 34 run none and are only stamped.
      If Versione <= 1 Then ApplicaVecchieRelease()
      If Versione <= 24 Then ApplicaRelease20150430()
      If Versione <= 25 Then ApplicaRelease20150504()
      ' Any stored value other than 35, including a higher one, is overwritten, so the next start
      ' skips every upgrade.
      If Versione <> 35 Then Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET Versione=" & Dichiarazioni.DB.fNum(35))
   End Sub

   Public Shared Sub ApplicaPrimaLogin()
      ' Reads VersionePrimaLogin instead of Versione and only stamps it; no schema change is tied
      ' to this counter.
      Dim Versione As Integer = GetDatabaseVersionInfo(True)
      If Versione <> 35 Then Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET VersionePrimaLogin=" & Dichiarazioni.DB.fNum(35))
   End Sub

   Public Shared Function GetDatabaseVersionInfo(Optional PrimaLogin As Boolean = False) As Integer
      Try
         Dim Ds As DataTable = Nothing
         ' A missing table or column makes this call throw; an empty table makes Rows(0) below
         ' throw. Both cases go to the Catch.
         Dichiarazioni.DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", Ds, Nothing, Nothing)
         If PrimaLogin = True Then
            Return CInt(Ds.Rows(0).Item("VersionePrimaLogin"))
         Else
            Return CInt(Ds.Rows(0).Item("Versione"))
         End If

      Catch ex As Exception
         Try
            ' Creating the table together with its (1,1) row throws if DatabaseInfo already
            ' exists, which sends control to the repair below.
            CreateDatabaseVersionInfo()
         Catch
            ' DatabaseInfo already exists: add the column or the row that an older table lacks.
            Try
               ' Throws, and is ignored, when the column is already there.
               Dichiarazioni.DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER")
            Catch
            End Try
            Dim dtRighe As DataTable = Nothing
            Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", dtRighe)
            ' Adds the seed row only to an empty table, so that Rows(0) succeeds on the next read.
            If CInt(dtRighe.Rows(0)(0)) = 0 Then Dichiarazioni.DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ")
         End Try
         ' Every failure path reports 1, which makes Applica run every upgrade routine.
         Return 1
      End Try
   End Function

   Public Shared Sub CreateDatabaseVersionInfo()
      Dim Qy As String
      Qy = "CREATE TABLE `DatabaseInfo`("
      Qy = Qy & " `Versione` INTEGER, "
      Qy = Qy & " `VersionePrimaLogin` INTEGER "
      Qy = Qy & " )"
      Dichiarazioni.DB.ExecQry(Qy)
      Qy = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) "
      Dichiarazioni.DB.ExecQry(Qy)
   End Sub

   Public Shared Sub ApplicaRelease20150504()
      Try
         ' Only Intestatario is probed, yet both tables are altered below, so the two columns are
         ' added together or not at all.
         Dichiarazioni.DB.ExecQry("SELECT NumeroImmobiliIncrociati FROM Intestatario")
      Catch ex As Exception
         Dichiarazioni.DB.ExecQry("ALTER TABLE Intestatario ADD COLUMN NumeroImmobiliIncrociati int")
         Dichiarazioni.DB.ExecQry("ALTER TABLE PosteDati ADD COLUMN NumeroImmobiliIncrociati int")
      End Try
   End Sub

   Public Shared Sub ApplicaRelease20150430()
      Try
         ' If FlagFileGestionaleTarsu exists, the step assumes NomeFileGestionaleTarsu exists too.
         Dichiarazioni.DB.ExecQry("SELECT FlagFileGestionaleTarsu FROM Testata")
      Catch ex As Exception
         Dichiarazioni.DB.ExecQry("ALTER TABLE Testata ADD COLUMN FlagFileGestionaleTarsu VARCHAR(1)")
         Dichiarazioni.DB.ExecQry("ALTER TABLE Testata ADD COLUMN NomeFileGestionaleTarsu VARCHAR(255)")
      End Try
   End Sub

   Public Shared Sub ApplicaVecchieRelease()
      'Aggiorna le tabelle delle vecchie release
      ApplicaRelease20111214()

      'Modella l'archivio dei dati tarsu secondo il dato nuovo
      ApplicaDatiNuovi()
   End Sub

   Public Shared Sub ApplicaRelease20111214()
      Try
         ' The probe reads PosteDati, but the change also adds the column to Intestatario and sets
         ' both Sincronizzazione counts to -1.
         Dichiarazioni.DB.ExecQry("SELECT TOP 1 INCROCIO_CAT_DATI_METRICI FROM PosteDati")
      Catch ex As Exception
         Dichiarazioni.DB.ExecQry("ALTER TABLE Intestatario ADD COLUMN INCROCIO_CAT_DATI_METRICI VARCHAR(100)")
         Dichiarazioni.DB.ExecQry("ALTER TABLE PosteDati ADD COLUMN INCROCIO_CAT_DATI_METRICI VARCHAR(100)")
         Dichiarazioni.DB.ExecQry("UPDATE Sincronizzazione SET NumeroRecordSoggettiTarsu=-1,NumeroRecordFabbricatiTarsu=-1")
      End Try
   End Sub

   Public Shared Sub ApplicaDatiNuovi()
      Dim Qy As String
      Dim Ds As DataTable = New DataTable
      'Se non esiste la tabella DatiNuovi nell'archivio tarsu crea le tabelle delle nuove specifiche
      Try
         Qy = " SELECT *  FROM  DatiNuovi"
         ' The probe runs on DBTarsu, not DB, so this step depends on the second connection being
         ' set up.
         Dichiarazioni.DBTarsu.ExecQry(Qy, Ds, Nothing, Nothing)
      Catch ex As Exception
         ' Repertorio's Numero and Raccolta become varchar(12) and nullable before the new tables
         ' are created.
         Qy = "ALTER TABLE Repertorio ALTER COLUMN Numero varchar(12) NULL"
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         Qy = "ALTER TABLE Repertorio ALTER COLUMN Raccolta varchar(12) NULL"
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         Qy = " CREATE TABLE `DatiNuovi` ("
         Qy = Qy & " `IDImport` long, "
         Qy = Qy & " `SuperficieTotale` long, "
         Qy = Qy & " `SuperficieConvenzionale` long, "
         Qy = Qy & " `DataInizioValidita` varchar(8), "
         Qy = Qy & " `DataFineValidita` varchar(8), "
         Qy = Qy & " `DataCertificazione` varchar(8), "
         Qy = Qy & " `CodiceStradaComunale` varchar(255), "
         Qy = Qy & " `DatiNuovi_Id` varchar(255), "
         Qy = Qy & " `Uiu_Id` varchar(255) "
         Qy = Qy & " )"
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         Qy = " CREATE TABLE `Provvedimento` ("
         Qy = Qy & " `IDImport` long, "
         Qy = Qy & " `Data` varchar(8), "
         Qy = Qy & " `Protocollo` varchar(255), "
         Qy = Qy & " `DatiNuovi_Id` varchar(255) "
         Qy = Qy & " )"
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         Qy = " CREATE TABLE `CodiceStradaNazionale` ("
         Qy = Qy & " `IDImport` long, "
         Qy = Qy & " `Comune` varchar(4), "
         Qy = Qy & " `ProgStrada` varchar(20), "
         Qy = Qy & " `DatiNuovi_Id` varchar(255) "
         Qy = Qy & " )"
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         ' A single statement adds all three columns to DatiAtto.
         Qy = " ALTER TABLE DatiAtto ADD COLUMN DatiAtto_Id VarChar(255),Pf_id VarChar(255),Pnf_Id VarChar(255) "
         Dichiarazioni.DBTarsu.ExecQry(Qy)
         Qy = " ALTER TABLE Repertorio ADD COLUMN DatiAtto_Id VarChar(255) "
         Dichiarazioni.DBTarsu.ExecQry(Qy)
      End Try
   End Sub

End Class
