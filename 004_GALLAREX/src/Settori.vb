' Maps one row of the settori table to an object and provides insert, load, update, delete, text
' search and a mnemonic uniqueness check. Each operation builds SQL text with the DB helper's fStr
' and fNum formatters and runs it through DB.ExecQry. Writes add an entry via
' GALLAREX.Log.Registra. Modifica keys the update on IDSettore, so that property must be set
' first, either by Carica or by the caller.
Option Strict On
Imports System.Data.OleDb
Imports Orm
Public Class Settori

    Public Property IDSettore() As String
        Get
            Return mIDSettore
        End Get
        Set(ByVal value As String)
            mIDSettore = value
        End Set
    End Property
    Private mIDSettore As String

    Public Property Descrizione() As String
        Get
            Return mDescrizione
        End Get
        Set(ByVal value As String)
            mDescrizione = value
        End Set
    End Property
    Private mDescrizione As String

    Public Property Mnemonico() As String
        Get
            Return mMnemonico
        End Get
        Set(ByVal value As String)
            mMnemonico = value
        End Set
    End Property
    Private mMnemonico As String

    Public Sub Salva()

        ' The key comes from ProssimoID, not from the IDSettore property. The new ID only appears
        ' in the log and is not copied back into the object, so calling Modifica right after Salva
        ' needs IDSettore set separately.
        Dim prossimoID As String = DB.ProssimoID("idsettore", "settori")
        DB.ExecQry(" INSERT INTO settori(idsettore,descrizione,mnemonico)  " _
                   & "VALUES (" & prossimoID & "," _
                   & DB.fStr(Me.Descrizione) & "," _
                   & DB.fStr(Me.Mnemonico) & "" _
                   & ")")
        GALLAREX.Log.Registra("Inserito il settore con  ID=" & prossimoID)

    End Sub

    Public Sub Carica(ByVal IDSettore As String)

        Dim DTSettori As New DataTable
        ' When no row matches, Rows(0) below throws, so callers must pass an existing ID.
        DB.ExecQry("SELECT idsettore,descrizione,mnemonico FROM settori WHERE  idsettore=" & DB.fNum(IDSettore), DTSettori)

        With Me
            ' The ID is copied from the argument, not read from the returned row.
            .IDSettore = IDSettore
            .Descrizione = DTSettori.Rows(0)("descrizione").ToString
            .Mnemonico = DTSettori.Rows(0)("mnemonico").ToString
        End With

    End Sub

    Function Elimina(ByVal IDSettore As String) As Boolean
        ' Deletion goes ahead only when IntegrityByField finds no attivitatipi row whose
        ' fidsettore equals this ID. Otherwise nothing is deleted, a message box is shown and
        ' False is returned.
        If Not DB.IntegrityByField("fidsettore", "attivitatipi", IDSettore) Then
            DB.ExecQry("DELETE FROM settori WHERE idsettore=" & DB.fNum(IDSettore))
            GALLAREX.Log.Registra("Eliminato il settore con ID=" & IDSettore)
            Return True
        Else
            MessageBox.Show("Impossibile eliminare l'elemento poichè utilizzato in un'attivita", "Attenzione", MessageBoxButtons.OK, _
                                              MessageBoxIcon.Information)
            Return False
        End If

    End Function

    Public Function Ricerca(ByVal FiltroLikeDesc As String) As DataTable

        Dim DTSettori As New DataTable
        ' The filter is wrapped in % on both sides, so "lav" becomes '%lav%'. An empty filter
        ' matches every non-null descrizione. Rows come back sorted by descrizione.
        DB.ExecQry("SELECT * FROM settori WHERE descrizione LIKE " & DB.fStr("%" & FiltroLikeDesc & "%") _
                   & " ORDER BY descrizione", DTSettori)
        Return DTSettori

    End Function

    Public Sub Modifica()
        DB.ExecQry(" UPDATE settori SET " _
                   & " descrizione=" & DB.fStr(Me.Descrizione) & " ," _
                   & "mnemonico=" & DB.fStr(Me.Mnemonico) _
                   & " WHERE idsettore=" & DB.fNum(Me.IDSettore))
        GALLAREX.Log.Registra("Modificato il settore con ID=" & Me.IDSettore)
    End Sub

    ''' <summary>
    ''' Returns a Boolean boxed as Object: True when another sector already uses the given mnemonic.
    ''' </summary>
    Function MnemonicoUtilizzato(ByVal mnemonico As String, idsettore As String) As Object
        Dim DTSettori As New DataTable

        Dim strSQL As String = "SELECT COUNT(*) FROM settori WHERE mnemonico=" & DB.fStr(mnemonico)

        ' An empty idsettore (a sector not yet saved) counts every row. Otherwise the sector
        ' itself is excluded, so editing sector 5 while keeping mnemonic "AB" only counts other
        ' rows with "AB".
        If idsettore <> "" Then
            strSQL &= " AND idsettore<>" & DB.fNum(idsettore)
        End If

        DB.ExecQry(strSQL, DTSettori)

        ' COUNT(*) is read as text and converted to Integer. Zero means the mnemonic is free.
        If CType(DTSettori.Rows(0).Item(0).ToString, Integer) = 0 Then
            MnemonicoUtilizzato = False
        Else
            MnemonicoUtilizzato = True
        End If

    End Function

End Class
