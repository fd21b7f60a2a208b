Imports System.Data.SqlClient
Imports Healthware.HP3.Core.Utility.ObjectSerializer
Imports GALLAREX.ExcelNPOI
Imports GALLAREX.Base
Imports GALLAREX.ExpressionEvaluatorUtil
Imports GALLAREX.UIUtility
Imports GenericCollectionView
Imports System.Globalization.CultureInfo
Imports System.ComponentModel.DataAnnotations
Imports GALLAREX.EntitaRapporto
Imports GALLAREX.Common


Partial Public Class DichiarazioniRedditiAnalitiche


    ''' <summary>
    ''' Classe per rappresentare le colonne dei quadri letti dal file CSV
    ''' Possono essere campo note nel sistema o sconosciute che portano alla creazione della nuova proprietà.
    ''' </summary>
    Class QuadroColumn
        Public Property NomeCampo As String
        ''' <summary>
        ''' The constructor replaces this default, so passing Nothing leaves Mapping as Nothing.
        ''' </summary>
        Public Property Mapping As List(Of MappingValoreContabile) = New List(Of MappingValoreContabile)()

        Public Sub New(ByVal mNomeCampo As String, ByVal mMapping As List(Of MappingValoreContabile))
            Me.NomeCampo = mNomeCampo
            Me.Mapping = mMapping
        End Sub


    End Class

    ''' <summary>
    ''' Classe che rappresenta il mapping tra i valori nel file csv e le colonne nella base dati
    ''' </summary>
    Class MappingValoreContabile
        Public Property TipoDichiarazione As String
        Public Property Anno As String
        Public Property Colonna As String

        Public Sub New(ByVal mTipoDichiarazione As String, ByVal mAnno As String, ByVal mColonna As String)
            Me.TipoDichiarazione = mTipoDichiarazione
            Me.Anno = mAnno
            Me.Colonna = mColonna
        End Sub


    End Class

    ''' <summary>
    ''' Rows to skip for one return type and year.
    ''' </summary>
    Class RigheEscludere
        Public Property TipoDichiarazione As String
        Public Property Anno As String
        ''' <summary>
        ''' The constructor replaces this default, so passing Nothing leaves ElencoRighe as Nothing.
        ''' </summary>
        Public ElencoRighe As List(Of String) = New List(Of String)

        Public Sub New(ByVal mTipoDichiarazione As String, ByVal mAnno As String, ByVal mElencorRighe As List(Of String))
            Me.TipoDichiarazione = mTipoDichiarazione
            Me.Anno = mAnno
            Me.ElencoRighe = mElencorRighe
        End Sub

    End Class

    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    ''' <summary>
    ''' Enumerativo contenente i possibili stati del controllo.
    ''' </summary>
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    '''<summary>
    '''Struttura per conservare i tipi dei dati.
    '''</summary>
    Public Structure TipoDatoValoreContabile
        ''' <summary>
        ''' Enumerativo contenente i possibili tipi di dato numerico intero che compare nella dichiarazione dei redditi.
        ''' </summary>
        Public Const NumericoIntero As String = "A"
        ''' <summary>
        ''' Enumerativo contenente i possibili tipi di dato numerico decimale che compare nella dichiarazione dei redditi.
        ''' </summary>
        Public Const NumericoDecimalePercentuale As String = "B"
        ''' <summary>
        ''' Enumerativo contenente i possibili tipi di dato BasicType.String.
        ''' </summary>
        Public Const Alfanumerico As String = "C"
        ''' <summary>
        ''' Enumerativo contenente i possibili tipi di dato BasicType.Boolean.
        ''' </summary>
        Public Const IndicanteFlag As String = "D"
        Public Const TipoData As String = "E"
        Public Const CodiceFiscale As String = "F"
    End Structure

    '''<summary>
    '''Struttura per conservare i tipi delle dichiarazione che la applicazione è in grado di gestire.
    '''</summary>
    Public Structure TipoDichiarazione
        Public Const UnicoPersoneFisiche As String = "UPF"
        Public Const UnicoSocietaPersone As String = "USP"
        Public Const UnicoSocietaCapitali As String = "USC"
        Public Const Modello730 As String = "730"
        Public Const Modello770 As String = "770"

    End Structure

    Public Structure UtilizzoImmobile
        Public Const AbitazionePrincipale As String = "1"

    End Structure


    ''' <summary>
    ''' One imported return: its header row, accounting details and property list.
    ''' </summary>
    Public Class DichiarazioneInfo
        Public Property TestataDichiarazione As DataRow
        Public Property DettagliContabili As DataTable
        Public Property ElencoImmobili As DataTable
    End Class

    ''' <summary>
    ''' Key kept for each declarant and agent pair, holding the identifier of the last return seen
    ''' for that pair.
    ''' </summary>
    Public Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class
    ''' <summary>
    ''' Keeps, for each declarant and withholding agent pair, only the returns whose telematic
    ''' identifier matches the last return for that pair in list order. The last one in the list is
    ''' therefore treated as the most recent. Every header row needs the columns read below, or the
    ''' DataRow indexer throws.
    ''' </summary>
    Public Shared Sub OttieniRedditiUltimeDichiarazioni(ByVal lst As List(Of DichiarazioneInfo), ByRef rimosseDichiarazioni As Boolean)
        rimosseDichiarazioni = False
        Dim lstUltimeDichiarazioni As New List(Of DatiUltimaDichiarazione)

        For Each rec In lst
            Dim trovato As Boolean = False
            For i = 0 To lstUltimeDichiarazioni.Count - 1
                If lstUltimeDichiarazioni(i).CFSoggetto.ToUpper = rec.TestataDichiarazione("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And lstUltimeDichiarazioni(i).CFSostitutoImposta.ToUpper = rec.TestataDichiarazione("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    ' There is no exit after a match, so each later return overwrites the
                    ' identifier and the last one wins. Example: identifiers T1 then T2 for the
                    ' same pair keep T2, and the T1 return is removed in the next pass.
                    lstUltimeDichiarazioni(i).IdentificativoTelematico = rec.TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString.ToUpper
                    trovato = True
                End If
            Next
            If Not trovato Then
                Dim rr As New DatiUltimaDichiarazione()
                rr.CFSoggetto = rec.TestataDichiarazione("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                rr.IdentificativoTelematico = rec.TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString.Trim.ToUpper
                rr.CFSostitutoImposta = rec.TestataDichiarazione("CodiceFiscaleSostituto").ToString.Trim.ToUpper

                lstUltimeDichiarazioni.Add(rr)
            End If
        Next

        ' Walks backwards so that RemoveAt does not shift the rows still to be visited.
        For i = lst.Count - 1 To 0 Step -1
            Dim trovato As Boolean = False
            For Each jj In lstUltimeDichiarazioni
                If jj.CFSoggetto.Trim.ToUpper = lst(i).TestataDichiarazione("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And jj.IdentificativoTelematico.Trim.ToUpper = lst(i).TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString.Trim.ToUpper And jj.CFSostitutoImposta.Trim.ToUpper = lst(i).TestataDichiarazione("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato = True
                End If
            Next
            If Not trovato Then
                lst.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next

        ' A return with the same identifier and declarant but a different IDDichiarazione counts
        ' as a duplicate. The earlier copy j is removed and the later one i is kept.
        For i = lst.Count - 1 To 0 Step -1
            For j = i - 1 To 0 Step -1
                If lst(i).TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString.Trim.ToUpper = lst(j).TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString.Trim.ToUpper And lst(i).TestataDichiarazione("CodiceFiscaleDichiarante").ToString.Trim.ToUpper = lst(j).TestataDichiarazione("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And lst(i).TestataDichiarazione("IDDichiarazione").ToString <> lst(j).TestataDichiarazione("IDDichiarazione").ToString Then
                    lst.RemoveAt(j)
                    ' Removing j, which is below i, shifts lst(i) down by one, so decrementing i
                    ' keeps it on the same record. Example: with a, b, c where a duplicates c, a
                    ' is dropped and i goes from 2 to 1, still pointing at c.
                    i -= 1
                End If
            Next
        Next
    End Sub

End Class
