' Keeps three street registries in the database: one built from Catasto Sister building addresses
' in STRD_Stradario, one from ICI objects in STRD_ENT_ICI_Stradario, and one from the TRS address
' tables in STRD_StradarioDatiMetrici. The Catasto and Dati Metrici parts run the same cycle. A
' generate step empties the table and refills it with one row per distinct toponym and name, each
' row pointing at itself through fIDStradaUnione. Identifier suggestions and similarity counts are
' then filled in, and the user merges duplicates by repointing fIDStradaUnione. For Dati Metrici,
' a finalize step copies each merge target back onto TRS_Indirizzo. The street and similarity
' searches return only streets that some row points to, so merged-away streets drop out of those
' lists, while the ICI part lists street and house number pairs and stores cleaned address parts
' beside each one.
Namespace Model.Enterprise.BancheDati

    Public Class Stradario

        ''' <summary>
        ''' Backing store for four current/total pairs, one per long loop: Catasto similarity check,
        ''' ICI generation, Dati Metrici similarity check and Dati Metrici finalization; each loop
        ''' resets its pair when it starts and sends the same two values in its progress event.
        ''' </summary>
        Private mCatastoVerificaSomiglianzeElementoCorrente As Integer
        Private mCatastoVerificaSomiglianzeNumeroElementi As Integer
        Private mICIGeneraStradarioElementoCorrente As Integer
        Private mICIGeneraStradarioNumeroElementi As Integer
        Private mDatiMetriciVerificaSomiglianzeElementoCorrente As Integer
        Private mDatiMetriciVerificaSomiglianzeNumeroElementi As Integer
        Private mDatiMetriciFinalizzazioneStradarioElementoCorrente As Integer
        Private mDatiMetriciFinalizzazioneStradarioNumeroElementi As Integer

        'Lista di ID numerici separati da virgola, da usare in una clausola IN
        Private Shared Function ListaIDSicura(ByVal ids As String) As String
            ' Splits on commas, trims each piece and keeps only pieces made entirely of the digits
            ' 0-9, so "12, 7,abc,,3" becomes "12,7,3"; a piece with a sign, a decimal point or an
            ' inner space is dropped whole.
            Dim parti As New List(Of String)
            For Each parte As String In ids.Split(","c)
                Dim p As String = parte.Trim
                If p <> "" AndAlso p.All(Function(ch) ch >= "0"c AndAlso ch <= "9"c) Then
                    parti.Add(p)
                End If
            Next
            ' Returning -1 (no street has it) gives "IN (-1)", which matches no row, and "NOT IN (-1)",
            ' which excludes none, instead of an empty "IN ()" that the SQL would reject.
            If parti.Count = 0 Then Return "-1"
            Return String.Join(",", parti)
        End Function

        '****************************************************************************************
        '*************************************** Catasto Sister *********************************
        '****************************************************************************************

        'STRADARIO IDENTIFICATIVI MANCANTI
        Public Sub CatastoSisterStradarioInizializzaIdentificativi()
            ' For every street row, looks up the distinct section, sheet and number of the
            ' buildings whose address has the same toponym description and name, then stores the
            ' first of them and how many distinct triples were found; a street with no match keeps
            ' whatever Sugg_ values it already had.
            Dim strSQL As String
            Dim dt As DataTable = Nothing

            '*** Seleziono tutte le strade dello stradario
            strSQL = " SELECT * FROM STRD_Stradario"
            DB.ExecQry(strSQL, dt)
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                Dim dtQRY As DataTable = Nothing
                '*** Seleziono SEZ-FOG-NUM relativi ai fabbricati collegati con tale indirizzo
                strSQL = "  SELECT DISTINCT oicfid.SezioneUrbana,oicfid.Foglio,oicfid.Numero"
                ' Joining on both fIDImport and IdentificativoImmobile ties an address only to
                ' identifiers of the same import; the INNER JOIN on CAT_Toponimi drops addresses
                ' whose toponym code has no row, so a street generated with a NULL Specifica never
                ' gets suggestions here.
                strSQL += " FROM  CAT_FabbricatiIndirizzi oicfin "
                strSQL += "            INNER JOIN CAT_FabbricatiIdentificativi oicfid  ON oicfin.fIDImport = oicfid.fIDImport  "
                strSQL += "                                                           AND oicfin.IdentificativoImmobile = oicfid.IdentificativoImmobile "
                strSQL += "            INNER JOIN CAT_Toponimi oictp ON oicfin.Toponimo = oictp.CodToponimo"
                strSQL += " WHERE  oictp.DescrizioneToponimo=" & DB.fStr(dt.Rows(i).Item("Specifica").ToString) & " AND oicfin.Indirizzo=" & DB.fStr(dt.Rows(i).Item("Denominazione").ToString)
                DB.ExecQry(strSQL, dtQRY)
                ' With no ORDER BY, the database decides which row comes first, and that row
                ' supplies the suggestion; Sugg_Occorrenze holds the distinct count, for example 3
                ' when the street's buildings carry three different section/sheet/number triples.
                If dtQRY.Rows.Count > 0 Then
                    '*** SE LA STRADA è ASSOCIABILE CON FABBRICATI
                    '*** Aggiorno le Sugg_ con il primo identificativo trovato
                    strSQL = " UPDATE STRD_Stradario SET"
                    strSQL += "  Sugg_Sez=" & DB.fStr(dtQRY.Rows(0).Item("SezioneUrbana").ToString)
                    strSQL += " ,Sugg_Fog=" & DB.fStr(dtQRY.Rows(0).Item("Foglio").ToString)
                    strSQL += " ,Sugg_Num=" & DB.fStr(dtQRY.Rows(0).Item("Numero").ToString)
                    strSQL += " ,Sugg_Occorrenze=" & DB.fNum(dtQRY.Rows.Count.ToString)
                    strSQL += "  WHERE IDStrada=" & DB.fNum(dt.Rows(i).Item("IDStrada").ToString)
                    DB.ExecQry(strSQL)
                End If
            Next
        End Sub

        'CATASTO SISTER: GENERA STRADARIO 
        Public Sub CatastoSisterGeneraStradario()
            ' Emptying the table first means every mapping, suggestion, similarity count and
            ' CodStradaEnte stored on the old rows is lost; the new rows get only the four columns
            ' named in the INSERT.
            Try
                Dim strSQL As String

                'Svuoto lo stradario esistente
                strSQL = " DELETE FROM STRD_Stradario"
                DB.ExecQry(strSQL)

                'Cerco tutte le strade presenti in tutti i fabbricati
                strSQL = "  INSERT INTO STRD_Stradario(IDStrada,Specifica,Denominazione,fIDStradaUnione) "
                ' Each group of toponym description and address name gets the highest
                ' IDFabbricatoIndirizzo as both IDStrada and fIDStradaUnione, so each new street
                ' is its own merge target and appears in searches; every address row falls in
                ' exactly one group, so these maxima never collide, and the LEFT JOIN keeps
                ' addresses with an unknown toponym code grouped under a NULL Specifica.
                strSQL += "    SELECT MAX(IDFabbricatoIndirizzo), DescrizioneToponimo,Indirizzo,MAX(IDFabbricatoIndirizzo) "
                strSQL += "    FROM CAT_FabbricatiIndirizzi "
                strSQL += "            LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo "
                strSQL += "    GROUP BY DescrizioneToponimo,Indirizzo"
                DB.ExecQry(strSQL)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        'CATASTO SISTER: CERCA STRADARIO
        Public Function CatastoSisterCercaStradario(ByVal filtroSpecifica As String, _
                                         ByVal filtroDenominazione As String, _
                                         ByVal filtroStradeConSomiglianze As Boolean, _
                                         ByVal filtroStradeConMappature As Boolean, _
                                         ByVal filtroIncludiID As String, _
                                         ByVal mostraSuggerimentiIdentificativo As Boolean, _
                                         ByVal filtroSezione As String, _
                                         ByVal filtroFoglio As String, _
                                         ByVal filtroNumero As String, _
                                         ByVal filtroCodStradaEnte As String, _
                                         ByVal filtroConCodStradaEnte As Boolean)
            ' Builds one SELECT over the street table joined to itself on
            ' stp.IDStrada=sti.fIDStradaUnione, which keeps only streets that at least one row
            ' points to, with DISTINCT collapsing the extra rows a target with several members
            ' produces; each non-empty or True filter adds one AND, and the function declares no
            ' return type, so the DataTable comes back typed as Object.
            Dim strSQL As String = ""
            Dim dt As DataTable = Nothing
            '***include eventuali ID individuati dal filtro indirizzo
            '*** le strade incluse vanno sempre messe con Priorita=1
            If filtroIncludiID.Trim <> "" Then
                ' Requested IDs come back as Priorita 1 whatever the other filters say; the
                ' Priorita 2 part excludes the same IDs with NOT IN, so no street appears twice
                ' and ORDER BY 1 puts the requested ones first.
                strSQL += " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
                strSQL += " FROM STRD_Stradario stp "
                strSQL += "    INNER JOIN STRD_Stradario sti ON stp.IDStrada=sti.fIDStradaUnione "
                strSQL += " WHERE stp.IDStrada IN (" & ListaIDSicura(filtroIncludiID) & ")"
                strSQL += " UNION "
            End If
            ' The Sugg_ columns are added only when mostraSuggerimentiIdentificativo is True, and
            ' both halves of the UNION test the same flag, so their column lists always match.
            strSQL += "  SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
            strSQL += " FROM STRD_Stradario stp "
            strSQL += "    INNER JOIN STRD_Stradario sti ON stp.IDStrada=sti.fIDStradaUnione "
            strSQL += " WHERE 1=1 "
            'PER OGNI FILTRO AGGIUNTIVO, AGGIUNGO UNA LINEA
            If filtroSpecifica.Trim <> "" Then strSQL += " AND stp.Specifica LIKE " & DB.fStr("%" & filtroSpecifica & "%")
            If filtroDenominazione.Trim <> "" Then strSQL += " AND stp.Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
            If filtroStradeConSomiglianze Then strSQL += " AND stp.NumeroSomiglianze>0"
            ' The count must exceed 1 because the target's own self-pointing row is counted too: a
            ' street with one merged member gives 2.
            If filtroStradeConMappature Then strSQL += " AND (SELECT COUNT(*) FROM STRD_Stradario stmp WHERE stmp.fIDStradaUnione=stp.IDStrada)>1 " 'solo STRADE GIà MAPPATE CHE SONO IL TARGET DI ALMENO UN'ALTRA STRADA
            If filtroIncludiID.Trim <> "" Then strSQL += " AND stp.IDStrada NOT IN (" & ListaIDSicura(filtroIncludiID) & ")"
            ' Section, sheet and number are compared exactly with the stored suggestions, so these
            ' filters only find streets whose Sugg_ values were filled in, for example by
            ' CatastoSisterStradarioInizializzaIdentificativi.
            If filtroSezione.Trim <> "" Then strSQL += " AND stp.Sugg_Sez=" & DB.fStr(filtroSezione)
            If filtroFoglio.Trim <> "" Then strSQL += " AND stp.Sugg_Fog=" & DB.fStr(filtroFoglio)
            If filtroNumero.Trim <> "" Then strSQL += " AND stp.Sugg_Num=" & DB.fStr(filtroNumero)
            If filtroCodStradaEnte.Trim <> "" Then strSQL += " AND stp.CodStradaEnte=" & DB.fStr(filtroCodStradaEnte)
            If filtroConCodStradaEnte Then strSQL += " AND stp.CodStradaEnte IS NOT NULL AND  stp.CodStradaEnte<>'' "
            strSQL += " ORDER BY 1,stp.Specifica,stp.Denominazione"
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function
        'CATASTO SISTER: VERIFICA SOMIGLIANZE
        Public Sub CatastoSisterVerificaSomiglianze()
            ' Takes every searchable street (no filters, so merge targets only) and stores in
            ' NumeroSomiglianze how many other targets CatastoSisterCercaSomiglianze finds for its
            ' name; the UPDATE does not look at SomiglianzeAzzerateUtente, so a count the user
            ' zeroed is computed again.
            Dim dt As DataTable = CatastoSisterCercaStradario("", "", False, False, "", False, "", "", "", "", False)
            CatastoVerificaSomiglianzeElementoCorrente = 0
            CatastoVerificaSomiglianzeNumeroElementi = dt.Rows.Count
            ' The counter goes up before the event is raised, so handlers receive 1 to N out of N;
            ' with no streets no event is raised and the total stays 0.
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                CatastoVerificaSomiglianzeElementoCorrente += 1
                Dim strSQL As String
                ' The stored value is the number of rows the search returns, so a street whose
                ' name yields no usable word gets 0; each street costs one search and one UPDATE.
                strSQL = " UPDATE STRD_Stradario SET NumeroSomiglianze=" & DB.fNum(CatastoSisterCercaSomiglianze(dt.Rows(i).Item("IDStrada").ToString, dt.Rows(i).Item("Denominazione").ToString, "", False).Rows.Count.ToString) & " WHERE IDStrada=" & DB.fNum(dt.Rows(i).Item("IDStrada").ToString)
                DB.ExecQry(strSQL)
                RaiseEvent CatastoVerificaSomiglianze_Progresso(CatastoVerificaSomiglianzeElementoCorrente, CatastoVerificaSomiglianzeNumeroElementi)
            Next
        End Sub
        'CATASTO SISTER: ELIMINA SOMIGLIANZE DA UNA STRADA
        Public Sub CatastoSisterEliminaSomiglianzeStrada(ByVal idStrada As String)
            ' Zeroing the count makes filtroStradeConSomiglianze stop listing the street, and the
            ' 'S' flag comes back in the search results as SomiglianzeAzzerateUtente.
            Dim strSQL As String
            strSQL = "  UPDATE STRD_Stradario "
            strSQL += "    SET NumeroSomiglianze=0"
            strSQL += "       ,SomiglianzeAzzerateUtente='S' "
            strSQL += " WHERE IDStrada=" & DB.fNum(idStrada)
            DB.ExecQry(strSQL)
        End Sub
        'CATASTO SISTER: CAMBIA PARAMETRO DI STRADA PREDEFINITA
        Public Sub CatastoSisterStradaPredefinitaCambia(ByVal idStrada As String)
            ' Toggles the flag; the condition passed treats NULL like 'N', so repeated calls
            ' alternate a street between 'S' and 'N'.
            Dim strSQL As String
            strSQL = "  UPDATE STRD_Stradario "
            strSQL += "    SET StradaPredefinita=" & DB.IIf("StradaPredefinita IS NULL OR StradaPredefinita='N'", "'S'", "'N'")
            strSQL += " WHERE IDStrada=" & DB.fNum(idStrada)
            DB.ExecQry(strSQL)
        End Sub
        'CATASTO SISTER: CERCA SOMIGLIANZE
        Public Function CatastoSisterCercaSomiglianze(ByVal idstrada As String, ByVal denominazione As String, ByVal filtroIncludiID As String, ByVal mostraSuggerimentiIdentificativo As Boolean) As DataTable
            ' Finds other merge-target streets whose name shares a significant word with the given
            ' one: the name is split on spaces and common punctuation, words shorter than
            ' LimiteCaratteri or matching a Termini entry are dropped, and each remaining word
            ' adds an OR ... LIKE '%word%' test.
            Dim dt As DataTable = Nothing
            Dim strSQL As String = String.Empty
            Dim LimiteCaratteri As Integer = 4
            ' The comparison is on the whole word, ignoring case, so variants not listed here,
            ' such as TRAVERSE, are still used as search words.
            Dim Termini() As String = {"DELLA", "BARI", "PARAL", "PARALL", "PARALLE", "PARALLEL", "PARALLELA", "PROV", "PRIV", "STRAD", "STRADA", "TRAV", "TRAVERSA", "VIALE"}
            Dim Denominazioni() As String = denominazione.Split(New Char() {"-"c, " "c, "."c, ";"c, ","c, "'"c, "`"c, "/"c, "\"c, "("c, ")"c})

            '***include eventuali ID individuati dal filtro indirizzo
            If filtroIncludiID.Trim <> "" Then
                strSQL += " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
                strSQL += " FROM STRD_Stradario stp "
                strSQL += "    INNER JOIN STRD_Stradario sti ON stp.IDStrada=sti.fIDStradaUnione "
                strSQL += " WHERE stp.IDStrada IN (" & ListaIDSicura(filtroIncludiID) & ")"
                strSQL += " UNION "
            End If

            strSQL += " SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
            strSQL += " FROM STRD_Stradario stp "
            strSQL += "    INNER JOIN STRD_Stradario sti ON stp.IDStrada=sti.fIDStradaUnione "
            ' Starting from 1=0 lets every kept word be added as " OR ..."; if no word survives,
            ' the group stays false and the second SELECT returns nothing. For example, "VIA DELLA
            ' ROSA-ROSSA" gives VIA (too short), DELLA (listed), ROSA and ROSSA, so any name
            ' containing ROSA matches, ROSSA included.
            strSQL += " WHERE (1=0 "
            For Each parola As String In Denominazioni
                If parola.Trim <> "" AndAlso parola.Trim.Length >= LimiteCaratteri Then
                    Dim TerminoErratoTrovato As Boolean = False
                    For Each Termine As String In Termini
                        If parola.Trim.ToLower = Termine.Trim.ToLower Then
                            TerminoErratoTrovato = True
                        End If
                    Next
                    If Not TerminoErratoTrovato Then
                        strSQL += " OR stp.Denominazione LIKE  " & DB.fStr("%" & parola & "%")
                    End If
                End If
            Next
            strSQL += "         )"
            ' Excluding idstrada stops a street counting itself; this condition and the NOT IN
            ' below belong only to the second SELECT, so IDs in filtroIncludiID come back even
            ' when they share no word with the name.
            strSQL += " AND stp.IDStrada<>" & DB.fNum(idstrada)

            '***include eventuali ID individuati dal filtro indirizzo
            If filtroIncludiID.Trim <> "" Then strSQL += " AND stp.IDStrada NOT IN (" & ListaIDSicura(filtroIncludiID) & ")"

            strSQL += " ORDER BY 1,stp.Specifica,stp.Denominazione"
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function

        'CATASTO SISTER: VERIFICA SOMIGLIANZE: EVENTI E DELEGATI
        Public Property CatastoVerificaSomiglianzeElementoCorrente() As Integer
            Get
                Return mCatastoVerificaSomiglianzeElementoCorrente
            End Get
            Set(ByVal value As Integer)
                mCatastoVerificaSomiglianzeElementoCorrente = value
            End Set
        End Property
        Public Property CatastoVerificaSomiglianzeNumeroElementi() As Integer
            Get
                Return mCatastoVerificaSomiglianzeNumeroElementi
            End Get
            Set(ByVal value As Integer)
                mCatastoVerificaSomiglianzeNumeroElementi = value
            End Set
        End Property
        ''' <summary>
        ''' Raised once per street by CatastoSisterVerificaSomiglianze with the same values as the
        ''' two properties above; those properties have public setters, and this class resets them
        ''' only when a run starts.
        ''' </summary>
        Public Event CatastoVerificaSomiglianze_Progresso As CatastoVerificaSomiglianze_Progresso_Delego

        'CATASTO SISTER: MAPPATURA STRADE
        Public Sub CatastoSisterMappaStrade(ByVal IDStradaMappare As String, ByVal IDStradaUtilizzare As String)
            ' Merges IDStradaMappare into IDStradaUtilizzare. The second UPDATE repoints every
            ' street already merged into IDStradaMappare, so members always point straight at the
            ' final target. For example, with C merged into B, mapping B onto A leaves B and C
            ' both pointing at A, and B leaves the searches because no row points at it any more.
            Dim strSQL As String
            'MAPPO LA STRADA DA MAPPARE
            strSQL = "  UPDATE STRD_Stradario SET fIDStradaUnione=" & DB.fNum(IDStradaUtilizzare)
            strSQL += " WHERE IDStrada=" & DB.fNum(IDStradaMappare)
            DB.ExecQry(strSQL)
            'MAPPO TUTTE LE STRADE ASSOCIATE ALLA STRADA MAPPATA
            strSQL = "  UPDATE STRD_Stradario SET fIDStradaUnione=" & DB.fNum(IDStradaUtilizzare)
            strSQL += " WHERE fIDStradaUnione=" & DB.fNum(IDStradaMappare)
            DB.ExecQry(strSQL)
        End Sub
        'CATASTO SISTER: CERCA MAPPATURA STRADA
        Public Function CatastoSisterCercaMappature(ByVal idstrada As String) As DataTable
            ' Lists the streets merged into idstrada, leaving out the street's own self-pointing
            ' row; unlike the searches, it reads all rows, not only targets, and always returns
            ' the Sugg_ columns.
            Dim strSQL As String
            Dim dt As DataTable = Nothing

            strSQL = "  SELECT DISTINCT IDStrada,Specifica,Denominazione,Sugg_Sez,Sugg_Fog,Sugg_Num "
            strSQL += " FROM STRD_Stradario  "
            strSQL += " WHERE fIDStradaUnione=" & DB.fNum(idstrada)
            strSQL += "         AND IDStrada<>" & DB.fNum(idstrada)
            strSQL += " ORDER BY Specifica,Denominazione "
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function
        'CATASTO SISTER: ELIMINA MAPPATURA STRADA
        Public Sub CatastoSisterEliminaMappatura(ByVal idstrada As String)
            Dim strSQL As String
            ' Detaches one street by pointing it back at itself; the other members of the same
            ' target stay merged, and the street again appears in searches as its own target.
            strSQL = " UPDATE STRD_Stradario SET fIDStradaUnione=IDStrada WHERE IDStrada=" & DB.fNum(idstrada)
            DB.ExecQry(strSQL)
        End Sub
        'CATASTO SISTER: ASSOCIAZIONE COD STRADA ENTE ALLA STRADA MAPPATA
        Public Sub CatastoAssociaCodiceStradaInterna(ByVal idstrada As String, ByVal codiceStrada As String)
            Dim strSQL As String
            ' Sets the code only on the given row; filtroCodStradaEnte and filtroConCodStradaEnte
            ' in CatastoSisterCercaStradario read it back from target rows.
            strSQL = " UPDATE STRD_Stradario SET CodStradaEnte=" & DB.fStr(codiceStrada) & " WHERE IDStrada=" & DB.fNum(idstrada)
            DB.ExecQry(strSQL)
        End Sub

        '****************************************************************************************
        '*************************************** ICI *********************************
        '****************************************************************************************

        'ICI: GENERA STRADARIO DAL DB ICI
        Public Sub ICISisterGeneraStradario()
            ' Rebuilds the ICI street list from the distinct street name and house number pairs of
            ' ENT_ICIOggetti; emptying the table first discards every BON_ value entered before,
            ' and rows are inserted one at a time so that progress can be reported.
            Dim strSQL As String
            Dim dt As DataTable = Nothing

            Try
                strSQL = " DELETE FROM STRD_ENT_ICI_Stradario"
                DB.ExecQry(strSQL)

                strSQL = "  SELECT DISTINCT DenominazioneVia,NumeroCivico "
                strSQL += " FROM ENT_ICIOggetti"
                strSQL += " ORDER BY DenominazioneVia,NumeroCivico"
                DB.ExecQry(strSQL, dt)

                ICIGeneraStradarioElementoCorrente = 0
                ICIGeneraStradarioNumeroElementi = dt.Rows.Count
                For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                    ICIGeneraStradarioElementoCorrente += 1
                    ' The loop index becomes IDStradaICI, so IDs run from 0 to N-1 in street then
                    ' house number order, and a later rebuild can give the same ID to a different
                    ' pair.
                    strSQL = "  INSERT INTO STRD_ENT_ICI_Stradario(IDStradaICI,Indirizzo,Civico) "
                    strSQL += " VALUES (" & DB.fNum(i) & "," & DB.fStr(dt.Rows(i).Item("DenominazioneVia").ToString) & "," & DB.fNum(dt.Rows(i).Item("NumeroCivico").ToString) & ") "
                    DB.ExecQry(strSQL)
                    RaiseEvent ICIGeneraStradario_Progresso(ICIGeneraStradarioElementoCorrente, ICIGeneraStradarioNumeroElementi)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'ICI:GENERA STRADARIO DAL DB ICI: EVENTI E DELEGATI
        Public Property ICIGeneraStradarioElementoCorrente() As Integer
            Get
                Return mICIGeneraStradarioElementoCorrente
            End Get
            Set(ByVal value As Integer)
                mICIGeneraStradarioElementoCorrente = value
            End Set
        End Property
        Public Property ICIGeneraStradarioNumeroElementi() As Integer
            Get
                Return mICIGeneraStradarioNumeroElementi
            End Get
            Set(ByVal value As Integer)
                mICIGeneraStradarioNumeroElementi = value
            End Set
        End Property
        ''' <summary>
        ''' Raised after each ICI insert with the 1-based position and the total, both mirrored in
        ''' the two properties above.
        ''' </summary>
        Public Event ICIGeneraStradario_Progresso As ICIGeneraStradario_Progresso_Delego

        'ICI: CERCA STRADARIO
        Public Function ICICercaStradario(ByVal filtroIndirizzo As String, _
                                         ByVal filtroStradeBonificare As Boolean)
            ' Declares no return type, so the DataTable comes back typed as Object; with
            ' filtroStradeBonificare only rows still lacking a cleaned name are listed, and
            ' LTRIM(RTRIM()) makes a name of spaces alone count as missing.
            Dim strSQL As String
            Dim dt As DataTable = Nothing
            strSQL = "  SELECT  IDStradaICI,Indirizzo,Civico,BON_Specifica,BON_Denominazione,BON_Civico,BON_Barra,BON_Scala,BON_Piano,BON_Interno "
            strSQL += " FROM STRD_ENT_ICI_Stradario "
            strSQL += " WHERE 1=1 "
            'PER OGNI FILTRO AGGIUNTIVO, AGGIUNGO UNA LINEA
            If filtroIndirizzo.Trim <> "" Then strSQL += " AND Indirizzo LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
            If filtroStradeBonificare Then strSQL += " AND (BON_Denominazione IS NULL OR LTRIM(RTRIM(BON_Denominazione ))='')"
            strSQL += " ORDER BY Indirizzo,Civico "
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function

        'ICI BONIFICA INDIRIZZO SINGOLO
        Public Sub ICIBonificaIndirizzo(ByVal idStradaICI As String, _
                                        ByVal spec As String, ByVal denom As String, ByVal civic As String, _
                                        ByVal barr As String, ByVal scala As String, ByVal piano As String, _
                                        ByVal int As String)
            ' Writes all seven cleaned parts in one UPDATE, so each one is replaced, even by an
            ' empty value; the parameters line up with the ByRef outputs of
            ' ICISeparaComponentiIndirizzo.
            Dim strSQL As String
            strSQL = " UPDATE STRD_ENT_ICI_Stradario SET "
            strSQL += "     BON_Specifica=" & DB.fStr(spec)
            strSQL += "    ,BON_Denominazione=" & DB.fStr(denom)
            strSQL += "    ,BON_Civico=" & DB.fStr(civic)
            strSQL += "    ,BON_Barra=" & DB.fStr(barr)
            strSQL += "    ,BON_Scala=" & DB.fStr(scala)
            strSQL += "    ,BON_Piano=" & DB.fStr(piano)
            strSQL += "    ,BON_Interno=" & DB.fStr(int)
            strSQL += " WHERE IDStradaICI=" & DB.fNum(idStradaICI)
            DB.ExecQry(strSQL)
        End Sub


        'BONIFICA INDIRIZZO 
        Public Sub ICISeparaComponentiIndirizzo(ByVal indirizzoOrig As String, _
                          ByRef spec As String, ByRef denom As String, ByRef civic As String, _
                          ByRef barr As String, ByRef scala As String, ByRef piano As String, _
                          ByRef int As String)
            ' Splits a raw address into toponym, name, house number and the part after a slash
            ' through the ByRef arguments; scala, piano and int are never assigned, and denom and
            ' civic are appended to or read rather than reset, so callers pass empty strings.
            Dim ListaSpecifiche() As String = {"1 TRAV", "I TRAV", "PIAZZA", "P.ZZA", "STRADA", "STRADELLA", "VIALE", "VIA", "V ", "VICOLO", "ZONA"}
            indirizzoOrig = indirizzoOrig.Trim

            ' Each entry is tested in order against the already shortened text, and spec keeps the
            ' last match; matching is case-sensitive, and nothing is trimmed after a match, so the
            ' leading space left in " ROMA" after VIA is removed only by the cleanup of denom.
            For Each spe As String In ListaSpecifiche
                If indirizzoOrig.StartsWith(spe) Then
                    spec = spe
                    indirizzoOrig = indirizzoOrig.Substring(spe.Length)
                End If
            Next

            ' Copies characters into denom until the first comma or the first character that
            ' Fn.isLong accepts, then puts the whole rest into civic; if no stop is met, civic
            ' keeps the value passed in.
            For i As Integer = 0 To indirizzoOrig.Length - 1 Step 1
                If indirizzoOrig(i) <> "," And Not Fn.isLong(indirizzoOrig(i), False) Then
                    denom = denom & indirizzoOrig(i)
                Else
                    civic = indirizzoOrig.Substring(i)
                    Exit For
                End If
            Next
            ' These loops strip spaces, dots, commas and dashes from both ends of denom and civic.
            ' For example, if the scan stops at the comma, "VIA ROMA, 12/A" ends with spec VIA,
            ' denom ROMA, civic 12 and barr A.
            Do While denom.Length > 0
                If denom(0) = " " Or denom(0) = "." Or denom(0) = "," Or denom(0) = "-" Then
                    denom = denom.Substring(1)
                Else
                    Exit Do
                End If
            Loop
            Do While denom.Length > 0
                If denom(denom.Length - 1) = " " Or denom(denom.Length - 1) = "." Or denom(denom.Length - 1) = "," Or denom(denom.Length - 1) = "-" Then
                    denom = denom.Substring(0, denom.Length - 1)
                Else
                    Exit Do
                End If
            Loop
            Do While civic.Length > 0
                If civic(0) = " " Or civic(0) = "." Or civic(0) = "," Or civic(0) = "-" Then
                    civic = civic.Substring(1)
                Else
                    Exit Do
                End If
            Loop
            Do While civic.Length > 0 AndAlso (civic(civic.Length - 1) = " " Or civic(civic.Length - 1) = "." Or civic(civic.Length - 1) = "," Or civic(civic.Length - 1) = "-")
                civic = civic.Substring(0, civic.Length - 1)
            Loop
            ' Only the first slash splits, so "12/A/1" gives civic 12 and barr A/1.
            If civic.Contains("/") Then
                barr = civic.Substring(civic.IndexOf("/") + 1)
                civic = civic.Substring(0, civic.IndexOf("/"))
            End If
        End Sub


        '****************************************************************************************
        '*************************************** Dati Metrici ***********************************
        '****************************************************************************************

        'DATI METRICI STRADARIO IDENTIFICATIVI MANCANTI
        Public Sub DatiMetriciInizializzaIdentificativi()
            ' Works like the Catasto version on STRD_StradarioDatiMetrici and the TRS tables, but
            ' Toponimo is compared as stored, with no toponym lookup, and the stored section,
            ' sheet and number pass through Fn.RimuoviZeroIniziale.
            Dim strSQL As String
            Dim dt As DataTable = Nothing

            '*** Seleziono tutte le strade dello stradario
            strSQL = " SELECT * FROM STRD_StradarioDatiMetrici"
            DB.ExecQry(strSQL, dt)
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                Dim dtQRY As DataTable = Nothing
                '*** Seleziono SEZ-FOG-NUM relativi ai fabbricati collegati con tale indirizzo
                strSQL = "  SELECT DISTINCT oicfid.SezUrb AS SezioneUrbana,oicfid.Foglio,oicfid.Numero"
                strSQL += " FROM  TRS_Indirizzo oicfin "
                strSQL += "            INNER JOIN TRS_Identificativo oicfid  ON oicfin.IDImport = oicfid.IDImport  "
                strSQL += "                                   AND oicfin.Uiu_Id = oicfid.Uiu_Id "
                ' A NULL Specifica is matched with IS NULL because '=' never matches NULL in SQL;
                ' streets generated from addresses without a toponym can still get suggestions.
                strSQL += " WHERE  " & If(IsDBNull(dt.Rows(i).Item("Specifica")), "oicfin.Toponimo IS NULL", "oicfin.Toponimo=" & DB.fStr(dt.Rows(i).Item("Specifica").ToString)) & " AND oicfin.Denom=" & DB.fStr(dt.Rows(i).Item("Denominazione").ToString)
                DB.ExecQry(strSQL, dtQRY)
                If dtQRY.Rows.Count > 0 Then
                    '*** SE LA STRADA è ASSOCIABILE CON FABBRICATI
                    '*** Aggiorno le Sugg_ con il primo identificativo trovato
                    strSQL = " UPDATE STRD_StradarioDatiMetrici SET"
                    strSQL += "  Sugg_Sez=" & DB.fStr(Fn.RimuoviZeroIniziale(dtQRY.Rows(0).Item("SezioneUrbana").ToString))
                    strSQL += " ,Sugg_Fog=" & DB.fStr(Fn.RimuoviZeroIniziale(dtQRY.Rows(0).Item("Foglio").ToString))
                    strSQL += " ,Sugg_Num=" & DB.fStr(Fn.RimuoviZeroIniziale(dtQRY.Rows(0).Item("Numero").ToString))
                    strSQL += " ,Sugg_Occorrenze=" & DB.fNum(dtQRY.Rows.Count.ToString)
                    strSQL += "  WHERE IDStrada=" & DB.fNum(dt.Rows(i).Item("IDStrada").ToString)
                    DB.ExecQry(strSQL)
                End If
            Next
        End Sub

        'DATI METRICI GENERA STRADARIO 
        Public Sub DatiMetriciGeneraStradario()
            ' Emptying the table first discards every mapping, suggestion, similarity count and
            ' CodStradaEnte on the old rows, and nothing undoes that DELETE if the rebuild fails
            ' later.
            Try
                Dim strSQL As String

                'Svuoto lo stradario esistente
                strSQL = " DELETE FROM STRD_StradarioDatiMetrici "
                DB.ExecQry(strSQL)

                'Cerco tutte le strade presenti in tutti i fabbricati
                ' IDStrada is built from text: '1' is put before Uiu_Id and each '-' becomes '0',
                ' so "045-2" gives "104502". The leading '1' keeps the zeros of "045". MAX works
                ' on these strings, so it compares them alphabetically, not as numbers. A value
                ' already given to another group (a unit on two streets) moves up to the next
                ' number that is no group's own value. IDStrada and fIDStradaUnione get the same
                ' value, so every street starts as its own merge target.
                strSQL = "    SELECT MAX('1'+ REPLACE( [Uiu_Id],'-','0')) AS IDBase, Toponimo,Denom "
                strSQL += "    FROM TRS_Indirizzo "
                strSQL += "    GROUP BY Toponimo,Denom"
                Dim dt As DataTable = Nothing
                DB.ExecQry(strSQL, dt)
                ' propri holds every group's own computed value and usati the values already
                ' inserted. The inner Do skips other groups' own values, and the outer While
                ' retries when a skipped-to value is taken. For example, if two groups both
                ' compute 104502 and 104503 is another group's own value, the row read first keeps
                ' 104502 and the second gets 104504.
                Dim propri As New HashSet(Of Long)(dt.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("IDBase").ToString)))
                Dim usati As New HashSet(Of Long)
                ' One command with three parameters is reused for every row, changing only the
                ' values; @p0 appears twice in the text, so IDStrada and fIDStradaUnione always
                ' match, and a DBNull Toponimo is stored as NULL, which is why later code checks
                ' Specifica with IsDBNull.
                Using conn = DB.GetNewConnection(), cmd = conn.CreateCommand()
                    cmd.CommandText = "INSERT INTO STRD_StradarioDatiMetrici(IDStrada,Specifica,Denominazione,fIDStradaUnione) VALUES(@p0,@p1,@p2,@p0)"
                    For Each nome In {"@p0", "@p1", "@p2"}
                        Dim p = cmd.CreateParameter()
                        p.ParameterName = nome
                        cmd.Parameters.Add(p)
                    Next
                    For Each riga As DataRow In dt.Rows
                        ' Every IDBase has already passed through CLng when propri was built, so a
                        ' Uiu_Id holding letters, or one too long for Long, fails there before any
                        ' INSERT, after the table has been emptied.
                        Dim id As Long = CLng(riga("IDBase").ToString)
                        While Not usati.Add(id)
                            Do
                                id += 1
                            Loop While propri.Contains(id)
                        End While
                        cmd.Parameters(0).Value = id
                        cmd.Parameters(1).Value = riga("Toponimo")
                        cmd.Parameters(2).Value = riga("Denom")
                        cmd.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        'DATI METRICI: VERIFICA SOMIGLIANZE
        Public Sub DatiMetriciVerificaSomiglianze()
            ' Mirrors CatastoSisterVerificaSomiglianze on the Dati Metrici table: one similarity
            ' search and one UPDATE per merge-target street, then a progress event numbered 1 to
            ' N, and the user's zeroed-count flag is not checked.
            Dim dt As DataTable = DatiMetriciCercaStradario("", "", False, False, "", False, "", "", "", "", False)
            DatiMetriciVerificaSomiglianzeElementoCorrente = 0
            DatiMetriciVerificaSomiglianzeNumeroElementi = dt.Rows.Count
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                DatiMetriciVerificaSomiglianzeElementoCorrente += 1
                Dim strSQL As String
                strSQL = " UPDATE STRD_StradarioDatiMetrici SET NumeroSomiglianze=" & DB.fNum(DatiMetriciCercaSomiglianze(dt.Rows(i).Item("IDStrada").ToString, dt.Rows(i).Item("Denominazione").ToString, "", False).Rows.Count.ToString) & " WHERE IDStrada=" & DB.fNum(dt.Rows(i).Item("IDStrada").ToString)
                DB.ExecQry(strSQL)
                RaiseEvent DatiMetriciVerificaSomiglianze_Progresso(DatiMetriciVerificaSomiglianzeElementoCorrente, DatiMetriciVerificaSomiglianzeNumeroElementi)
            Next
        End Sub

        'DATI METRICI: VERIFICA SOMIGLIANZE: EVENTI E DELEGATI
        Public Property DatiMetriciVerificaSomiglianzeElementoCorrente() As Integer
            Get
                Return mDatiMetriciVerificaSomiglianzeElementoCorrente
            End Get
            Set(ByVal value As Integer)
                mDatiMetriciVerificaSomiglianzeElementoCorrente = value
            End Set
        End Property
        Public Property DatiMetriciVerificaSomiglianzeNumeroElementi() As Integer
            Get
                Return mDatiMetriciVerificaSomiglianzeNumeroElementi
            End Get
            Set(ByVal value As Integer)
                mDatiMetriciVerificaSomiglianzeNumeroElementi = value
            End Set
        End Property
        ''' <summary>
        ''' Raised once per street by DatiMetriciVerificaSomiglianze with the same values as the two
        ''' properties above.
        ''' </summary>
        Public Event DatiMetriciVerificaSomiglianze_Progresso As DatiMetriciVerificaSomiglianze_Progresso_Delego

        'DATI METRICI: MAPPATURA STRADE
        Public Sub DatiMetriciMappaStrade(ByVal IDStradaMappare As String, ByVal IDStradaUtilizzare As String)
            ' Same two-step merge as CatastoSisterMappaStrade; TRS_Indirizzo does not see the new
            ' target until DatiMetriciStradarioFinalizza runs.
            Dim strSQL As String
            'MAPPO LA STRADA DA MAPPARE
            strSQL = "  UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=" & DB.fNum(IDStradaUtilizzare)
            strSQL += " WHERE IDStrada=" & DB.fNum(IDStradaMappare)
            DB.ExecQry(strSQL)
            'MAPPO TUTTE LE STRADE ASSOCIATE ALLA STRADA MAPPATA
            strSQL = "  UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=" & DB.fNum(IDStradaUtilizzare)
            strSQL += " WHERE fIDStradaUnione=" & DB.fNum(IDStradaMappare)
            DB.ExecQry(strSQL)
        End Sub
        'DATI METRICI: CERCA STRADARIO
        Public Function DatiMetriciCercaStradario(ByVal filtroSpecifica As String, _
                                         ByVal filtroDenominazione As String, _
                                         ByVal filtroStradeConSomiglianze As Boolean, _
                                         ByVal filtroStradeConMappature As Boolean, _
                                         ByVal filtroIncludiID As String, _
                                         ByVal mostraSuggerimentiIdentificativo As Boolean, _
                                         ByVal filtroSezione As String, _
                                         ByVal filtroFoglio As String, _
                                         ByVal filtroNumero As String, _
                                         ByVal filtroCodStradaEnte As String, _
                                         ByVal filtroConCodStradaEnte As Boolean)
            ' Same query shape and filters as CatastoSisterCercaStradario, run on
            ' STRD_StradarioDatiMetrici; it too declares no return type, and
            ' DatiMetriciVerificaSomiglianze calls it with every filter empty.
            Dim strSQL As String = ""
            Dim dt As DataTable = Nothing
            '***include eventuali ID individuati dal filtro indirizzo
            '*** le strade incluse vanno sempre messe con Priorita=1
            If filtroIncludiID.Trim <> "" Then
                strSQL += " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
                strSQL += " FROM STRD_StradarioDatiMetrici stp "
                strSQL += "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
                strSQL += " WHERE stp.IDStrada IN (" & ListaIDSicura(filtroIncludiID) & ")"
                strSQL += " UNION "
            End If
            strSQL += "  SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
            strSQL += " FROM STRD_StradarioDatiMetrici stp "
            strSQL += "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
            strSQL += " WHERE 1=1 "
            'PER OGNI FILTRO AGGIUNTIVO, AGGIUNGO UNA LINEA
            If filtroSpecifica.Trim <> "" Then strSQL += " AND stp.Specifica LIKE " & DB.fStr("%" & filtroSpecifica & "%")
            If filtroDenominazione.Trim <> "" Then strSQL += " AND stp.Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
            If filtroStradeConSomiglianze Then strSQL += " AND stp.NumeroSomiglianze>0"
            If filtroStradeConMappature Then strSQL += " AND (SELECT COUNT(*) FROM STRD_StradarioDatiMetrici stmp WHERE stmp.fIDStradaUnione=stp.IDStrada)>1 " 'solo STRADE GIà MAPPATE CHE SONO IL TARGET DI ALMENO UN'ALTRA STRADA
            If filtroIncludiID.Trim <> "" Then strSQL += " AND stp.IDStrada NOT IN (" & ListaIDSicura(filtroIncludiID) & ")"
            If filtroSezione.Trim <> "" Then strSQL += " AND stp.Sugg_Sez=" & DB.fStr(filtroSezione)
            If filtroFoglio.Trim <> "" Then strSQL += " AND stp.Sugg_Fog=" & DB.fStr(filtroFoglio)
            If filtroNumero.Trim <> "" Then strSQL += " AND stp.Sugg_Num=" & DB.fStr(filtroNumero)
            If filtroCodStradaEnte.Trim <> "" Then strSQL += " AND stp.CodStradaEnte=" & DB.fStr(filtroCodStradaEnte)
            If filtroConCodStradaEnte Then strSQL += " AND stp.CodStradaEnte IS NOT NULL AND  stp.CodStradaEnte<>'' "
            strSQL += " ORDER BY 1,stp.Specifica,stp.Denominazione"
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function


        'DATI METRICI: CERCA SOMIGLIANZE
        Public Function DatiMetriciCercaSomiglianze(ByVal idstrada As String, ByVal denominazione As String, ByVal filtroIncludiID As String, ByVal mostraSuggerimentiIdentificativo As Boolean) As DataTable
            ' Same word-based search as CatastoSisterCercaSomiglianze on the Dati Metrici table;
            ' Termini and the four-character limit are separate copies, so changing them here
            ' leaves the Catasto search as it is.
            Dim dt As DataTable = Nothing
            Dim strSQL As String = ""
            Dim LimiteCaratteri As Integer = 4
            Dim Termini() As String = {"DELLA", "BARI", "PARAL", "PARALL", "PARALLE", "PARALLEL", "PARALLELA", "PROV", "PRIV", "STRAD", "STRADA", "TRAV", "TRAVERSA", "VIALE"}
            Dim Denominazioni() As String = denominazione.Split(New Char() {"-"c, " "c, "."c, ";"c, ","c, "'"c, "`"c, "/"c, "\"c, "("c, ")"c})

            '***include eventuali ID individuati dal filtro indirizzo
            If filtroIncludiID.Trim <> "" Then
                strSQL += " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
                strSQL += " FROM STRD_StradarioDatiMetrici stp "
                strSQL += "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
                strSQL += " WHERE stp.IDStrada IN (" & ListaIDSicura(filtroIncludiID) & ")"
                strSQL += " UNION "
            End If

            strSQL += " SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
            strSQL += " FROM STRD_StradarioDatiMetrici stp "
            strSQL += "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
            strSQL += " WHERE (1=0 "
            For Each parola As String In Denominazioni
                If parola.Trim <> "" AndAlso parola.Trim.Length >= LimiteCaratteri Then
                    Dim TerminoErratoTrovato As Boolean = False
                    For Each Termine As String In Termini
                        If parola.Trim.ToLower = Termine.Trim.ToLower Then
                            TerminoErratoTrovato = True
                        End If
                    Next
                    If Not TerminoErratoTrovato Then
                        strSQL += " OR stp.Denominazione LIKE  " & DB.fStr("%" & parola & "%")
                    End If
                End If
            Next
            strSQL += "         )"
            strSQL += " AND stp.IDStrada<>" & DB.fNum(idstrada)

            '***include eventuali ID individuati dal filtro indirizzo
            If filtroIncludiID.Trim <> "" Then strSQL += " AND stp.IDStrada NOT IN (" & ListaIDSicura(filtroIncludiID) & ")"

            strSQL += " ORDER BY 1,stp.Specifica,stp.Denominazione"
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function
        'DATI METRICI: ELIMINA SOMIGLIANZE DA UNA STRADA
        Public Sub DatiMetriciEliminaSomiglianzeStrada(ByVal idStrada As String)
            ' Zeroes the count and sets the user flag; DatiMetriciVerificaSomiglianze later
            ' recomputes NumeroSomiglianze for this street as well.
            Dim strSQL As String
            strSQL = "  UPDATE STRD_StradarioDatiMetrici "
            strSQL += "    SET NumeroSomiglianze=0"
            strSQL += "       ,SomiglianzeAzzerateUtente='S' "
            strSQL += " WHERE IDStrada=" & DB.fNum(idStrada)
            DB.ExecQry(strSQL)
        End Sub
        'DATI METRICI: CAMBIA PARAMETRO DI STRADA PREDEFINITA
        Public Sub DatiMetriciStradaPredefinitaCambia(ByVal idStrada As String)
            ' Toggles the flag; the condition passed treats NULL like 'N', so repeated calls
            ' alternate a street between 'S' and 'N'.
            Dim strSQL As String
            strSQL = "  UPDATE STRD_StradarioDatiMetrici "
            strSQL += "    SET StradaPredefinita=" & DB.IIf("StradaPredefinita IS NULL OR StradaPredefinita='N'", "'S'", "'N'")
            strSQL += " WHERE IDStrada=" & DB.fNum(idStrada)
            DB.ExecQry(strSQL)
        End Sub
        'DATI METRICI: CERCA MAPPATURA STRADA
        Public Function DatiMetriciCercaMappature(ByVal idstrada As String) As DataTable
            ' Lists the streets merged into idstrada, without the street's own row; it reads all
            ' rows, not only targets, and always returns the Sugg_ columns.
            Dim strSQL As String
            Dim dt As DataTable = Nothing

            strSQL = "  SELECT DISTINCT IDStrada,Specifica,Denominazione,Sugg_Sez,Sugg_Fog,Sugg_Num "
            strSQL += " FROM STRD_StradarioDatiMetrici  "
            strSQL += " WHERE fIDStradaUnione=" & DB.fNum(idstrada)
            strSQL += "         AND IDStrada<>" & DB.fNum(idstrada)
            strSQL += " ORDER BY Specifica,Denominazione "
            DB.ExecQry(strSQL, dt)

            Return dt
        End Function
        'DATI METRICI: ELIMINA MAPPATURA STRADA
        Public Sub DatiMetriciEliminaMappatura(ByVal idstrada As String)
            Dim strSQL As String
            ' Points the street back at itself; DatiMetriciStradarioFinalizza must run again
            ' before TRS_Indirizzo reflects the change.
            strSQL = " UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=IDStrada WHERE IDStrada=" & DB.fNum(idstrada)
            DB.ExecQry(strSQL)
        End Sub
        'DATI METRICI: ASSOCIAZIONE COD STRADA ENTE ALLA STRADA MAPPATA
        Public Sub DatiMetriciAssociaCodiceStradaInterna(ByVal idstrada As String, ByVal codiceStrada As String)
            Dim strSQL As String
            ' Sets the code only on the given row; the CodStradaEnte filters of
            ' DatiMetriciCercaStradario read it back from target rows.
            strSQL = " UPDATE STRD_StradarioDatiMetrici SET CodStradaEnte=" & DB.fStr(codiceStrada) & " WHERE IDStrada=" & DB.fNum(idstrada)
            DB.ExecQry(strSQL)
        End Sub

        'DATI METRICI: FINALIZZA STRADARIO 
        Public Sub DatiMetriciStradarioFinalizza()
            'Render Stradario finale Dati Metrici 
            Dim dtStrade As DataTable = Nothing
            ' Copies each street's merge target onto every TRS_Indirizzo row with the same
            ' Toponimo and Denom, so addresses of a merged-away street take the target's id; for
            ' example, if 104502 was merged into 103001, its addresses get fIDStrada 103001. Every
            ' row is visited, merged or not, so a new run rewrites all addresses from the current
            ' mappings.
            Dim strSQL As String = " SELECT * FROM STRD_StradarioDatiMetrici"
            DB.ExecQry(strSQL, dtStrade)
            DatiMetriciFinalizzazioneStradarioElementoCorrente = 0
            DatiMetriciFinalizzazioneStradarioNumeroElementi = dtStrade.Rows.Count
            For i As Integer = 0 To dtStrade.Rows.Count - 1 Step 1
                DatiMetriciFinalizzazioneStradarioElementoCorrente += 1
                strSQL = "  UPDATE TRS_Indirizzo SET fIDStrada=" & DB.fNum(dtStrade.Rows(i).Item("fIDStradaUnione").ToString)
                ' IS NULL is needed because '=' with NULL matches no row, and
                ' DatiMetriciGeneraStradario stores a missing toponym as NULL.
                If IsDBNull(dtStrade.Rows(i).Item("Specifica")) Then
                    strSQL += " WHERE Toponimo IS NULL"
                Else
                    strSQL += " WHERE Toponimo=" & DB.fStr(dtStrade.Rows(i).Item("Specifica").ToString)
                End If
                strSQL += "   AND Denom=" & DB.fStr(dtStrade.Rows(i).Item("Denominazione").ToString)
                DB.ExecQry(strSQL)
                RaiseEvent DatiMetriciFinalizzazioneStradario_Progresso(DatiMetriciFinalizzazioneStradarioElementoCorrente, DatiMetriciFinalizzazioneStradarioNumeroElementi)
            Next
        End Sub

        'DATI METRICI: FINALIZZA STRADARIO: EVENTI E DELEGATI
        Public Property DatiMetriciFinalizzazioneStradarioElementoCorrente() As Integer
            Get
                Return mDatiMetriciFinalizzazioneStradarioElementoCorrente
            End Get
            Set(ByVal value As Integer)
                mDatiMetriciFinalizzazioneStradarioElementoCorrente = value
            End Set
        End Property
        Public Property DatiMetriciFinalizzazioneStradarioNumeroElementi() As Integer
            Get
                Return mDatiMetriciFinalizzazioneStradarioNumeroElementi
            End Get
            Set(ByVal value As Integer)
                mDatiMetriciFinalizzazioneStradarioNumeroElementi = value
            End Set
        End Property
        ''' <summary>
        ''' Raised after each street's addresses are updated, with the same values as the two
        ''' properties above.
        ''' </summary>
        Public Event DatiMetriciFinalizzazioneStradario_Progresso As DatiMetriciFinalizzazioneStradario_Progresso_Delego

        ''' <summary>
        ''' All four progress delegates share one signature: the 1-based position of the item just
        ''' handled and the total for the run.
        ''' </summary>
        Public Delegate Sub CatastoVerificaSomiglianze_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)
        Public Delegate Sub DatiMetriciFinalizzazioneStradario_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)
        Public Delegate Sub DatiMetriciVerificaSomiglianze_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)
        Public Delegate Sub ICIGeneraStradario_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)

    End Class

End Namespace
