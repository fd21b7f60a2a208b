' Turns tax-return data held in DichiarazioneInfo objects into one income figure per declaration,
' and into field-to-column lookups for the property section. OttieniRedditi is the shared entry
' point. It loads declarations for a list of tax codes and a year, and sorts them. It then drops
' 770 returns for any declarant who also has a 730 or UPF, and passes the list to a further
' pruning step. FiltraRedditiImponibiliTotali reads one figure per declaration from fixed quadro
' and row cells. QuadriImmobiliMapping builds the table that OttieniColonnaNomeCampo and
' OttieniNomeCampoColonna search in opposite directions, keyed by year and declaration type.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Builds one output row per input declaration, in input order, and adds each row's amount to
    ''' the ByRef total, so the returned table and the total agree. Only tax years 2012, 2013 and
    ''' 2014 are handled, and any other year raises an exception. An empty list yields an empty
    ''' six-column table and a total of 0. In a handled year, a declaration type other than 730, UPF
    ''' or 770 still gets a row, with amount 0.
    ''' </summary>
    Public Function FiltraRedditiImponibiliTotali(ByVal lstDichiarazioni As List(Of DichiarazioneInfo), ByRef redditoImponibileTotale As Integer) As DataTable
        ' The argument is ByRef and may arrive holding the caller's earlier value, so it is reset
        ' first.
        redditoImponibileTotale = 0
        Dim dtOutput = New DataTable()
        ' This column order must match the positional values passed to Rows.Add at the end of the
        ' loop.
        dtOutput.Columns.Add("AnnoImposta", GetType(String))
        dtOutput.Columns.Add("CodiceFiscale", GetType(String))
        dtOutput.Columns.Add("Cognome", GetType(String))
        dtOutput.Columns.Add("Nome", GetType(String))
        dtOutput.Columns.Add("TipoDichiarazione", GetType(String))
        dtOutput.Columns.Add("Importo", GetType(Integer))

        For Each objDich In lstDichiarazioni
            ' Set to 0 for every declaration. A missing row, a missing column or a value failing
            ' the Fn.isDouble check then leaves the amount at 0 rather than carrying the previous
            ' declaration's figure.
            Dim importoReddito = 0
            ' The year is compared as a string and must match exactly, for example "2013". Any
            ' other text falls into Case Else.
            Select Case objDich.TestataDichiarazione("AnnoImposta").ToString
                Case "2012", "2013", "2014"
                    ' Chooses which quadro and row hold the figure for this declaration type.
                    Select Case objDich.TestataDichiarazione("TipoDichiarazione")
                        Case "730"
                            ' For a 730 the figure is Colonna1 of quadro PL, row 14. Quadro and
                            ' Riga are compared as strings, so "14" matches but "014" would not.
                            ' If several rows match, only the first is read.
                            Dim rows = From x In objDich.DettagliContabili Where x.Field(Of String)("Quadro") = "PL" And x.Field(Of String)("Riga") = "14"
                            ' rows is a deferred LINQ query, so Count and each First below run it
                            ' again over DettagliContabili.
                            If rows.Count > 0 Then
                                ' Checking the column first keeps the Item lookup from failing on
                                ' a table that lacks Colonna1.
                                If rows.First.Table.Columns.Contains("Colonna1") Then
                                    ' Only a value accepted by Fn.isDouble reaches Fn.cnInt;
                                    ' anything else leaves the amount at 0.
                                    If Fn.isDouble(rows.First.Item("Colonna1").ToString) Then
                                        ' Plain assignment here has the same effect as the += used
                                        ' for the other types, because the amount starts at 0 and
                                        ' only one case runs.
                                        importoReddito = Fn.cnInt(rows.First.Item("Colonna1").ToString)
                                    End If
                                End If
                            End If
                        Case "UPF"
                            ' For UPF the figure is Colonna1 of quadro RN, row 4, read with the
                            ' same guards as the 730 branch.
                            Dim rowsRN4 = From x In objDich.DettagliContabili Where x.Field(Of String)("Quadro") = "RN" And x.Field(Of String)("Riga") = "4"
                            If rowsRN4.Count > 0 Then
                                If rowsRN4.First.Table.Columns.Contains("Colonna1") Then
                                    If Fn.isDouble(rowsRN4.First.Item("Colonna1").ToString) Then
                                        importoReddito += Fn.cnInt(rowsRN4.First.Item("Colonna1").ToString)
                                    End If
                                End If
                            End If
                        Case "770"
                            ' A 770 contributes two cells of quadro DB, row 1. Each is checked on
                            ' its own, so a missing or rejected Colonna1 still lets Colonna3
                            ' count, and the reverse.
                            Dim rowsDB1 = From x In objDich.DettagliContabili Where x.Field(Of String)("Quadro") = "DB" And x.Field(Of String)("Riga") = "1"
                            If rowsDB1.Count > 0 Then
                                If rowsDB1.First.Table.Columns.Contains("Colonna1") Then
                                    If Fn.isDouble(rowsDB1.First.Item("Colonna1").ToString) Then
                                        importoReddito += Fn.cnInt(rowsDB1.First.Item("Colonna1").ToString)
                                    End If
                                End If
                            End If
                            ' Uses the same first DB row as above. Colonna3 is added to whatever
                            ' Colonna1 contributed, so when both pass the check the row amount is
                            ' their sum.
                            If rowsDB1.Count > 0 Then
                                If rowsDB1.First.Table.Columns.Contains("Colonna3") Then
                                    If Fn.isDouble(rowsDB1.First.Item("Colonna3").ToString) Then
                                        importoReddito += Fn.cnInt(rowsDB1.First.Item("Colonna3").ToString)
                                    End If
                                End If
                            End If
                    End Select
                ' Years outside 2012–2014 end here, including 2008, which the mappings below do
                ' cover.
                Case Else
                    ' The throw ends the method with no table for the caller. The ByRef total
                    ' keeps whatever was added for the declarations before the failing one.
                    Throw New Exception("Impossibile ottenere i redditi imponibili totali dalle dichiarazioni dei redditi analitiche per l'anno" & objDich.TestataDichiarazione("AnnoImposta"))
            End Select
            ' Values are passed by position in the column order declared above. The name and tax
            ' code come from header fields CognomeDich, NomeDich and CodiceFiscaleDichiarante,
            ' while the output columns use shorter names.
            dtOutput.Rows.Add(objDich.TestataDichiarazione("AnnoImposta").ToString, objDich.TestataDichiarazione("CodiceFiscaleDichiarante").ToString, objDich.TestataDichiarazione("CognomeDich").ToString, objDich.TestataDichiarazione("NomeDich").ToString, objDich.TestataDichiarazione("TipoDichiarazione").ToString, importoReddito)
            ' Added after the row is written, so the total always equals the sum of the Importo
            ' column.
            redditoImponibileTotale += importoReddito
        Next
        Return dtOutput
    End Function

    ''' <summary>
    ''' Returns a new list on every call, so a caller can change it without affecting later calls.
    ''' It holds eight entries, one for each of UPF and 730 in 2008, 2012, 2013 and 2014. Each entry
    ''' is built from a declaration type, a year and a list of row numbers as strings. The 730
    ''' entries for 2008, 2012 and 2013 have empty lists. The 2014 entries have the longest lists:
    ''' twelve rows for UPF and five for 730.
    ''' </summary>
    Public Function QuadriImmobiliRigheEscludere() As List(Of RigheEscludere)
        Return New List(Of RigheEscludere) From {New RigheEscludere("UPF", "2008", New List(Of String) From {"11"}), _
                                                New RigheEscludere("UPF", "2012", New List(Of String) From {"10"}), _
                                                New RigheEscludere("UPF", "2013", New List(Of String) From {"10"}), _
                                                New RigheEscludere("UPF", "2014", New List(Of String) From {"10", "11", "12", "21", "22", "23", "24", "25", "26", "27", "28", "29"}), _
                                                New RigheEscludere("730", "2008", New List(Of String) From {}), _
                                                New RigheEscludere("730", "2012", New List(Of String) From {}), _
                                                New RigheEscludere("730", "2013", New List(Of String) From {}), _
                                                New RigheEscludere("730", "2014", New List(Of String) From {"9", "10", "11", "12", "13"})}
    End Function
    ''' <summary>
    ''' Returns a new list of eleven fields. Each field carries eight mappings, one per type and
    ''' year pair as in the list above, and each mapping names the column holding that field. The
    ''' 2008 layouts have no CodiceCanoneLocazione column, so from CanoneLocazione onward the 2008
    ''' columns sit one lower than in 2012–2014. For example, CanoneLocazione is column 5 in 2008
    ''' and column 6 afterwards, for both types.
    ''' </summary>
    Public Function QuadriImmobiliMapping() As List(Of QuadroColumn)
        ' Within any single type and year, the non-empty column values are all different. The
        ' reverse lookup by column therefore finds at most one field with a non-empty column.
        Return New List(Of QuadroColumn) From {New QuadroColumn("RenditaCatastale", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "1"), _
                                                                                                                              New MappingValoreContabile("UPF", "2012", "1"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "1"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "1"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "1"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "1"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "1"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "1")}), _
                                                New QuadroColumn("Utilizzo", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "2"), _
                                                                                                                              New MappingValoreContabile("UPF", "2012", "2"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "2"), _
                                                                                                                                New MappingValoreContabile("UPF", "2014", "2"), _
                                                                                                                          New MappingValoreContabile("730", "2008", "2"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "2"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "2"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "2")}), _
                                                New QuadroColumn("Giorni", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "3"), _
                                                                                                                              New MappingValoreContabile("UPF", "2012", "3"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "3"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "3"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "3"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "3"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "3"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "3")}), _
                                               New QuadroColumn("Possesso", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "4"), _
                                                                                                                            New MappingValoreContabile("UPF", "2012", "4"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "4"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "4"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "4"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "4"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "4"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "4")}), _
                                               New QuadroColumn("CodiceCanoneLocazione", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", ""), _
                                                                                                                                   New MappingValoreContabile("UPF", "2012", "5"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "5"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "5"), _
                                                                                                                               New MappingValoreContabile("730", "2008", ""), _
                                                                                                                               New MappingValoreContabile("730", "2012", "5"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "5"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "5")}), _
                                               New QuadroColumn("CanoneLocazione", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "5"), _
                                                                                                                             New MappingValoreContabile("UPF", "2012", "6"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "6"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "6"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "5"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "6"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "6"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "6")}), _
                                                New QuadroColumn("CasiParticolari", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "6"), _
                                                                                                                             New MappingValoreContabile("UPF", "2012", "7"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "7"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "7"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "6"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "7"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "7"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "7")}), _
                                               New QuadroColumn("Continuazione", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "7"), _
                                                                                                                             New MappingValoreContabile("UPF", "2012", "8"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "8"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "8"), _
                                                                                                                                New MappingValoreContabile("730", "2008", "7"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "8"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "8"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "8")}), _
                                               New QuadroColumn("Imponibile", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "8"), _
                                                                                                                             New MappingValoreContabile("UPF", "2012", ""), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", ""), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", ""), _
                                                                                                                               New MappingValoreContabile("730", "2008", ""), _
                                                                                                                               New MappingValoreContabile("730", "2012", ""), _
                                                                                                                               New MappingValoreContabile("730", "2013", ""), _
                                                                                                                               New MappingValoreContabile("730", "2014", "")}), _
                                               New QuadroColumn("CodiceComune", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "9"), _
                                                                                                                             New MappingValoreContabile("UPF", "2012", "9"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "9"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", "9"), _
                                                                                                                               New MappingValoreContabile("730", "2008", "8"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "9"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "9"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "9")}), _
                                               New QuadroColumn("ICIDovuta", New List(Of MappingValoreContabile) From {New MappingValoreContabile("UPF", "2008", "10"), _
                                                                                                                            New MappingValoreContabile("UPF", "2012", "10"), _
                                                                                                                               New MappingValoreContabile("UPF", "2013", "10"), _
                                                                                                                               New MappingValoreContabile("UPF", "2014", ""), _
                                                                                                                               New MappingValoreContabile("730", "2008", "9"), _
                                                                                                                               New MappingValoreContabile("730", "2012", "10"), _
                                                                                                                               New MappingValoreContabile("730", "2013", "10"), _
                                                                                                                               New MappingValoreContabile("730", "2014", "")})}
    End Function
    ''' <summary>
    ''' Looks up the column for a field name, year and declaration type, returning it through
    ''' outColonna. outColonna is written only on success and otherwise keeps the caller's value.
    ''' For example, "CodiceComune" with year "2008" and type "730" returns True with "8", and the
    ''' same field for "UPF" gives "9". An unknown field, or a year or type with no mapping, returns
    ''' False. A mapping whose column is empty still counts as found and returns True.
    ''' </summary>
    Public Function OttieniColonnaNomeCampo(ByVal quadriMapping As List(Of QuadroColumn), ByVal anno As String, ByVal filtroTipoDichiarazione As String, ByVal nomeCampo As String, ByRef outColonna As String) As Boolean
        ' If the list held two fields with the same name, only the first one's mappings would be
        ' searched.
        Dim ris = From x In quadriMapping Where x.NomeCampo = nomeCampo
        If ris.Count = 0 Then
            Return False
        Else
            ' Year and type must both match exactly, and the first matching mapping in list order
            ' is returned.
            Dim mappingValoreContabile = From x In ris.First.Mapping Where x.Anno = anno And x.TipoDichiarazione = filtroTipoDichiarazione
            If mappingValoreContabile.Count = 0 Then
                Return False
            Else
                outColonna = mappingValoreContabile.First.Colonna
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Does the reverse lookup, from column to field name. It returns the first field whose
    ''' mappings include an entry with this exact year, type and column, and writes its name to
    ''' outNomeCampo. For example, year "2014", type "730", column "9" returns True with
    ''' "CodiceComune". Column "10" for the same pair returns False, since no field maps there in
    ''' 2014. outNomeCampo is left untouched when nothing matches.
    ''' </summary>
    Public Function OttieniNomeCampoColonna(ByVal quadriMapping As List(Of QuadroColumn), ByVal anno As String, ByVal filtroTipoDichiarazione As String, ByVal colonna As String, ByRef outNomeCampo As String) As Boolean
        ' Each field's matching mappings are fully counted rather than stopped at the first. A
        ' field qualifies when the count is above zero.
        Dim ris = From x In quadriMapping Where x.Mapping.AsEnumerable.Count(Function(y) y.Anno = anno And y.TipoDichiarazione = filtroTipoDichiarazione And y.Colonna = colonna) > 0
        If ris.Count = 0 Then
            Return False
        Else
            outNomeCampo = ris.First.NomeCampo
            Return True
        End If
    End Function
    ''' <summary>
    ''' Loads the declarations for the given tax codes and year, orders them, then prunes them in
    ''' two steps. The two ByRef flags report whether each step removed anything. The 770 step runs
    ''' first, so the second step never sees the 770 returns it dropped. No return type is declared,
    ''' so the caller receives the list typed as Object.
    ''' </summary>
    Public Shared Function OttieniRedditi(lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean)

        ' This instance is used only to call OttieniDichiarazioniDettagli.
        Dim r As New DichiarazioniRedditiAnalitiche
        Dim lstDichiarazioniAll = r.OttieniDichiarazioniDettagli(lisCF, anno)
        ' Sorts by tax code, then declaration ID, then telematic identifier, so each declarant's
        ' returns sit together. All three keys are compared as strings, so an ID "10" sorts before
        ' "9". ToList materialises the result, which the pruning steps then change by index.
        Dim lst = (From x In lstDichiarazioniAll Order By x.TestataDichiarazione("CodiceFiscaleDichiarante").ToString Ascending, x.TestataDichiarazione("IDDichiarazione").ToString Ascending, x.TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString Ascending).ToList

        'rimuovere il 770
        OttieniRedditiPriorità730Unico(lst, rimossi770)

        'Eliminazione 730 sostituiti 
        OttieniRedditiUltimeDichiarazioni(lst, rimosseDichiarazioni)

        ' Returned after both pruning steps. Removals keep the relative order set by the sort.
        Return lst

    End Function

    ''' <summary>
    ''' Walks the list from the end and removes each 770 whose declarant also has a 730 or UPF
    ''' anywhere in the list. A 770 from a declarant with neither stays. Going backwards means
    ''' RemoveAt(i) shifts only entries already visited, so none is skipped. The list is changed in
    ''' place, which is what OttieniRedditi relies on.
    ''' </summary>
    Public Shared Sub OttieniRedditiPriorità730Unico(lst As List(Of DichiarazioneInfo), ByRef rimossi770 As Boolean)
        ' Cleared first, so the flag reports only removals made by this call.
        rimossi770 = False
        For i = lst.Count - 1 To 0 Step -1
            If lst(i).TestataDichiarazione("TipoDichiarazione").ToString = "770" Then
                ' The upper bound is evaluated once, when this loop starts. That holds because the
                ' loop exits right after its only removal.
                For x = 0 To lst.Count - 1
                    ' Only the declaration type and CodiceFiscaleDichiarante are compared. The
                    ' matched entry can never be the 770 itself, since its type must be 730 or
                    ' UPF.
                    If (lst(x).TestataDichiarazione("TipoDichiarazione").ToString = "730" Or lst(x).TestataDichiarazione("TipoDichiarazione").ToString = "UPF") And lst(x).TestataDichiarazione("CodiceFiscaleDichiarante").ToString = lst(i).TestataDichiarazione("CodiceFiscaleDichiarante").ToString Then
                        lst.RemoveAt(i)
                        rimossi770 = True
                        ' One match is enough, and leaving straight away stops the inner loop from
                        ' reading a list that has just shrunk.
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
End Class
