''' <summary>
''' Checks and prunes tables of family-register rows for one household, using only shared methods
''' and no instance state. NucleoFamiliareValida runs ValidaRigaAnagrafica over every row, then
''' requires the row count to match the member count stored on the first row.
''' NucleoFamiliareBonifica uses the same row check to drop failing rows, except those with one
''' chosen tax code. The other two removal routines delete rows by relation code or by tax code,
''' editing the passed table in place. EstraiDataNascitaCF separately reads a birth date out of a
''' 16-character Italian tax code.
''' </summary>
Public Class AnagrafeValidaService

    Private Const REL_PAR_MEMBRO_CONVIVENTE As String = "31"
    ''' <summary>
    ''' Verifica che tutte le Anagrafiche siano in regola (non cancellate e non sospese)
    ''' </summary>
    Public Shared Function NucleoFamiliareValida(tblAnagrafica As DataTable, annoVerifica As String) As Boolean
        Dim notCancellato As Boolean = True

        ' An empty table fails here, before Rows(0) is read below.
        If tblAnagrafica.Rows.Count = 0 Then Return False

        'Controllo che nessuna anagrafica sia sospesa per decesso, irreperibilita o altro dallle Anagrafiche
        For Each r As DataRow In tblAnagrafica.Rows
            ' And does not short-circuit, so every row is checked even after one fails; the flag
            ' only records whether any row did.
            notCancellato = notCancellato And ValidaRigaAnagrafica(r, annoVerifica)
        Next
        If Not notCancellato Then Return False

        ' The household is complete only when the table has exactly as many rows as the first
        ' row's ANA_NUM_COMP_FAM: three rows with a stored count of 3 pass, two rows do not.
        If (tblAnagrafica.Rows.Count > 0) AndAlso tblAnagrafica.Rows.Count = tblAnagrafica.Rows(0)("ANA_NUM_COMP_FAM").ToString() Then

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A row passes only if its position code is not 30, 40 or 60, neither date test rejects it,
    ''' and it carries a member count.
    ''' </summary>
    Public Shared Function ValidaRigaAnagrafica(riga As DataRow, annoVerifica As String) As Boolean

        If (riga("ANA_COD_POSIZIONE").ToString() = 30) Or (riga("ANA_COD_POSIZIONE").ToString() = 40) Or (riga("ANA_COD_POSIZIONE").ToString() = 60) Then
            Return False
        End If

        If Fn.IsDate(riga("ANA_DATA_CANC").ToString, Fn.FormatoData.Completo) Then
            ' A cancellation in a year before annoVerifica rejects the row; one cancelled in that
            ' year or later still passes.
            If Fn.cnDate(riga("ANA_DATA_CANC").ToString).Year < Fn.cnInt(annoVerifica) Then Return False
        End If
        If Fn.IsDate(riga("ANA_DATA_PROT_CB_ABIT").ToString, Fn.FormatoData.Completo) Then
            ' This test runs the other way: a year in this field later than annoVerifica rejects
            ' the row.
            If Fn.cnDate(riga("ANA_DATA_PROT_CB_ABIT").ToString).Year > Fn.cnInt(annoVerifica) Then Return False
        End If

        ' NucleoFamiliareValida reads this field from the first row, so an empty member count must
        ' fail here.
        If riga("ANA_NUM_COMP_FAM").ToString() = "" Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Bonifica il nucleo lasciando l'intestatario (cheracconta i membri del nucleo nell'Anagrafica) e tutti i suoi conviventi
    ''' rimuovendo quindi anadtici sospesi o defunti
    ''' </summary>
    ''' <param name="cfSoggettoMantenere">Codfis del soggetto da mantenere</param>
    Public Shared Sub NucleoFamiliareBonifica(ByRef tblAnagrafica As DataTable, cfSoggettoMantenere As String, annoVerifica As String)

        'Rimuovo tutti i conviventi sospesi o deceduti
        For i = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            ' Rows are walked from the end so RemoveAt never shifts an index not yet visited; a
            ' row whose tax code equals cfSoggettoMantenere stays even when it fails the check.
            If Not ValidaRigaAnagrafica(tblAnagrafica.Rows(i), annoVerifica) And
                tblAnagrafica.Rows(i)("ANA_COD_FIS").ToString() <> cfSoggettoMantenere Then

                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Public Shared Sub RimuoviConviventi(ByRef tblAnagrafica As DataTable)
        For i = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            ' Only rows whose relation code equals REL_PAR_MEMBRO_CONVIVENTE are dropped; rows
            ' with any other code, or an empty one, stay.
            If tblAnagrafica.Rows(i)("ANA_COD_RELAZ_PAR").ToString() = REL_PAR_MEMBRO_CONVIVENTE Then
                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Public Shared Sub NucleoFamiliareEliminaAltriSoggetti(ByRef tblAnagrafica As DataTable, cfSoggettoMantenere As String)

        For i = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            ' Every row with the given tax code is kept, duplicates included; if none matches, the
            ' table ends up empty.
            If tblAnagrafica.Rows(i)("ANA_COD_FIS").ToString() <> cfSoggettoMantenere Then
                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Public Shared Function EstraiDataNascitaCF(codfisc As String) As String
        Try
            ' A Nothing argument throws here, and the Catch turns that into an empty result.
            codfisc = codfisc.Trim()
            If String.IsNullOrWhiteSpace(codfisc) Or codfisc.Length <> 16 Then
                Return String.Empty
            End If

            ' Characters 7 to 11 hold the two-digit year, a month letter and the two-digit day:
            ' "85T50" gives "10/12/1985" while the current two-digit year is below 85.
            Dim datas As String = Mid(codfisc, 7, 5)

            Dim mese As String
            Dim giorno As String
            Dim anno As String = Mid(datas, 1, 2)

            mese = Mid(datas, 3, 1)
            giorno = Mid(datas, 4, 2)
            If Not Fn.isLong(giorno, False) Then Return String.Empty

            ' An unrecognised letter skips every branch and passes through unchanged into the
            ' result.
            If mese = "a" Or mese = "A" Then
                mese = "01"
            ElseIf mese = "b" Or mese = "B" Then
                mese = "02"
            ElseIf mese = "c" Or mese = "C" Then
                mese = "03"
            ElseIf mese = "d" Or mese = "D" Then
                mese = "04"
            ElseIf mese = "e" Or mese = "E" Then
                mese = "05"
            ElseIf mese = "h" Or mese = "H" Then
                mese = "06"
            ElseIf mese = "l" Or mese = "L" Then
                mese = "07"
            ElseIf mese = "m" Or mese = "M" Then
                mese = "08"
            ElseIf mese = "p" Or mese = "P" Then
                mese = "09"
            ElseIf mese = "r" Or mese = "R" Then
                mese = "10"
            ElseIf mese = "s" Or mese = "S" Then
                mese = "11"
            ElseIf mese = "t" Or mese = "T" Then
                mese = "12"
            End If

            ' In the tax code, days above 40 mark female holders, so 50 becomes 10, and 45 becomes
            ' "5", which is padded back to "05" below.
            If Fn.cnInt(giorno) > 40 Then
                giorno = (Fn.cnInt(giorno) - 40).ToString()
            End If

            ' A year after the current two-digit year is in the 1900s, otherwise in the 2000s.
            Return giorno.PadLeft(2, "0"c) + "/" + mese + "/" + If(Fn.cnInt(anno) > Date.Today.Year Mod 100, "19", "20") + anno

        Catch ex As Exception
            ' Any exception yields an empty string, the same result the length and day guards
            ' give.
            Return String.Empty
        End Try
    End Function

End Class
