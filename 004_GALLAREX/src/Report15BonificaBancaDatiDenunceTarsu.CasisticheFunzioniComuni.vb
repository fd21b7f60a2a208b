' Shared helpers for the report: they build SQL filter clauses from lists of tax codes and read
' registry and street data through DB.ExecQry on ConnessionUtilizzare. OttieniNucleoFamiliare
' reads a taxpayer's family number for a year, passes it to RicercaNucleoFamiliare to load the
' household rows, and turns their ANA_COD_FIS column into a list of codes. A list of that kind is
' what PreparaFiltroCF turns into an OR clause. The enums name the case categories of the two
' elaborations, and the delegates give their progress callbacks a signature.
Imports ComPlusInterface
Imports ComPlusInterface.ComUtility
Imports AccertaTu.Data
Imports Accerta.Data.Business

Imports GALLAREX.Report15BonificaBancaDatiDenunceTarsu.Elaborazione1CasisticaReport
Imports GALLAREX.Report15BonificaBancaDatiDenunceTarsu.Elaborazione2CasisticaReport

Partial Public Class Report15BonificaBancaDatiDenunceTarsu


#Region "DICHIARAZIONI"

    Public Delegate Sub AvanzamentoElaborazione1Delegato()
    Public Delegate Sub AvanzamentoElaborazione2Delegato()

    Public Enum Elaborazione1CasisticaReport
        ImmobiliDenunceDatiMetriciSuperficie0
        ImmobiliDenunceDatiMetriciSuperficieSup80
        ImmobiliDenunceDatiMetriciSuperficieInf80
        ImmobiliSoloDenunceTarsu
        AltreCasistiche
        ImmobiliDenunceDatiMetriciSuperficieUguale80
    End Enum

    Public Enum Elaborazione2CasisticaReport
        SoggettoPresenteUnaVoltaDatiMetrici
        SoggettoPresentePiuVolteDatiMetrici
        SoggettoNonPresenteDatiMetrici
        AltreCasistiche
    End Enum

#End Region


#Region "FUNZIONI COMUNI"

    ''' <summary>
    ''' Blank codes are skipped. Each remaining code adds either an equality test or a LIKE test
    ''' wrapped in % wildcards, followed by " OR ". If no code remains, the result is "(1=0 )",
    ''' which matches no rows, so an empty list never widens a query.
    ''' </summary>
    Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String, Optional ByVal filtroLike As Boolean = False) As String
        PreparaFiltroCF = "("
        Dim almenoUno As Boolean = False
        For i As Integer = 0 To lstCF.Count - 1
            If lstCF(i) <> "" Then
                If filtroLike Then
                    PreparaFiltroCF &= campo & " LIKE " & DB.fStr("%" & lstCF(i) & "%") & " OR "
                Else
                    PreparaFiltroCF &= campo & "=" & DB.fStr(lstCF(i)) & " OR "
                End If

                almenoUno = True
            End If
        Next

        If almenoUno = False Then
            PreparaFiltroCF &= "1=0 "

        Else
            ' This drops the trailing "OR " and keeps the space. For example, "(CF=x OR " becomes
            ' "(CF=x ", and the closing bracket then gives "(CF=x )".
            PreparaFiltroCF = PreparaFiltroCF.Substring(0, PreparaFiltroCF.Length - 3)
        End If

        PreparaFiltroCF &= ")"
    End Function

    ''' <summary>
    ''' lstCF is always replaced with a new list. If no registry row exists for the tax code and
    ''' year, or the family number is blank, the list holds only the taxpayer's own code and
    ''' tblNucleoFamiliare is left as the caller passed it. nucleoFamiliareValido is set True on
    ''' both paths.
    ''' </summary>
    Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean)
        Dim sSQL As String
        Dim tbl As DataTable = Nothing

        lstCF = New List(Of String)

        sSQL = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        sSQL += " FROM     ENT_AnagrafeResidenti "
        sSQL += " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        sSQL += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(sSQL, tbl, ConnessionUtilizzare, Nothing)

        If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            'Non ho o non posso ricavare nucleo familiare
            lstCF.Add(codFiscaleContribuente)

        Else
            'OTTIENI NUCLEO FAMILIARE
            tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0)("ANA_NUM_FAM").ToString, anno)
            ' The household table goes through RimuoviConviventi before its codes are read, so
            ' lstCF reflects the table as it stands after that call.
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

            lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If

        nucleoFamiliareValido = True
    End Sub

    Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim sSQL As String
        Dim tbl As DataTable = Nothing

        'OTTIENI INFORMAZIONI NUCLEO FAMILIARE
        'TUTTI
        sSQL = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR "
        sSQL += " FROM ENT_AnagrafeResidenti "
        sSQL += " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        sSQL += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(sSQL, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' The outputs are cleared first and stay empty unless idstrada is a non-blank number and a row
    ''' is found. The subquery follows the street's fIDStradaUnione, so the data returned belongs to
    ''' the street it points to. The values are trimmed and upper-cased.
    ''' </summary>
    Sub StradarioDatiMetriciOttieniInformazioni(ByVal idstrada As String, ByRef codstradinterno As String, ByRef toponim As String, ByRef denomi As String)
        Dim sSQL As String
        Dim tbl As DataTable = Nothing

        codstradinterno = ""
        toponim = ""
        denomi = ""

        sSQL = "  SELECT * "
        sSQL += " FROM STRD_StradarioDatiMetrici "
        sSQL += " WHERE IDStrada = (SELECT TOP 1 fIDStradaUnione FROM STRD_StradarioDatiMetrici WHERE IDStrada=" & DB.fNum(idstrada) & ")"

        If idstrada.Trim <> "" AndAlso Fn.isLong(idstrada, False) Then
            DB.ExecQry(sSQL, tbl, ConnessionUtilizzare, Nothing)

            If tbl IsNot Nothing AndAlso tbl.Rows.Count > 0 Then
                codstradinterno = tbl.Rows(0)("CodStradaEnte").ToString.Trim.ToUpper
                toponim = tbl.Rows(0)("Specifica").ToString.Trim.ToUpper
                denomi = tbl.Rows(0)("Denominazione").ToString.Trim.ToUpper
            End If
        End If

    End Sub


#End Region


End Class
