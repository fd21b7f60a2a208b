' Builds the fixed-width layout of the P record for the 770 data by appending InfoFieldV2
' descriptors (name, type, zero-based start offset, length, flag) to Tracciato_RECORD_P_Dati770. A
' fixed header covers offsets 0 to 82. After it come RP_NUMERO_QUADRI repeated 32-character
' blocks. Each of the six loops walks one kind of field across every block, so the list holds all
' Quadro entries, then all Riga entries and so on, not file position order.
Partial Public Class DichiarazioniRedditiAnalitiche


    Public Sub InizializzaTracciato_P_Dati7702008()

        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' The other header offsets each equal the previous start plus its length.
        ' ProgressivoDichiarazione ends at 12 + 9 = 21 and the next field starts at 22, leaving
        ' one character for this constant-positioned field.
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 72, 1, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 73, 2, True))
        Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, 75, 8, True))


        ' The repeated blocks begin right after ProgressivoComunicazione (75 + 8 = 83).
        Dim PosizioneABS As Integer = 83

        Dim Quadro As Integer = 0
        For I As Integer = 1 To RP_NUMERO_QUADRI
            Quadro += 1

            ' Block n starts at 83 + 32 × (n − 1); for n = 2 that is 115. Names are padded to two
            ' digits, as in Quadro01.
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("Quadro" & Quadro.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Alfanumerico, PosizioneABS, 2, True))

            PosizioneABS += 32
        Next


        ' Each later loop restarts at 83 plus the lengths of the fields before it in the block:
        ' Quadro 2 gives 85, then Riga 3 gives 88, Colonna 3 gives 91, Modulo 5 gives 96, and
        ' TipoDato 1 gives 97.
        PosizioneABS = 85
        Dim Numero_Riga As Integer = 0

        For I As Integer = 1 To RP_NUMERO_QUADRI

            Numero_Riga += 1
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("Riga" & Numero_Riga.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Alfanumerico, PosizioneABS, 3, True))

            PosizioneABS += 32
        Next


        PosizioneABS = 88
        Dim Numero_Colonna As Integer = 0

        For I As Integer = 1 To RP_NUMERO_QUADRI

            Numero_Colonna += 1
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("Colonna" & Numero_Colonna.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Alfanumerico, PosizioneABS, 3, True))

            PosizioneABS += 32
        Next

        PosizioneABS = 91
        Dim Numero_Modul As Integer = 0

        For I As Integer = 1 To RP_NUMERO_QUADRI

            Numero_Modul += 1
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("Modulo" & Numero_Modul.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Numerico, PosizioneABS, 5, True))

            PosizioneABS += 32
        Next


        PosizioneABS = 96
        Dim TipoDato As Integer = 0

        For I As Integer = 1 To RP_NUMERO_QUADRI

            TipoDato += 1
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("TipoDato" & TipoDato.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Alfanumerico, PosizioneABS, 1, True, Nothing, "", Nothing, "", True))

            PosizioneABS += 32
        Next


        ' ValoreContabile closes the block: 2 + 3 + 3 + 5 + 1 + 18 = 32, which is the step every
        ' loop uses. Changing any length means changing that step and the later start offsets. In
        ' block 2 this field spans 129 to 146.
        PosizioneABS = 97

        Dim Numero_Valore As Integer = 0
        For I As Integer = 1 To RP_NUMERO_QUADRI

            Numero_Valore += 1
            Tracciato_RECORD_P_Dati770.Add(New InfoFieldV2("ValoreContabile" & Numero_Valore.ToString.PadLeft(2, "0"c), InfoFieldV2.Tipo.Alfanumerico, PosizioneABS, 18, True))

            PosizioneABS += 32
        Next


    End Sub

End Class
