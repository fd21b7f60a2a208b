''' <summary>
''' Reads and writes the per-year configuration that links a motivation to the requirements to
''' check, and the links between profiles and motivations. OttieniDettagli builds the editing table:
''' every enabled requirement with defaults, overlaid with the choices saved for one motivation and
''' year. SalvaModifica takes that same table back, deletes the pair's rows and re-inserts only
''' those marked Selezionato = 'S'. Cerca counts requirements per year. MotivazioniProfili adds or
''' removes one profile-motivation link at a time on its own DB object.
''' </summary>
Public Class MotivazioneRequisitiAnno
    ''' <summary>
    ''' Counts the linked requirement rows per year; the INNER JOIN drops link rows whose
    ''' fIDRequisitoAbilitato matches no requirement. Each filter is appended only when its argument
    ''' is non-blank after Trim, so '' for both gives one row per year across all motivations, and a
    ''' Nothing argument throws at Trim.
    ''' </summary>
    Function Cerca(filtroAnno As String, filtroIDMotivazione As String) As Data.DataTable
        Dim tbl As Data.DataTable = Nothing
        Dim query As String = "" _
        & " SELECT " _
        & "    ENT_AgevolazioniRequisitiControllareMotivazioni.Anno, " _
        & "COUNT(*) AS NumeroRequisitiAbilitati " _
        & " FROM ENT_AgevolazioniRequisitiControllare " _
        & "INNER JOIN  " _
        & "ENT_AgevolazioniRequisitiControllareMotivazioni ON " _
        & "ENT_AgevolazioniRequisitiControllare.IDRequisitoAbilitato = ENT_AgevolazioniRequisitiControllareMotivazioni.fIDRequisitoAbilitato " _
        & " WHERE 1=1 " _
        & ""

        If filtroIDMotivazione.Trim <> "" Then
            query &= " AND ENT_AgevolazioniRequisitiControllareMotivazioni.fIDAgevolazioneMotivazione=" & DB.fNum(filtroIDMotivazione)
        End If

        If filtroAnno.Trim <> "" Then
            query &= " AND ENT_AgevolazioniRequisitiControllareMotivazioni.Anno=" & DB.fNum(filtroAnno)
        End If

        ' Grouping comes after the filters, so each count covers only the rows that passed them.
        ' For example, 4 requirements in year A and 6 in year B give the rows (A, 4) and (B, 6).
        query &= "" _
        & " GROUP BY ENT_AgevolazioniRequisitiControllareMotivazioni.Anno " _
        & " ORDER BY ENT_AgevolazioniRequisitiControllareMotivazioni.Anno " _
        & ""

        DB.ExecQry(query, tbl)

        Return tbl

    End Function
    Sub Elimina(IDMotivazione As String, Anno As String)
        DB.ExecQry("DELETE FROM ENT_AgevolazioniRequisitiControllareMotivazioni WHERE fIDAgevolazioneMotivazione=" & DB.fNum(IDMotivazione) & " AND Anno=" & DB.fNum(Anno))
    End Sub
    ''' <summary>
    ''' True when at least one requirement row is stored for the motivation-year pair.
    ''' </summary>
    Function EsisteConfigurazione(IDMotivazione As String, Anno As String) As Boolean
        Dim tbl As Data.DataTable = Nothing
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllareMotivazioni WHERE fIDAgevolazioneMotivazione=" & DB.fNum(IDMotivazione) & " AND Anno=" & DB.fNum(Anno), tbl)
        Return tbl.Rows.Count > 0
    End Function
    ''' <summary>
    ''' Returns every enabled requirement, sorted by NomeRequisito, with Selezionato and
    ''' StampaReport set to 'N'. With a blank Anno these defaults come back untouched, as an empty
    ''' template. Saved rows whose requirement is no longer enabled are left out, so a later
    ''' SalvaModifica drops them.
    ''' </summary>
    Function OttieniDettagli(IDMotivazione As String, Anno As String) As Data.DataTable

        Dim tblRequisitiDett As Data.DataTable = Nothing
        Dim tblRequisiti As Data.DataTable = Nothing

        DB.ExecQry("SELECT IDRequisitoAbilitato,NomeRequisito,NomeRequisitoBreve,Ordinamento,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico,'N' AS Selezionato,'N' AS StampaReport FROM ENT_AgevolazioniRequisitiControllare WHERE Abilitato='S' ORDER BY NomeRequisito", tblRequisiti)

        If Anno.Trim <> "" Then
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllareMotivazioni WHERE fIDAgevolazioneMotivazione=" & DB.fNum(IDMotivazione) & " AND Anno=" & DB.fNum(Anno), tblRequisitiDett)
            For Each r In tblRequisiti.Rows
                ' Finds the saved row for this requirement by ID. For example, if requirement 16
                ' is saved with Ordinamento 3, its row becomes Selezionato 'S' with Ordinamento 3
                ' and the saved Parametri, flag and StampaReport.
                Dim rD As Data.DataRow = (From x In tblRequisitiDett Where x.Field(Of Long)("fIDRequisitoAbilitato") = r("IDRequisitoAbilitato").ToString() Select x).FirstOrDefault

                If Not rD Is Nothing Then
                    r("Selezionato") = "S"
                    r("Ordinamento") = rD("Ordinamento")
                    r("Parametri") = rD("Parametri")
                    r("AbilitatoCalcoloEsitoDomandaAutomatico") = rD("AbilitatoCalcoloEsitoDomandaAutomatico")
                    r("StampaReport") = If(rD("StampaReport").ToString = "", "N", rD("StampaReport").ToString)
                End If
            Next
        End If

        Return tblRequisiti

    End Function
    ''' <summary>
    ''' Expects a table shaped like the result of OttieniDettagli. Both keys must be non-blank, and
    ''' they are checked before anything is deleted.
    ''' </summary>
    Sub SalvaModifica(IDMotivazione As String, Anno As String, tblRequisiti As Data.DataTable)

        If String.IsNullOrWhiteSpace(IDMotivazione) Then Throw New Exception("IDMotivazione non impostata")
        If String.IsNullOrWhiteSpace(Anno) Then Throw New Exception("Anno non impostato")

        ' Deleting the whole pair first means deselected requirements disappear. Each selected row
        ' then gets a new ID from ProssimoID.
        DB.ExecQry("DELETE FROM ENT_AgevolazioniRequisitiControllareMotivazioni WHERE fIDAgevolazioneMotivazione=" & DB.fNum(IDMotivazione) & " AND Anno=" & DB.fNum(Anno))

        For Each r In tblRequisiti.Rows
            If r("Selezionato") = "S" Then
                DB.ExecQry("INSERT INTO ENT_AgevolazioniRequisitiControllareMotivazioni(" _
                & "IDAgevolazioneRequisitoMotivazione                              ," _
                & "fIDRequisitoAbilitato                                                ," _
                & "fIDAgevolazioneMotivazione                   ," _
                & "Anno                               ," _
                & "Ordinamento                                                  ," _
                & "Parametri                                                  ," _
                & "AbilitatoCalcoloEsitoDomandaAutomatico                                                  ," _
                & "StampaReport" _
              & ") VALUES (" _
              & DB.fNum(DB.ProssimoID("IDAgevolazioneRequisitoMotivazione", "ENT_AgevolazioniRequisitiControllareMotivazioni")) & "," _
              & DB.fNum(r("IDRequisitoAbilitato").ToString) & "," _
              & DB.fNum(IDMotivazione) & "," _
              & DB.fNum(Anno) & "," _
              & DB.fNum(r("Ordinamento").ToString) & "," _
              & DB.fStr(r("Parametri").ToString) & "," _
              & DB.fStr(r("AbilitatoCalcoloEsitoDomandaAutomatico").ToString) & "," _
              & DB.fStr(r("StampaReport").ToString) _
              & ")")
            End If
        Next

    End Sub

End Class
Public Class MotivazioniProfili
    Public Property DB As Orm.Data.OrmDb
    ''' <summary>
    ''' Clones the shared Dichiarazioni.DB, then uses dbIn instead when one is passed, so callers
    ''' can share a DB object. The clone is made in either case.
    ''' </summary>
    Sub New(Optional ByRef dbIn As Orm.Data.OrmDb = Nothing)
        DB = Dichiarazioni.DB.Clone()
        If dbIn IsNot Nothing Then DB = dbIn
    End Sub
    Function OttieniMotivazioni(fidprofilo As String) As Data.DataTable
        Dim tbl As Data.DataTable = Nothing
        DB.ExecQry("SELECT fIDMotivazione FROM AgevolazioniProfiliMotivazioni WHERE fIDProfilo=" & Dichiarazioni.DB.fNum(fidprofilo), tbl)
        Return tbl
    End Function
    ''' <summary>
    ''' 'S' inserts the link and 'N' deletes it; any other value does nothing.
    ''' </summary>
    Sub Associa(fidprofilo As String, fidmotivazione As String, selezionato As String)
        If selezionato = "S" Then
            ' inserisce
            DB.ExecQry("INSERT INTO AgevolazioniProfiliMotivazioni(fIDProfilo,fIDMotivazione) VALUES (" & Dichiarazioni.DB.fNum(fidprofilo) & "," & Dichiarazioni.DB.fNum(fidmotivazione) & ")")
        ElseIf selezionato = "N" Then
            ' si cancella se non è selezionato
            DB.ExecQry("DELETE FROM AgevolazioniProfiliMotivazioni WHERE fIDProfilo=" & Dichiarazioni.DB.fNum(fidprofilo) & " AND fIDMotivazione=" & Dichiarazioni.DB.fNum(fidmotivazione))
        End If
    End Sub
End Class
