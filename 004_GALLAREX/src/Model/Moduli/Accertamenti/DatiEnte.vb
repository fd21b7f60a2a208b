' Maps one row of the accertamenti_datiente table onto typed properties through ORM attributes,
' and offers a search that reads the same table. Cerca builds a SELECT text by concatenation, adds
' an ID filter and an ORDER BY only when they are given, runs it through Dichiarazioni.DB.ExecQry
' and returns the resulting DataTable.
Imports Orm.Data

Namespace Model.Moduli.Accertamenti

<OrmTableDefinition("accertamenti_datiente")>
Public Class DatiEnte
  Inherits OrmTable

  ''' <summary>
  ''' Each of the three optional arguments is passed unchanged to the base constructor and defaults
  ''' to Nothing.
  ''' </summary>
  Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
    MyBase.New(db, dbConn, dbTrans)
  End Sub

#Region "Colonne di AccertamentiDatiEnte"

  ''' <summary>
  ''' This is the only column whose third attribute argument is True, and its property is nullable.
  ''' </summary>
  <OrmColumnDefinition("IDConfigurazioneDatiEnte", GetType(Integer), True)> _
  Public Property IDConfigurazioneDatiEnte As Integer? 'As Int32

  <OrmColumnDefinition("NomeComune", GetType(String), False)> _
  Public Property NomeComune As String

  <OrmColumnDefinition("Provincia", GetType(String), False)> _
  Public Property Provincia As String

  <OrmColumnDefinition("Ripartizione", GetType(String), False)> _
  Public Property Ripartizione As String

  <OrmColumnDefinition("Indirizzo", GetType(String), False)> _
  Public Property Indirizzo As String

  <OrmColumnDefinition("Recapiti", GetType(String), False)> _
  Public Property Recapiti As String

  <OrmColumnDefinition("PeriodiRicevimento", GetType(String), False)> _
  Public Property PeriodiRicevimento As String

#End Region

  ''' <summary>
  ''' colonneElenco and colonneOrdinamento go into the SQL text exactly as given, so they must be
  ''' valid column lists. The filter must not be Nothing, because Trim is called on it.
  ''' </summary>
  Function Cerca(ByVal colonneElenco As String,
                 ByVal colonneOrdinamento As String,
                 ByVal filtroIDConfigurazioneDatiEnte As String) As DataTable

    Dim qry As String
    '=============================================================================
    '
    '=============================================================================
    Dim dt As DataTable = Nothing
    '=============================================================================
    '
    '=============================================================================
    qry = "  SELECT " & colonneElenco
    qry = qry & " FROM accertamenti_datiente "
    ' "WHERE 1=1" lets each optional filter be added as " AND ..." without checking whether an
    ' earlier condition exists.
    qry = qry & " WHERE 1=1 "
    '======================================================================
    '
    '======================================================================
    If filtroIDConfigurazioneDatiEnte.Trim <> "" Then
      ' For example, filter "5" with ordering "NomeComune" produces "... WHERE 1=1  AND
      ' IDConfigurazioneDatiEnte=" followed by fNum's result, then " ORDER BY NomeComune".
      qry = qry & " AND IDConfigurazioneDatiEnte=" & Dichiarazioni.DB.fNum(filtroIDConfigurazioneDatiEnte)
    End If
    '======================================================================
    '
    '======================================================================
    If colonneOrdinamento <> "" Then
      qry = qry & " ORDER BY " & colonneOrdinamento
    End If
    ' dt starts as Nothing and is returned as ExecQry leaves it.
    Dichiarazioni.DB.ExecQry(qry, dt, Nothing, Nothing)
    Return dt
  End Function


End Class
End Namespace
