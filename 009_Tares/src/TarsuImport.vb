Imports System.Data.Common

''' <summary>
''' Supplies of the metric data for the waste tax ("dati metrici TARSU", XML files of the revenue
''' agency) in the Leggi Tarsu database (DBTarsu). A file is read as a DataSet: every element kind
''' whose name is a table of that database (DatiRichiesta, DatiOut, Uiu, Identificativo,
''' Indirizzo, DatiMetrici, Soggetti, Pf, Pnf, ...) fills that table, column by column where the
''' names match. The keys that link nested elements (Uiu_Id, Soggetti_Id, Pf_Id, ...) are made
''' unique across supplies as "IDImport-n", and every row carries the IDImport of its supply.
''' </summary>
Public Class TarsuImport

    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String)
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' One row per imported supply: IDImport, DataIniziale, N_File, N_File_Tot and the
    ''' municipality (comune, provincia, cap) of its DatiOut.
    ''' </summary>
    Public Function OttieniRiepilogoFlussi() As DataTable
        Dim dt As DataTable = Nothing
        DBTarsu.ExecQry("SELECT DatiRichiesta.IDImport, DatiRichiesta.DataIniziale, DatiRichiesta.N_File, DatiRichiesta.N_File_Tot, Comuni.comune, Comuni.provincia, Comuni.cap" &
                        " FROM (DatiRichiesta LEFT JOIN DatiOut ON DatiRichiesta.IDImport = DatiOut.IDImport)" &
                        " LEFT JOIN Comuni ON DatiOut.Comune = Comuni.codice_catastale" &
                        " ORDER BY DatiRichiesta.IDImport", dt)
        Return dt
    End Function

    ''' <summary>
    ''' Deletes the rows of the supply from every table of the supplies.
    ''' </summary>
    Public Sub EliminaFlusso(ByVal idImport As String)
        Using conn = DBTarsu.GetNewConnection()
            For Each tabella In TabelleFlusso
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "DELETE FROM " & tabella & " WHERE IDImport=@p0"
                    AggiungiParametro(cmd, CLng(idImport))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Imports one XML file as a new supply in a single transaction and returns its IDImport.
    ''' A file with nothing for the database's tables is refused.
    ''' </summary>
    Public Function ImportaFile(ByVal pathFile As String) As String
        Dim ds As New DataSet
        RaiseEvent MessaggioImport("Lettura del file " & IO.Path.GetFileName(pathFile))
        ds.ReadXml(pathFile)

        Using conn = DBTarsu.GetNewConnection()
            Dim daImportare = ds.Tables.Cast(Of DataTable).Where(Function(t) TabelleFlusso.Contains(t.TableName, StringComparer.OrdinalIgnoreCase)).ToList()
            If daImportare.Count = 0 Then Throw New Exception("Il file non contiene dati metrici TARSU")

            Dim idImport As Long = 1
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "SELECT MAX(IDImport) FROM DatiRichiesta"
                Dim max = cmd.ExecuteScalar()
                If max IsNot Nothing AndAlso Not IsDBNull(max) Then idImport = CLng(max) + 1
            End Using

            Using trans = conn.BeginTransaction()
                For Each t In daImportare
                    Dim tabella = TabelleFlusso.First(Function(x) x.Equals(t.TableName, StringComparison.OrdinalIgnoreCase))
                    Dim colonne = ColonneTabella(conn, tabella)
                    Dim usate = t.Columns.Cast(Of DataColumn).Where(Function(c) colonne.Contains(c.ColumnName, StringComparer.OrdinalIgnoreCase) AndAlso Not c.ColumnName.Equals("IDImport", StringComparison.OrdinalIgnoreCase)).ToList()
                    Dim n = 0
                    For Each r As DataRow In t.Rows
                        n += 1
                        If n Mod 200 = 1 Then RaiseEvent MessaggioImport("Importazione " & tabella & ": riga " & n.ToString & " di " & t.Rows.Count.ToString)
                        Using cmd = conn.CreateCommand()
                            cmd.Transaction = trans
                            cmd.CommandText = "INSERT INTO " & tabella & " (IDImport" & String.Concat(usate.Select(Function(c) "," & c.ColumnName)) & ") VALUES (@p0" &
                                              String.Concat(usate.Select(Function(c, i) ",@p" & (i + 1).ToString)) & ")"
                            AggiungiParametro(cmd, idImport)
                            For Each c In usate
                                Dim v = r(c)
                                ' Keys of nested elements are counters of this file: they become unique across supplies.
                                If Not IsDBNull(v) AndAlso c.ColumnName.EndsWith("_Id", StringComparison.OrdinalIgnoreCase) Then v = idImport.ToString & "-" & v.ToString
                                AggiungiParametro(cmd, v)
                            Next
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                Next
                trans.Commit()
            End Using
            RaiseEvent MessaggioImport("Importazione completata (flusso " & idImport.ToString & ")")
            Return idImport.ToString
        End Using
    End Function

    Private Shared Sub AggiungiParametro(cmd As DbCommand, valore As Object)
        Dim p = cmd.CreateParameter()
        p.ParameterName = "@p" & cmd.Parameters.Count.ToString
        p.Value = If(valore, DBNull.Value)
        cmd.Parameters.Add(p)
    End Sub

    Private Shared Function ColonneTabella(conn As DbConnection, tabella As String) As List(Of String)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT * FROM " & tabella & " WHERE 1=0"
            Using rdr = cmd.ExecuteReader()
                Return Enumerable.Range(0, rdr.FieldCount).Select(Function(i) rdr.GetName(i)).ToList()
            End Using
        End Using
    End Function

    ''' <summary>Tables of the Leggi Tarsu database that hold the rows of a supply (column IDImport).</summary>
    Private Shared ReadOnly TabelleFlusso As String() = {"DatiRichiesta", "DatiOut", "Uiu", "Identificativo", "Indirizzo", "Ubicazione",
        "DatiMetrici", "Soggetti", "Pf", "Pnf", "DatiAtto", "Repertorio", "EsitiAgenzia", "EsitiComune", "Quadratura", "Riepilogo",
        "DatiNuovi", "Provvedimento", "CodiceStradaNazionale"}

End Class
