''' <summary>
''' Builds SQL text by concatenation and runs it through the DBEnc and DB helpers, either returning
''' a DataTable or writing rows and then a log entry. The cross search joins Frontespizio to QuadroA
''' and to QuadroB, aliases each side's property columns to the same names, and combines the two
''' result sets with one UNION. Atto keeps one tributiatti record in its three properties. Carica
''' fills Nome and IDAtto from the database, and Modifica writes them back. Salva needs fIDTributo
''' and Nome set beforehand, and Elimina refuses to delete when attivita still refers to the id.
''' </summary>
Public Class Enc

    ''' <summary>
    ''' When both arguments are empty or whitespace, only WHERE 1=1 remains, so every joined row
    ''' from both quadri comes back. codFisca matches as a substring of either the declarant's or
    ''' the representative's fiscal code, so "ABC" matches any code containing ABC.
    ''' </summary>
    Public Function RicercaIncrociataCodiceFiscale(codFisca As String, anno As String)
        Dim ris As DataTable = Nothing
        Dim qry As String

        qry = " SELECT Frontespizio.AnnoDichiarazione, Frontespizio.PeriodoImposta, Frontespizio.CodiceFiscale, Frontespizio.Denominazione,QuadroA.ImmSez AS Sez, QuadroA.ImmFoglio AS Fog, QuadroA.ImmParticella AS Num, QuadroA.ImmSubalterno AS Sub,QuadroA.ImmIndirizzo, QuadroA.ImmCatQual AS Cat, QuadroA.ImmClasse AS Classe, Frontespizio.CodiceFiscaleRappresentante, Frontespizio.CognomeRappresentante, Frontespizio.NomeRappresentante "
        qry &= " FROM Frontespizio "
        qry &= "         INNER JOIN QuadroA ON Frontespizio.IDFrontespizio = QuadroA.IDFrontespizio "
        qry &= " WHERE 1=1 "
        If Not String.IsNullOrWhiteSpace(codFisca) Then
            qry &= " AND (Frontespizio.CodiceFiscale LIKE " & DBEnc.fStr("%" & codFisca & "%") & " OR Frontespizio.CodiceFiscaleRappresentante LIKE " & DBEnc.fStr("%" & codFisca & "%") & ")"
        End If
        If Not String.IsNullOrWhiteSpace(anno) Then
            qry &= " AND Frontespizio.AnnoDichiarazione=" & DBEnc.fNum(anno)
        End If

        ' UNION, unlike UNION ALL, drops rows that are identical in all fourteen columns, so both
        ' branches must keep the same column count and order.
        qry &= " UNION "

        ' QuadroB names its columns ImmFog, ImmPar and ImmSub, so they are aliased to Fog, Num and
        ' Sub to line up with the first branch.
        qry &= " SELECT Frontespizio.AnnoDichiarazione, Frontespizio.PeriodoImposta, Frontespizio.CodiceFiscale, Frontespizio.Denominazione, QuadroB.ImmSez AS Sez, QuadroB.ImmFog AS Fog, QuadroB.ImmPar AS Num, QuadroB.ImmSub AS Sub,QuadroB.ImmIndirizzo, QuadroB.ImmCatQual AS Cat, QuadroB.ImmClasse AS Classe, Frontespizio.CodiceFiscaleRappresentante, Frontespizio.CognomeRappresentante, Frontespizio.NomeRappresentante"
        qry &= " FROM Frontespizio "
        qry &= "         INNER JOIN QuadroB ON Frontespizio.IDFrontespizio = QuadroB.IDFrontespizio "
        qry &= " WHERE 1=1 "
        ' The filters are repeated here because each WHERE applies only to its own branch of the
        ' UNION.
        If Not String.IsNullOrWhiteSpace(codFisca) Then
            qry &= " AND (Frontespizio.CodiceFiscale LIKE " & DBEnc.fStr("%" & codFisca & "%") & " OR Frontespizio.CodiceFiscaleRappresentante LIKE " & DBEnc.fStr("%" & codFisca & "%") & ")"
        End If
        If Not String.IsNullOrWhiteSpace(anno) Then
            qry &= " AND Frontespizio.AnnoDichiarazione=" & DBEnc.fNum(anno)
        End If


        ' ris starts as Nothing, and the function returns whatever ExecQry leaves in it.
        DBEnc.ExecQry(qry, ris)

        Return ris
    End Function
End Class

Public Class Atto

    Private mIDAtto, mNome As String

    Private mfIDTributo As String

	Public Property Nome() As String
		Get
			Return mNome
		End Get
		Set(ByVal value As String)
			mNome = value
		End Set
    End Property

    Public Property IDAtto() As String
        Get
            Return mIDAtto
        End Get
        Set(ByVal value As String)
            mIDAtto = value
        End Set
    End Property

    Public Property fIDTributo() As String
        Get
            Return mfIDTributo
        End Get
        Set(ByVal value As String)
            mfIDTributo = value
        End Set
    End Property

	''' <summary>
	''' Rows(0) throws when no row has this idatto. fIDTributo is never loaded, and IDAtto is taken
	''' from the argument rather than from the row.
	''' </summary>
	Public Sub Carica(IdAtt As String)
		Dim tabella As New DataTable

		DB.ExecQry("SELECT * FROM tributiatti WHERE idatto=" & DB.fNum(IdAtt), tabella)

        Me.Nome = tabella.Rows(0)("nome")
        Me.IDAtto = IdAtt

    End Sub

    Public Sub Elimina(IdAtt As String)
        ' When any attivita row has this id in fidatto, a warning is shown and the method returns
        ' without deleting or logging.
        If DB.IntegrityByField("fidatto", "attivita", IdAtt) Then
            MessageBox.Show("Impossibile eliminare l'atto, poichè in uso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        DB.ExecQry("DELETE FROM tributiatti WHERE idatto=" & DB.fNum(IdAtt))

        Log.Registra("Eliminato Atto con ID=" & IdAtt)

    End Sub

	Public Sub Modifica()
        ' Only nome changes. IDAtto must already be set, for example by Carica, or the WHERE has
        ' no valid id.
        DB.ExecQry("UPDATE tributiatti SET nome=" & DB.fStr(Me.Nome) & " WHERE idatto=" & DB.fNum(Me.IDAtto))

        Log.Registra("Modificato Atto con ID=" & Me.IDAtto)

    End Sub

    Public Sub Salva()
        ' The new id is used for the insert and the log only; Me.IDAtto stays unchanged, so a
        ' later Modifica on this object needs IDAtto set by hand.
        Dim ProsimoId = DB.ProssimoID("idatto", "tributiatti")
        DB.ExecQry("INSERT INTO tributiatti(idAtto,fidtributo,nome) VALUES (" & DB.fNum(ProsimoId) & "," & DB.fNum(Me.fIDTributo) & "," & DB.fStr(Me.Nome) & ")")

        Log.Registra("Creato Atto con ID=" & ProsimoId)

    End Sub

    Public Function Ricerca(FiltroLikeNome As String, fIdTribu As String) As DataTable
        Dim Tabella As New DataTable

        ' The search is limited to one tributo. An empty FiltroLikeNome gives LIKE '%%', which
        ' matches every non-null nome.
        DB.ExecQry("SELECT * FROM tributiatti WHERE fidtributo=" & DB.fNum(fIdTribu) & " AND nome LIKE " & DB.fStr("%" & FiltroLikeNome & "%"), Tabella)

        Ricerca = Tabella
    End Function
End Class
