''' <summary>
''' Holds one activity type (description, mnemonic, sector reference and default hours) and moves it
''' to and from the attivitatipi table. Carica fills the properties from a row, and Salva inserts
''' them under a freshly obtained ID. Modifica writes them back to the row named by IDTipoAttivita,
''' so that property must be set first, for example by Carica. Elimina refuses to delete a type
''' still referenced by an activity. Ricerca and MnemonicoUtilizzato are lookups that do not touch
''' the properties.
''' </summary>
Public Class AttivitaTipo
    ''' <summary>
    ''' Every value is kept as a string, numeric ones included. They are turned into SQL literals
    ''' only when a query is built, through DB.fStr or DB.fNum.
    ''' </summary>
    Private _
    mIDTipoAttivita, _
    mIDSettore, _
    mDescrizione, _
    mOreDefault, _
    mMnemonico As String
    
    Public Property IDTipoAttivita As String
        Get
            Return mIDTipoAttivita
        End Get
        Set(value As String)
            mIDTipoAttivita = value
        End Set
    End Property

    Public Property IDSettore As String
        Get
            Return mIDSettore
        End Get
        Set(value As String)
            mIDSettore = value
        End Set
    End Property

    Public Property Descrizione As String
        Get
            Return mDescrizione
        End Get
        Set(value As String)
            mDescrizione = value
        End Set
    End Property

    Public Property OreDefault As String
        Get
            Return mOreDefault
        End Get
        Set(value As String)
            mOreDefault = value
        End Set
    End Property

    Public Property Mnemonico As String
        Get
            Return mMnemonico
        End Get
        Set(value As String)
            mMnemonico = value
        End Set
    End Property

    Public Sub Salva()
        Dim NuovoID As String
        ' The new ID is used only in the INSERT and the log. It is not stored in IDTipoAttivita,
        ' so a later Modifica on this same object still targets the previous ID.
        NuovoID = DB.ProssimoID("idtipoattivita", "attivitatipi")

        DB.ExecQry(" INSERT INTO attivitatipi(idtipoattivita,descrizione,mnemonico,fidsettore,oredefault) " & _
                  " VALUES (" & NuovoID & "," & _
                      DB.fStr(Descrizione) & "," & _
                      DB.fStr(Mnemonico) & "," & _
                      DB.fNum(IDSettore) & "," & _
                      DB.fNum(OreDefault) & _
                  ")")

        Log.Registra("Inserito il tipo attivita con  ID=" & NuovoID)
    End Sub

    Public Sub Carica(IDTipoAttivita As String)
        Dim dt As New DataTable
        ' Rows(0) below assumes the ID exists. An empty result makes the first Rows(0) access
        ' throw before any property is changed.
        DB.ExecQry("SELECT idtipoattivita,descrizione,mnemonico,fidsettore,oredefault " & _
                   "FROM attivitatipi WHERE " & _
                    " idtipoattivita=" & DB.fNum(IDTipoAttivita), dt)

        Me.IDTipoAttivita = IDTipoAttivita
        Me.Descrizione = dt.Rows(0)("descrizione").ToString
        Me.OreDefault = dt.Rows(0)("oredefault").ToString
        Me.Mnemonico = dt.Rows(0)("mnemonico").ToString
        Me.IDSettore = dt.Rows(0)("fidsettore").ToString
    End Sub

    Public Function Elimina(IDTipoAttivita As String) As Boolean
        ' Deletion goes ahead only when this check returns False. Otherwise the user is shown a
        ' message and the method returns False without running a DELETE.
        If Not DB.IntegrityByField("fidattivitatipo", "attivita", IDTipoAttivita) Then
            DB.ExecQry("DELETE FROM attivitatipi " & _
                        "WHERE idtipoattivita=" & DB.fNum(IDTipoAttivita))

            Log.Registra("Eliminato il tipo attività con ID=" & IDTipoAttivita)
            Return True
        Else
            MessageBox.Show("Impossibile eliminare l'elemento poichè utilizzato in un'attivita", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function
    Public Function Ricerca(FiltroLikeDesc As String, filtroIDSettore As String) As DataTable
        Dim dt As New DataTable
        ' The WHERE 1=1 lets each optional filter be appended with a leading AND. The LEFT JOIN
        ' keeps types that have no matching sector.
        Dim Qry As String = " SELECT attivitatipi.*," & _
                                "settori.descrizione AS descrizionesettore," & _
                                "settori.descrizione & ' - ' & attivitatipi.descrizione AS settoreattivita " & _
                            " FROM attivitatipi " & _
                            "      LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                            " WHERE 1=1 "

        ' The blank test uses the trimmed text, but the LIKE pattern wraps the untrimmed text. For
        ' example, " taglio" becomes "% taglio%", with the space kept.
        If FiltroLikeDesc.Trim <> "" Then
            Qry &= " AND attivitatipi.descrizione LIKE " & DB.fStr("%" & FiltroLikeDesc & "%")
        End If

        If filtroIDSettore <> "" Then
            Qry &= " AND fidsettore=" & DB.fNum(filtroIDSettore)
        End If

        Qry &= " ORDER BY settori.descrizione,attivitatipi.descrizione"
        
        DB.ExecQry(Qry, dt)
        Return dt
    End Function

    Public Sub Modifica()
        DB.ExecQry(" UPDATE attivitatipi" & _
                    " SET " & _
                        " descrizione=" & DB.fStr(Descrizione) & _
                        " ,mnemonico=" & DB.fStr(Mnemonico) & _
                        " ,fidsettore=" & DB.fNum(IDSettore) & _
                        " ,oredefault=" & DB.fNum(OreDefault) & _
                    " WHERE idtipoattivita=" & DB.fNum(IDTipoAttivita))
        Log.Registra("Modificato il tipo attivita con ID=" & IDTipoAttivita)
    End Sub

    Public Function MnemonicoUtilizzato(mnemonico As String, idattivitatipo As String)
        Dim dt As New DataTable
        Dim strQry As String = "SELECT COUNT(*) FROM attivitatipi WHERE mnemonico=" & DB.fStr(mnemonico)

        ' An empty ID checks every row, as for a new type. A given ID leaves out that row, so
        ' editing a type does not count its own mnemonic as taken.
        If idattivitatipo <> "" Then
            strQry &= " AND idtipoattivita<>" & DB.fNum(idattivitatipo)
        End If

        DB.ExecQry(strQry, dt)
        ' Returns True as soon as the count is non-zero, whether one row or several share the
        ' mnemonic.
        If CInt(dt.Rows(0)(0).ToString) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
