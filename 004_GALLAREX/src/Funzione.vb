''' <summary>
''' A function of the program a profile may use (table funzioni, linked to profiles through
''' profilifunzioni). Elenco holds the stored idfunzione of each function the code checks.
''' </summary>
Public Class Funzione
    Enum Elenco
        Configurazione = 1
        GestioneUtenti = 2
        GestioneProfili = 3
        ResetPassword = 4
        LogUtenti = 5
        Statistiche = 6
        AttivitaFunzionario = 7
        AttivitaResponsabileProcedimento = 8
        AttivitaReferente = 9
        TutteLeMaschere = 10
        MascheraAgevolazioni = 11
        Sicurezza = 12
        TipologicheSpeciali = 13
        Accertamenti = 14
    End Enum

    Public Property IDFunzione As String
    Public Property Descrizione As String

    Public Overrides Function ToString() As String
        Return Descrizione
    End Function

    ''' <summary>
    ''' Functions whose description contains desc; without the Enterprise edition those flagged
    ''' GallarexPlus = 1 are left out, as for the start screens.
    ''' </summary>
    Public Shared Function Ricerca(desc As String) As List(Of Funzione)
        Dim sql = "SELECT * FROM funzioni WHERE descrizione LIKE @desc"
        If Not LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            sql &= " AND (GallarexPlus <> 1 OR GallarexPlus IS NULL)"
        End If
        Return Elenca(sql & " ORDER BY idfunzione", "@desc", "%" & desc & "%")
    End Function

    Public Shared Function OttieniFunzioniProfilo(idProfilo As String) As List(Of Funzione)
        Return Elenca("SELECT funzioni.* FROM funzioni INNER JOIN profilifunzioni ON funzioni.idfunzione=profilifunzioni.fidfunzione" &
                      " WHERE profilifunzioni.fidprofilo=@profilo ORDER BY funzioni.idfunzione", "@profilo", CInt(idProfilo))
    End Function

    Private Shared Function Elenca(sql As String, nomeParametro As String, valore As Object) As List(Of Funzione)
        Dim dt As New DataTable
        Using cn = DB.GetNewConnection(), cmd = cn.CreateCommand()
            cmd.CommandText = sql
            Dim par = cmd.CreateParameter()
            par.ParameterName = nomeParametro
            par.Value = valore
            cmd.Parameters.Add(par)
            Using rdr = cmd.ExecuteReader()
                dt.Load(rdr)
            End Using
        End Using
        Dim elenco As New List(Of Funzione)
        For Each dr As DataRow In dt.Rows
            elenco.Add(New Funzione With {.IDFunzione = dr("idfunzione").ToString, .Descrizione = dr("descrizione").ToString})
        Next
        Return elenco
    End Function
End Class
