' Deletes an imported flow of income-declaration records from the database, and builds the
' fixed-width field layouts used to read each record type for a given tax year. EliminaFlusso
' deletes rows by import ID from the per-record tables, then from their Quadri tables, and finally
' deletes the import row itself. InizializzaTracciato calls one initializer per record type. Each
' initializer empties its layout list and refills it with InfoFieldV2 entries giving name, type,
' start offset and length. The head and tail layouts accept only 2008, 2012, 2013 and 2014; any
' other year throws before any field is added.
Imports GALLAREX.Dichiarazioni.Docs.DichiarazioniRedditiAnalitiche
Imports AO = AccertamentoOggettivo

Partial Public Class DichiarazioniRedditiAnalitiche


#Region "IMPORT"


    ''' <summary>
    ''' Shared, so it needs no instance. Every statement filters on the same import ID passed
    ''' through Dichiarazioni.DB.fNum, so only rows of that one flow are touched.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)
        ' Statements run one at a time in this order. An exception from ExecQry stops the
        ' sequence, and the tables later in the list are left as they were.
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_R0_Testa WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_R9_Coda WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RA_FrontespizioUnicoPF WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RB_FrontespizioUnicoSP WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RC_FrontespizioUnicoSC WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RD_Frontespizio760Bis WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RE_Frontespizio730 WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RF_FrontespizioIVA WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RH_FrontespizioIRAP WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RI_FrontespizioCNM WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RO_Frontespisizio770 WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RP_Dati770 WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RQ_DettagliContabiliIRAP WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RR_DettagliContabiliRedditi WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RT_RecordTotali WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RU_DatiCertificazioneLavoroAutonomo WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RV_DettagliContabiliIVA WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))

        ' A second pass over the Quadri tables of the same record types, keyed on the same
        ' fIDImport column. This list has no Quadri table for the O record.
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RA_FrontespizioUnicoPFQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RB_FrontespizioUnicoSPQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RC_FrontespizioUnicoSCQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RD_Frontespizio760BisQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RE_Frontespizio730Quadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RF_FrontespizioIVAQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RH_FrontespizioIRAPQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RI_FrontespizioCNMQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RP_Dati770Quadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RQ_DettagliContabiliIRAPQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RR_DettagliContabiliRedditiQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RT_RecordTotaliQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RU_DatiCertificazioneLavoroAutonomoQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_RV_DettagliContabiliIVAQuadri WHERE fIDImport=" & Dichiarazioni.DB.fNum(idImport))

        ' The import row itself goes last and is keyed on IDImport rather than fIDImport, so it is
        ' removed only after every row carrying its ID has been deleted.
        Dichiarazioni.DB.ExecQry("DELETE FROM RDA_DichiarazioniRedditiAnaliticheImport WHERE IDImport=" & Dichiarazioni.DB.fNum(idImport))


    End Sub
#End Region


#Region "INIZIALIZZAZIONE TRACCIATI"

    ''' <summary>
    ''' Rebuilds every record layout for one tax year in a fixed order. The head layout runs first
    ''' and throws for an unsupported year, so an invalid year stops here with only the head list
    ''' emptied.
    ''' </summary>
    Public Sub InizializzaTracciato(annoImposta As String)
        InizializzaTracciato_0_Testa(annoImposta)
        InizializzaTracciato_9_Coda(annoImposta)
        InizializzaTracciato_A_FrontespizioUnicoPF(annoImposta)
        InizializzaTracciato_B_FrontespizioUnicoSP(annoImposta)
        InizializzaTracciato_C_FrontespizioUnicoSC(annoImposta)
        InizializzaTracciato_D_Frontespizio760Bis(annoImposta)
        InizializzaTracciato_E_Frontespizio730(annoImposta)
        InizializzaTracciato_F_FrontespizioIVA(annoImposta)
        InizializzaTracciato_H_FrontespizioIRAP(annoImposta)
        InizializzaTracciato_I_FrontespizioCNM(annoImposta)
        InizializzaTracciato_R_DettagliContabiliRedditi(annoImposta)
        InizializzaTracciato_Q_DettagliContabiliIRAP(annoImposta)
        InizializzaTracciato_O_Frontespisizio770(annoImposta)
        InizializzaTracciato_P_Dati770(annoImposta)
        InizializzaTracciato_V_DettagliContabiliIVA(annoImposta)
        InizializzaTracciato_T_RecordTotali(annoImposta)
        InizializzaTracciato_U_DatiCertificazioneLavoroAutonomo(annoImposta)
    End Sub

    ''' <summary>
    ''' Layout of the head record. Offsets are zero-based, and the first four fields are contiguous:
    ''' 0+8=8, 8+3=11, 11+3=14, 14+2=16.
    ''' </summary>
    Public Sub InizializzaTracciato_0_Testa(annoImposta As String)


        ' Clearing first stops repeated calls, for the same year or another one, from appending a
        ' second copy of each field. It also means a rejected year leaves the list empty.
        Tracciato_RECORD_0_Testa.Clear()

        ' Matching is on exact strings, so "2009", "" or " 2013" all fall to Case Else. The four
        ' listed years share one identical layout.
        Select Case annoImposta
            Case "2008", "2012", "2013", "2014"

                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("ProgressivoInternoFornitura", InfoFieldV2.Tipo.Numerico, 11, 3))
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Numerico, 14, 2))
                ' The record-type character sits at the shared INDICE_CARETTERE_ID_TRACCIATO
                ' position, which the tail record also uses, so both layouts read the type from
                ' one index.
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
                ' Apart from the TipoRecord index, no field here covers positions 16 to 30.
                ' DataFornitura fills 31-38 as day, month and four-digit year, and AnnoImposta
                ' fills 39-42.
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("DataFornitura", InfoFieldV2.Tipo.DataGGMMAAAA, 31, 8))
                Tracciato_RECORD_0_Testa.Add(New InfoFieldV2("AnnoImposta", InfoFieldV2.Tipo.Numerico, 39, 4))

            ' Any year not listed raises a plain Exception naming the year, after the list has
            ' already been cleared.
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub

    ''' <summary>
    ''' Layout of the tail record. It repeats the head's seven fields at the same offsets, then adds
    ''' the archive name, the overall total and one counter per record type.
    ''' </summary>
    Public Sub InizializzaTracciato_9_Coda(annoImposta As String)


        Tracciato_RECORD_9_Coda.Clear()

        Select Case annoImposta
            Case "2008", "2012", "2013", "2014"

                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("ProgressivoInternoFornitura", InfoFieldV2.Tipo.Numerico, 11, 3))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Numerico, 14, 2))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("DataFornitura", InfoFieldV2.Tipo.DataGGMMAAAA, 31, 8))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("AnnoImposta", InfoFieldV2.Tipo.Numerico, 39, 4))
                ' The archive name covers 43-61. Positions 62-64 are not mapped before
                ' TotaleRecordForniti at 65-73, and 74-76 are likewise left out before the first
                ' counter.
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("NomeArchivioTrasmessoTelematicamente", InfoFieldV2.Tipo.Alfanumerico, 43, 19))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordForniti", InfoFieldV2.Tipo.Numerico, 65, 9))
                ' The counter offsets follow a 12-character stride. C starts at 101 while B ends at
                ' 97, and the spans after F and after R are skipped. Each offset is written out
                ' on its own.
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordA", InfoFieldV2.Tipo.Numerico, 77, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordB", InfoFieldV2.Tipo.Numerico, 89, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordC", InfoFieldV2.Tipo.Numerico, 101, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordD", InfoFieldV2.Tipo.Numerico, 113, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordE", InfoFieldV2.Tipo.Numerico, 125, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordF", InfoFieldV2.Tipo.Numerico, 137, 9))
                ' Counters are listed in layout order, not letter order: after F come O, H, I, P,
                ' R, then T, Q, V, U. O starts at 161, which is 137 plus two 12-character strides.
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordO", InfoFieldV2.Tipo.Numerico, 161, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordH", InfoFieldV2.Tipo.Numerico, 173, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordI", InfoFieldV2.Tipo.Numerico, 185, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordP", InfoFieldV2.Tipo.Numerico, 197, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordR", InfoFieldV2.Tipo.Numerico, 209, 9))
                ' T starts at 233, which is 209 plus two strides. The last counter, U, ends at
                ' 269+9-1 = 277, the highest position this layout reads.
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordT", InfoFieldV2.Tipo.Numerico, 233, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordQ", InfoFieldV2.Tipo.Numerico, 245, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordV", InfoFieldV2.Tipo.Numerico, 257, 9))
                Tracciato_RECORD_9_Coda.Add(New InfoFieldV2("TotaleRecordU", InfoFieldV2.Tipo.Numerico, 269, 9))

            ' This is the same rejection as in the head record, so both layouts accept exactly the
            ' same four years and fail the same way for any other.
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select

    End Sub


#End Region


End Class
