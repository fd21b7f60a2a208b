' Turns the wide per-import declaration rows into one row per numbered slot, and maps record-type
' characters to their table and field layout. NormalizzaQuadri reads each wide table, where a row
' holds numbered column groups such as QuadroDichiarato01, QuadroDichiarato02 and so on. It copies
' every group into its own row of the matching ...Quadri table, then deletes copied rows whose
' values are all blank. SettaTracciato returns the table name, ID column and InfoFieldV2 layout
' for a one-character record type. RicercaRiepilogoFlussi lists imports joined to their head and
' tail records. NormalizzaQuadri copies only rows already present in the wide tables for the given
' IDImport, so calling it before they are written copies nothing.
Partial Public Class DichiarazioniRedditiAnalitiche

   
    ''' <summary>
    ''' Works through fourteen record families (A, B, C, D, E, F, H, I, P, Q, R, T, U, V) in the
    ''' same two steps. First, one INSERT ... SELECT per slot number unpivots the wide rows of this
    ''' import. Then a DELETE drops the slots that carried no data. Nothing here removes rows from
    ''' an earlier run, so calling it twice for the same IDImport inserts every slot again.
    ''' </summary>
    Public Sub NormalizzaQuadri(IDImport As String)

        ' Reused for every statement; each block rebuilds it from scratch before passing it to
        ' ExecQry.
        Dim Qry As String


        ' One pass per numbered column group. If RA_NUMERO_QUADRI is 0 the loop body never runs,
        ' but the DELETE below still runs.
        For numeroQuadro As Integer = 1 To RA_NUMERO_QUADRI

            ' The INSERT has no column list, so the target table's columns must be, in order, the
            ' parent ID, fIDImport and then the value columns in the order selected here.
            Qry = "  INSERT INTO RDA_RA_FrontespizioUnicoPFQuadri "
            ' PadLeft builds the two-digit suffix: slot 7 gives "07", so the SELECT reads
            ' QuadroDichiarato07, QuadroEffettivo07 and QuadroEffettivoCodiceStato07. PadLeft
            ' never truncates, so a slot of 100 or more would give a three-digit suffix.
            Qry = Qry + " SELECT IDFrontespizioUnicoPF,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RA_FrontespizioUnicoPF"
            ' The value returned by fNum is concatenated straight into the SQL text. Only the wide
            ' rows of this import are copied.
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            ' Each slot is a separate statement. For N slots, a wide row produces N child rows,
            ' all sharing its IDFrontespizioUnicoPF and fIDImport.
            Dichiarazioni.DB.ExecQry(Qry)

        Next
        ' Must follow the loop, because it removes the empty slots the INSERTs just created. A row
        ' is kept if any one of the three columns holds text other than spaces. LTRIM/RTRIM make a
        ' value of only spaces count as blank, like NULL. The statement has no fIDImport
        ' condition, so it applies to every row in the table.
        Qry = "DELETE FROM RDA_RA_FrontespizioUnicoPFQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)

        ' Same unpivot-then-prune pattern for the B family, driven by RB_NUMERO_QUADRI and keyed
        ' by IDFrontespizioUnicoSP.
        For numeroQuadro As Integer = 1 To RB_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RB_FrontespizioUnicoSPQuadri "
            Qry = Qry + " SELECT IDFrontespizioUnicoSP,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RB_FrontespizioUnicoSP"
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RB_FrontespizioUnicoSPQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)

        ' C family: same three columns per slot, keyed by IDFrontespizioUnicoSC.
        For numeroQuadro As Integer = 1 To RC_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RC_FrontespizioUnicoSCQuadri "
            Qry = Qry + " SELECT IDFrontespizioUnicoSC,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RC_FrontespizioUnicoSC"
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next
        Qry = "DELETE FROM RDA_RC_FrontespizioUnicoSCQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)

        ' D family: same three columns per slot, keyed by IDFrontespizio760Bis.
        For numeroQuadro As Integer = 1 To RD_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RD_Frontespizio760BisQuadri "
            Qry = Qry + " SELECT IDFrontespizio760Bis,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RD_Frontespizio760Bis"
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RD_Frontespizio760BisQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' The E family uses a different column group, so its INSERT and DELETE name different
        ' columns from the blocks above.
        For numeroQuadro As Integer = 1 To RE_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RE_Frontespizio730Quadri "
            ' Four columns per slot: QuadroDichiarato, QuadroDichiaratoCodiceStato,
            ' QuadroDichiaratoConiuge and QuadroDichiaratoConiugeCodiceStato. Slot 3, for example,
            ' reads QuadroDichiarato03 through QuadroDichiaratoConiugeCodiceStato03.
            Qry = Qry + " SELECT IDFrontespizio730,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroDichiaratoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroDichiaratoConiuge" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroDichiaratoConiugeCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RE_Frontespizio730 "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        ' The blank test covers all four E columns; a row with only the Coniuge columns filled is
        ' kept.
        Qry = "DELETE FROM RDA_RE_Frontespizio730Quadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroDichiaratoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroDichiaratoCodiceStato))='') AND (QuadroDichiaratoConiuge IS NULL OR RTRIM(LTRIM(QuadroDichiaratoConiuge))='')  AND (QuadroDichiaratoConiugeCodiceStato IS NULL OR RTRIM(LTRIM(QuadroDichiaratoConiugeCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' F family: same three-column group as A, keyed by IDFrontespizioIVA.
        For numeroQuadro As Integer = 1 To RF_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RF_FrontespizioIVAQuadri "
            Qry = Qry + " SELECT IDFrontespizioIVA,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RF_FrontespizioIVA "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RF_FrontespizioIVAQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' The H family reads QuadroCompilato and QuadroCompilatoCodiceStato instead of
        ' QuadroEffettivo and its status column, and its DELETE tests those names.
        For numeroQuadro As Integer = 1 To RH_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RH_FrontespizioIRAPQuadri "
            Qry = Qry + " SELECT IDFrontespizioIRAP,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroCompilato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroCompilatoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RH_FrontespizioIRAP "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RH_FrontespizioIRAPQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroCompilato IS NULL OR RTRIM(LTRIM(QuadroCompilato))='') AND (QuadroCompilatoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroCompilatoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        For numeroQuadro As Integer = 1 To RI_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RI_FrontespizioCNMQuadri "
            Qry = Qry + " SELECT IDFrontespizioCNM,fIDImport,QuadroDichiarato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",QuadroEffettivoCodiceStato" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RI_FrontespizioCNM "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RI_FrontespizioCNMQuadri WHERE (QuadroDichiarato IS NULL OR RTRIM(LTRIM(QuadroDichiarato))='') AND (QuadroEffettivo IS NULL OR RTRIM(LTRIM(QuadroEffettivo))='') AND (QuadroEffettivoCodiceStato IS NULL OR RTRIM(LTRIM(QuadroEffettivoCodiceStato))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' P, Q, R, T, U and V share a six-column group per slot: Quadro, Riga, Colonna, Modulo,
        ' TipoDato and ValoreContabile.
        For numeroQuadro As Integer = 1 To RP_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RP_Dati770Quadri "
            ' Slot 12 reads Quadro12, Riga12, Colonna12, Modulo12, TipoDato12 and
            ' ValoreContabile12 into one child row keyed by IDDati770.
            Qry = Qry + " SELECT IDDati770,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RP_Dati770 "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        ' A six-column row is removed only when all six are NULL or only spaces; a filled
        ' ValoreContabile alone keeps it.
        Qry = "DELETE FROM RDA_RP_Dati770Quadri  WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' Q family: six-column group, keyed by IDDettagliContabiliIRAP.
        For numeroQuadro As Integer = 1 To RQ_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RQ_DettagliContabiliIRAPQuadri "
            Qry = Qry + " SELECT IDDettagliContabiliIRAP,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RQ_DettagliContabiliIRAP "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next
        Qry = "DELETE FROM RDA_RQ_DettagliContabiliIRAPQuadri  WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' R family: six-column group, keyed by IDDettagliContabiliRedditi.
        For numeroQuadro As Integer = 1 To RR_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RR_DettagliContabiliRedditiQuadri "
            Qry = Qry + " SELECT IDDettagliContabiliRedditi,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RR_DettagliContabiliRedditi "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next

        Qry = "DELETE FROM RDA_RR_DettagliContabiliRedditiQuadri WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' T family: six-column group, keyed by IDRecordTotali.
        For numeroQuadro As Integer = 1 To RT_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RT_RecordTotaliQuadri "
            Qry = Qry + " SELECT IDRecordTotali,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RT_RecordTotali "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next
        Qry = "DELETE FROM RDA_RT_RecordTotaliQuadri WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)

        ' U family: six-column group, keyed by IDDatiCertificazioneLavoroAutonomo.
        For numeroQuadro As Integer = 1 To RU_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RU_DatiCertificazioneLavoroAutonomoQuadri "
            Qry = Qry + " SELECT IDDatiCertificazioneLavoroAutonomo,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RU_DatiCertificazioneLavoroAutonomo "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next
        Qry = "DELETE FROM RDA_RU_DatiCertificazioneLavoroAutonomoQuadri WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)
        ' V family, the last block: six-column group, keyed by IDDettagliContabiliIVA. Its DELETE
        ' ends the method.
        For numeroQuadro As Integer = 1 To RV_NUMERO_QUADRI

            Qry = "  INSERT INTO RDA_RV_DettagliContabiliIVAQuadri "
            Qry = Qry + " SELECT IDDettagliContabiliIVA,fIDImport,Quadro" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Riga" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Colonna" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",Modulo" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",TipoDato" + numeroQuadro.ToString.PadLeft(2, "0"c) + ",ValoreContabile" + numeroQuadro.ToString.PadLeft(2, "0"c)
            Qry = Qry + " FROM RDA_RV_DettagliContabiliIVA "
            Qry = Qry + " WHERE fIDImport=" + Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(Qry)

        Next
        Qry = "DELETE FROM RDA_RV_DettagliContabiliIVAQuadri WHERE (Quadro IS NULL OR RTRIM(LTRIM(Quadro))='') AND (Riga IS NULL OR RTRIM(LTRIM(Riga))='') AND (Colonna IS NULL OR RTRIM(LTRIM(Colonna))='') AND (Modulo IS NULL OR RTRIM(LTRIM(Modulo))='') AND (TipoDato IS NULL OR RTRIM(LTRIM(TipoDato))='') AND (ValoreContabile IS NULL OR RTRIM(LTRIM(ValoreContabile))='')"
        Dichiarazioni.DB.ExecQry(Qry)
    End Sub
  
    ''' <summary>
    ''' Resolves a record-type character into three ByRef outputs: the table to write, the name of
    ''' its ID column and the field layout list. Returns True when the character is one of the
    ''' seventeen handled types. Returns False otherwise and leaves all three outputs exactly as the
    ''' caller passed them, so callers must check the result before using them.
    ''' </summary>
    Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoFieldV2), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean
        ' The whole string is compared, so "A" matches but "A " or "AB" fall to Case Else.
        Select Case carIDTracciato

            Case "0"
                nomeTabellaUtilizzare = "RDA_R0_Testa"
                nomeIDTabella = "IDTesta"
                ' Assigns the list reference itself, so the caller's variable and
                ' Tracciato_RECORD_0_Testa refer to the same List; changing the list's contents
                ' through the output changes the shared layout.
                tracciatoUtilizzare = Tracciato_RECORD_0_Testa
            Case "9"
                nomeTabellaUtilizzare = "RDA_R9_Coda"
                nomeIDTabella = "IDCoda"
                tracciatoUtilizzare = Tracciato_RECORD_9_Coda
            Case "A"
                nomeTabellaUtilizzare = "RDA_RA_FrontespizioUnicoPF"
                nomeIDTabella = "IDFrontespizioUnicoPF"
                tracciatoUtilizzare = Tracciato_RECORD_A_FrontespizioUnicoPF
            Case "B"
                nomeTabellaUtilizzare = "RDA_RB_FrontespizioUnicoSP"
                nomeIDTabella = "IDFrontespizioUnicoSP"
                tracciatoUtilizzare = Tracciato_RECORD_B_FrontespizioUnicoSP
            Case "C"
                nomeTabellaUtilizzare = "RDA_RC_FrontespizioUnicoSC"
                nomeIDTabella = "IDFrontespizioUnicoSC"
                tracciatoUtilizzare = Tracciato_RECORD_C_FrontespizioUnicoSC
            Case "D"
                nomeTabellaUtilizzare = "RDA_RD_Frontespizio760Bis"
                nomeIDTabella = "IDFrontespizio760Bis"
                tracciatoUtilizzare = Tracciato_RECORD_D_Frontespizio760Bis
            Case "E"
                nomeTabellaUtilizzare = "RDA_RE_Frontespizio730"
                nomeIDTabella = "IDFrontespizio730"
                tracciatoUtilizzare = Tracciato_RECORD_E_Frontespizio730
            Case "F"
                nomeTabellaUtilizzare = "RDA_RF_FrontespizioIVA"
                nomeIDTabella = "IDFrontespizioIVA"
                tracciatoUtilizzare = Tracciato_RECORD_F_FrontespizioIVA
            Case "H"
                nomeTabellaUtilizzare = "RDA_RH_FrontespizioIRAP"
                nomeIDTabella = "IDFrontespizioIRAP"
                tracciatoUtilizzare = Tracciato_RECORD_H_FrontespizioIRAP
            Case "I"
                nomeTabellaUtilizzare = "RDA_RI_FrontespizioCNM"
                nomeIDTabella = "IDFrontespizioCNM"
                tracciatoUtilizzare = Tracciato_RECORD_I_FrontespizioCNM
            Case "R"
                nomeTabellaUtilizzare = "RDA_RR_DettagliContabiliRedditi"
                nomeIDTabella = "IDDettagliContabiliRedditi"
                tracciatoUtilizzare = Tracciato_RECORD_R_DettagliContabiliRedditi
            Case "Q"
                nomeTabellaUtilizzare = "RDA_RQ_DettagliContabiliIRAP"
                nomeIDTabella = "IDDettagliContabiliIRAP"
                tracciatoUtilizzare = Tracciato_RECORD_Q_DettagliContabiliIRAP
            ' Type O maps to its table and layout here but has no block in NormalizzaQuadri, so
            ' its rows are never unpivoted. The spelling Frontespisizio must match the table and
            ' field names exactly.
            Case "O"
                nomeTabellaUtilizzare = "RDA_RO_Frontespisizio770"
                nomeIDTabella = "IDFrontespisizio770"
                tracciatoUtilizzare = Tracciato_RECORD_O_Frontespisizio770
            Case "P"
                nomeTabellaUtilizzare = "RDA_RP_Dati770"
                nomeIDTabella = "IDDati770"
                tracciatoUtilizzare = Tracciato_RECORD_P_Dati770
            Case "V"
                nomeTabellaUtilizzare = "RDA_RV_DettagliContabiliIVA"
                nomeIDTabella = "IDDettagliContabiliIVA"
                tracciatoUtilizzare = Tracciato_RECORD_V_DettagliContabiliIVA
            Case "T"
                nomeTabellaUtilizzare = "RDA_RT_RecordTotali"
                nomeIDTabella = "IDRecordTotali"
                tracciatoUtilizzare = Tracciato_RECORD_T_RecordTotali
            Case "U"
                nomeTabellaUtilizzare = "RDA_RU_DatiCertificazioneLavoroAutonomo"
                nomeIDTabella = "IDDatiCertificazioneLavoroAutonomo"
                tracciatoUtilizzare = Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo
            ' Any other character, including letters such as G or S and the empty string, ends
            ' here with no output assigned.
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Builds and runs a summary query over the import table. colonneElenco is the select list and
    ''' colonneOrdinamento is an optional ORDER BY list. Both are inserted into the SQL verbatim.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        ' Passed to ExecQry below; the caller receives whatever rows ExecQry leaves in it.
        Dim rs As New DataTable

        Dim qry As String

        ' The caller's column text follows SELECT unchanged. Both joined tables have an fIDImport
        ' column, so a column name present in more than one table must be qualified with its table
        ' name, or the database rejects it as ambiguous.
        qry = "  SELECT " & colonneElenco
        qry += " FROM RDA_DichiarazioniRedditiAnaliticheImport "
        ' LEFT JOINs keep imports that have no head or tail record; their R0 and R9 columns come
        ' back NULL. An import with several head or tail rows appears once per combination.
        qry += "    LEFT JOIN RDA_R0_Testa ON RDA_DichiarazioniRedditiAnaliticheImport.IDImport =  RDA_R0_Testa.fIDImport "
        qry += "    LEFT JOIN RDA_R9_Coda ON RDA_DichiarazioniRedditiAnaliticheImport.IDImport  =  RDA_R9_Coda.fIDImport "
        ' An always-true condition, so further conditions can be appended with AND without
        ' checking whether a WHERE already exists.
        qry += " WHERE 1=1 "

        ' A blank or whitespace-only list adds no ORDER BY, leaving row order to the database. A
        ' Nothing argument throws a NullReferenceException at Trim.
        If colonneOrdinamento.Trim() <> "" Then
            qry += " ORDER BY " & colonneOrdinamento
        End If

        ' Both trailing arguments are passed as Nothing.
        Dichiarazioni.DB.ExecQry(qry, rs, Nothing, Nothing)

        ' Returns the table even when the query yields no rows; the caller sees an empty DataTable
        ' rather than Nothing.
        Return rs
    End Function
End Class
