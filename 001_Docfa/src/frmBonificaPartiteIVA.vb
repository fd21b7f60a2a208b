' When the form loads, a background worker left-pads short tax codes to eleven digits. It does
' this first in Intestati with one UPDATE, then row by row in the comma-separated
' CFIntestatariAggregati lists of DatiGenerali, and finally sets Stato to 0 on every
' Sincronizzazione row. Progress goes to the UI thread per row, and the form refuses to close
' until the worker completes, after which it closes itself.
Imports System.ComponentModel
Imports Dichiarazioni

Public Class frmBonificaPartiteIVA

    ''' <summary>
    ''' Stays False until the worker completes, so FormClosing cancels any close attempt during the
    ''' run.
    ''' </summary>
    Private puoChiudere As Boolean = False
    Private Sub frmBonificaPartiteIVA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try

            Dim dt As DataTable = Nothing
            Dim qry As String
            Dim cn As Common.DbConnection = DB.GetNewConnection
            qry = "  UPDATE Intestati SET CodiceFiscale=Format(CodiceFiscale,'00000000000') "
            ' Blank codes are excluded so they are not turned into eleven zeros.
            qry += " WHERE LEN(CodiceFiscale)<11 AND LTRIM(RTRIM(CodiceFiscale))<>''  "
            DB.ExecQry(qry, cn, Nothing)

            qry = " SELECT IDDatiGenerali,CFIntestatariAggregati FROM DatiGenerali WHERE LTRIM(RTRIM(CFIntestatariAggregati))<>''"
            DB.ExecQry(qry, dt, cn, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1
                AggiornaProgress(i + 1, dt.Rows.Count)
                ' Example: "123,,45678901234" becomes "00000000123,,45678901234"; empty entries
                ' keep their place, and codes of eleven or more characters are unchanged.
                Dim vect() As String = dt.Rows(i).Item("CFIntestatariAggregati").ToString.Split(","c)
                Dim nuovaStringa As String = ""
                For n As Integer = 0 To vect.Length - 1
                    If vect(n).Trim <> "" Then
                        nuovaStringa += vect(n).PadLeft(11, "0"c)
                    End If
                    If n <> vect.Length - 1 Then
                        nuovaStringa += ","
                    End If
                Next

                DB.ExecQry("UPDATE DatiGenerali SET CFIntestatariAggregati=" + DB.fStr(nuovaStringa) + " " + _
                           "WHERE IDDatiGenerali=" + DB.fNum(dt.Rows(i).Item("IDDatiGenerali").ToString), cn, Nothing)
            Next

            DB.ExecQry("UPDATE Sincronizzazione SET Stato=0")

            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Delegate Sub AggiornaProgressDelegato(ByVal corrente As Integer, ByVal max As Integer)
    Public Sub AggiornaProgress(ByVal corrente As Integer, ByVal max As Integer)
        If Me.InvokeRequired Then
            ' Invoke blocks the worker until the UI thread has applied the update.
            Invoke(New AggiornaProgressDelegato(AddressOf AggiornaProgress), corrente, max)
            Return
        End If

        ' Maximum is set before Value so Value never exceeds the range.
        pbarAvanzamento.Maximum = max
        pbarAvanzamento.Value = corrente
        lblStatoAvanzamento.Text = " Analisi dichiarazione " & corrente.ToString & " di " & max.ToString

    End Sub


    Private Sub frmBonificaPartiteIVA_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not puoChiudere Then
            e.Cancel = True
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Set before Close so FormClosing allows it; this also runs after a caught error.
        puoChiudere = True
        Me.Close()
    End Sub

End Class
