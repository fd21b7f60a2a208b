' Handles a motive's per-year amount bands in ENT_AgevolazioniMotivazioniImportoAnno, each with a
' year, an ImportoMin–Importo range and contribution values, linked to the motive by
' fIDMotivazione. Carica fills the properties from one band, and Salva and Modifica write them
' back. Ricerca lists a motive's bands, and Elimina removes one unless requests exist for that
' motive and year. ControllaRangeCoperto lets a caller test a new or edited range against the
' other bands of the same motive and year before saving. Values are held as strings and passed
' through DB.fNum or DB.fDbl when the SQL is built.
Imports System.Data.Common
Namespace Enterprise.Agevolazioni
Public Class MotivazioneImportoAnnuo
#Region "PROPERTY"
    Public Property Anno As String
    Public Property ImportoMin As String
    Public Property Importo As String
    Public Property IDMotivazioneImportoAnno As String
    Public Property fIDMotivazione As String
    Public Property Contributo As String
    Public Property ContributoPercentuale As String
#End Region
#Region "METODI"
    Public Sub Carica(ByVal IdMotiv As String)
        Dim dttMotiv As New DataTable
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniMotivazioniImportoAnno WHERE " & _
                    "IDAgevolazioneMotivazioneImportoAnno=" & DB.fNum(IdMotiv), dttMotiv)
        ' Rows(0) is read with no count check, so IdMotiv must name an existing band; only
        ' Contributo, ContributoPercentuale and the motive ID go through ToString.
        Anno = dttMotiv.Rows(0).Item("Anno")
        Importo = dttMotiv.Rows(0).Item("Importo")
        ImportoMin = dttMotiv.Rows(0).Item("ImportoMin")
        Contributo = dttMotiv.Rows(0).Item("Contributo").ToString
        ContributoPercentuale = dttMotiv.Rows(0).Item("ContributoPercentuale").ToString
        IDMotivazioneImportoAnno = IdMotiv
        fIDMotivazione = dttMotiv.Rows(0).Item("fIDAgevolazioneMotivazione").ToString
    End Sub
    Public Sub Elimina(ByVal IdMotiv As String)
        Dim motiv As New MotivazioneImportoAnnuo
        ' A separate instance is loaded to learn the band's year and motive, which leaves this
        ' instance's properties untouched.
        motiv.Carica(IdMotiv)
        Dim dttAgevolazioni As New DataTable
        'Gestione integrità del dato
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniRichieste WHERE AnnoRiferimento=" & DB.fNum(motiv.Anno) & " AND fIDAgevolazioneMotivazione=" & DB.fNum(motiv.fIDMotivazione), dttAgevolazioni)
        If dttAgevolazioni.Rows.Count > 0 Then
            MessageBox.Show("Impossibile eliminare il dettaglio di motivazione, poichè in uso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        DB.ExecQry("DELETE FROM ENT_AgevolazioniMotivazioniImportoAnno WHERE IDAgevolazioneMotivazioneImportoAnno=" & DB.fNum(IdMotiv))
    End Sub
    Public Sub Modifica()
        DB.ExecQry("UPDATE ENT_AgevolazioniMotivazioniImportoAnno SET " & _
                   "anno=" & DB.fNum(Anno) & ", " & _
                   "importo=" & DB.fDbl(Importo) & ", " & _
                   "ImportoMin=" & DB.fDbl(ImportoMin) & "," & _
                   "Contributo=" & DB.fDbl(Contributo) & "," & _
                   "ContributoPercentuale=" & DB.fDbl(ContributoPercentuale) & " " & _
                    "WHERE IDAgevolazioneMotivazioneImportoAnno=" & DB.fNum(IDMotivazioneImportoAnno))
    End Sub
    Public Sub Salva()
        'Inserimento motivazione Importo/Anno
        DB.ExecQry("INSERT INTO ENT_AgevolazioniMotivazioniImportoAnno(IDAgevolazioneMotivazioneImportoAnno,anno,ImportoMin,importo,fIDAgevolazioneMotivazione,Contributo,ContributoPercentuale) VALUES " & _
                   "(" & DB.fNum(DB.ProssimoID("IDAgevolazioneMotivazioneImportoAnno", "ENT_AgevolazioniMotivazioniImportoAnno")) & "," & DB.fNum(Anno) & "," & DB.fDbl(ImportoMin) & "," & DB.fDbl(Importo) & "," & DB.fNum(fIDMotivazione) & "," & DB.fDbl(Contributo) & "," & DB.fDbl(ContributoPercentuale) & ")")
    End Sub
    Public Function Ricerca(ByVal FiltroAnno As String, ByVal fIdMotiv As String) As DataTable
        Dim dttImportoAnno As New DataTable
        Dim strQRY As String = "  SELECT IDAgevolazioneMotivazioneImportoAnno, fIDAgevolazioneMotivazione, Anno,ImportoMin, Importo,Contributo,ContributoPercentuale FROM ENT_AgevolazioniMotivazioniImportoAnno " & _
                                "WHERE fIDAgevolazioneMotivazione=" & DB.fNum(fIdMotiv)
        ' The year condition is added only when Fn.isLong accepts FiltroAnno; otherwise all of the
        ' motive's years are returned.
        If Fn.isLong(FiltroAnno) Then
            strQRY &= " AND anno = " & DB.fNum(FiltroAnno)
        End If
        ' Sorting by year and then ImportoMin lists each year's bands from the lowest amount up.
        strQRY &= " ORDER BY Anno,ImportoMin"
        DB.ExecQry(strQRY, dttImportoAnno)
        Return (dttImportoAnno)
    End Function
    Public Function ControllaRangeCoperto(anno As String, motivazione As String, valDa As String, valA As String, idmodifica As String) As Boolean
        Dim strQRY As String = " SELECT * FROM ENT_AgevolazioniMotivazioniImportoAnno WHERE " & DB.OverlappedInterval(DB.fNum(valDa), DB.fNum(valA), "ImportoMin", "Importo") & _
            " AND fIDAgevolazioneMotivazione=" & DB.fNum(motivazione) & " AND Anno=" & DB.fNum(anno)
        ' When editing, idmodifica excludes the band itself. For example, "7" adds
        ' IDAgevolazioneMotivazioneImportoAnno<>7, so band 7 never clashes with its own old range.
        ' An empty value keeps every band, as needed for a new one; Nothing would fail on Trim.
        If idmodifica.Trim <> "" Then
            strQRY &= " AND IDAgevolazioneMotivazioneImportoAnno<>" & DB.fNum(idmodifica)
        End If
        Dim dtt As DataTable = Nothing
        DB.ExecQry(strQRY, dtt)
        ' True means at least one other band of the same motive and year meets the
        ' DB.OverlappedInterval condition built from valDa, valA, ImportoMin and Importo.
        Return (dtt.Rows.Count > 0)
    End Function


#End Region

End Class
End Namespace
