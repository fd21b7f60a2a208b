' Looks up tax declarations in the ENT_TARSU tables, either by a list of tax or VAT codes or by a
' cadastral parcel. Every query is built as SQL text and run on Dichiarazioni.DB. Outside
' Enterprise configuration, each function returns Nothing or False without touching the database.
' The subject filter comes from DBGallarex.InFilter and the value formatting from DB.
Imports System.Data.Common
Imports System.Text

Public Class Tarsu
    ''' <summary>
    ''' Ritorna tutti i dettagli delle denunce del database TARES
    ''' </summary>
    ''' <param name="elencoSog">Catlista dei codici fiscali o Partite iva</param>
    ''' <param name="conn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DettaglioBancaDati(elencoSog As List(Of String), conn As DbConnection) As DataTable
        ' Callers must handle Nothing, which is returned when the Enterprise tables are not in
        ' use.
        If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then Return Nothing

        Dim qry As String = String.Empty
        Dim dtTares As DataTable = Nothing
        ' The same code list is matched against both the tax-code column and the VAT column with
        ' an OR, so either kind of identifier finds the subject. WHERE 1=1 lets the AND clause
        ' follow without a special case.
        qry = "  SELECT ENT_TARSUDenunce.CodiceContribuenteTARSU,ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome,DescrizioneVia,NumeroCivico,ENT_TARSUDenunce.NumeroDenuncia," &
              Dichiarazioni.DB.fDateR("DataDenuncia") & " FDataDenuncia," & Dichiarazioni.DB.fDateR("DataFineDenuncia") & " FDataFineDenuncia,DescrizioneEsenzioneRiduzione,ENT_TARSUDenunce.NumeroOccupanti " & vbCrLf &
              "                     FROM ENT_TARSUDenunce " & vbCrLf &
              "                        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUAnagraficheContribuenti.CodiceContribuente    " & vbCrLf &
              "                     WHERE 1=1 " & vbCrLf &
              "                                AND (" & Dichiarazioni.DBGallarex.InFilter(elencoSog, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale", False, False) & "  OR " & Dichiarazioni.DBGallarex.InFilter(elencoSog, "ENT_TARSUAnagraficheContribuenti.PartitaIVA", False, False) & ")" & vbCrLf &
              "                     ORDER BY ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUAnagraficheContribuenti.CodiceFiscale "
        ' The query runs on DB. Under Enterprise, DB has the same SQL Server settings as DBGallarex,
        ' whose InFilter built the condition.
        Dichiarazioni.DB.ExecQry(qry, dtTares, Nothing, Nothing)
        ' This relies on ExecQry assigning dtTares, since it starts as Nothing.
        Return dtTares
    End Function

    ''' <summary>
    ''' Ritorna se il codice fiscale è presente in destra
    ''' </summary>
    ''' <param name="elencoSog"></param>
    ''' <param name="conn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PresenzaBancaDati(elencoSog As List(Of String), conn As DbConnection) As Boolean
        If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then Return False

        Dim qry As String = String.Empty
        Dim dtTares As DataTable = Nothing
        ' Uses the same join and filter as DettaglioBancaDati but fetches one column, since only
        ' whether rows exist matters.
        qry = "  SELECT ENT_TARSUDenunce.NumeroDenuncia " & vbCrLf &
              "                     FROM ENT_TARSUDenunce " & vbCrLf &
              "                        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUAnagraficheContribuenti.CodiceContribuente    " & vbCrLf &
              "                     WHERE 1=1 " & vbCrLf &
              "                                AND (" & Dichiarazioni.DBGallarex.InFilter(elencoSog, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale", False, False) & "  OR " & Dichiarazioni.DBGallarex.InFilter(elencoSog, "ENT_TARSUAnagraficheContribuenti.PartitaIVA", False, False) & ")"
        Dichiarazioni.DB.ExecQry(qry, dtTares, Nothing, Nothing)
        ' True when at least one declaration matches any of the listed codes.
        Return dtTares.Rows().Count > 0
    End Function

    ''' <summary>
    ''' Ricerca nella banca dati tares immobili e ritorna se presente
    ''' </summary>
    ''' <param name="Sezione"></param>
    ''' <param name="Foglio"></param>
    ''' <param name="Numero"></param>
    ''' <param name="Subalterno"></param>
    ''' <param name="conn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PresenzaBancaDati(ByVal Sezione As String, ByVal Foglio As String, ByVal Numero As String, ByVal Subalterno As String, conn As DbConnection) As Boolean
        If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then Return False

        Dim qry As New StringBuilder

        Dim dt As DataTable = Nothing
        qry.AppendLine("SELECT NumeroDichiarazione ")
        qry.AppendLine(" FROM ENT_TARSUOggetti ")
        qry.AppendLine(" WHERE 1=1 ")
        ' Sheet and parcel number are always required. Leading spaces keep each appended clause
        ' separate from the previous token.
        qry.AppendFormat(" AND FoglioCatastale = {0}", Dichiarazioni.DB.fStr(Foglio))
        qry.AppendFormat(" AND NumeroMappaleCatastale = {0}", Dichiarazioni.DB.fStr(Numero))
        ' Section and sub-unit are added only when they are non-blank. With both blank, any
        ' declaration on that sheet and parcel counts as present.
        If (Not String.IsNullOrEmpty(Sezione) AndAlso Sezione.Trim.Length > 0) Then qry.AppendFormat(" AND SezioneCatastale = {0}", Dichiarazioni.DB.fStr(Sezione))
        If (Not String.IsNullOrEmpty(Subalterno) AndAlso Subalterno.Trim.Length > 0) Then qry.AppendFormat(" AND SubalternoCatastale = {0}", Dichiarazioni.DB.fStr(Subalterno))

        Dichiarazioni.DB.ExecQry(qry.ToString, dt, Nothing, Nothing)
        Return dt.Rows.Count > 0
    End Function
End Class
