' Builds in memory the fixed-width field layouts that the class keeps in its record lists. A
' dispatcher picks the IRAP accounting-detail layout from the tax-year string. It fills
' Tracciato_RECORD_Q_DettagliContabiliIRAP through a year-specific helper and throws when no year
' matches. A second method appends the 2008 frontispiece layout of record O to
' Tracciato_RECORD_O_Frontespisizio770 as InfoFieldV2 entries. Each entry gives a name, a type, a
' zero-based start, a width and a fifth flag. The two methods share only those class-level lists,
' and the record-O method leaves clearing to its caller.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Fills Tracciato_RECORD_Q_DettagliContabiliIRAP with the IRAP accounting-detail layout for
    ''' the given tax year, replacing whatever it held.
    ''' </summary>
    Public Sub InizializzaTracciato_Q_DettagliContabiliIRAP(ByVal annoImposta As String)
        ' The list is emptied before the year is checked, so an unsupported year throws with the
        ' list left empty rather than still holding the previous layout.
        Tracciato_RECORD_Q_DettagliContabiliIRAP.Clear()
        ' The match is on the exact string, so a year with surrounding spaces or in any other
        ' format falls through to Case Else.
        Select Case annoImposta
            ' Only the exact string "2008" reaches the 2008 helper. Years 2009 to 2011 appear in
            ' no case, so passing "2010" ends in Case Else with the message "Anno imposta 2010 non
            ' gestito" and an empty list.
            Case "2008"
                ' The helper runs after the Clear above, so what it adds becomes the whole content
                ' of the IRAP list. Calling the dispatcher twice for the same year replaces the
                ' earlier entries instead of adding to them, unlike the record-O method below.
                InizializzaTracciato_Q_DettagliContabiliIRAP2008()
            ' Tax years 2012, 2013 and 2014 share one layout; a later year with the same layout
            ' only needs to be added to this case.
            Case "2012", "2013", "2014"
                ' The order matches the 2008 branch: the list is already empty, so "2013" yields
                ' only the entries the 2012 helper adds, with nothing left over from an earlier
                ' year.
                InizializzaTracciato_Q_DettagliContabiliIRAP2012()
            ' The thrown type is the base Exception, so a caller cannot tell this case apart from
            ' other failures by type and must catch Exception or inspect the message. No default
            ' layout is loaded.
            Case Else
                ' Any year not listed above ends here, including an empty value, which adds
                ' nothing to the message text.
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub

    ''' <summary>
    ''' Unlike the IRAP initializer, this method does not clear the list, so each call appends
    ''' another full set of fields; the caller has to clear it first if the layout is built again.
    ''' </summary>
    Public Sub InizializzaTracciato_O_Frontespisizio7702008()
        ' Offsets are zero-based: the first field starts at 0, and a field usually starts where
        ' the previous one ends, e.g. 0 + 8 = 8 for ProgressivoFornitura. Entries are added in
        ' ascending offset order, and the last one ends at 1318 + 16 = 1334.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ProgressivoFornitura covers characters 8 to 10 and is typed Numerico, unlike the
        ' Alfanumerico TipoModello, which takes the single character at 11.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The start comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal. Its neighbours
        ' pin it to 21: ProgressivoDichiarazione ends at 12 + 9 = 21 and
        ' ProgressivoInternoDichiarazione starts at 22, so this one character must stay at that
        ' spot.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoInternoDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleDichiarante spans 55 to 70 (16 characters) and passes True as its fifth
        ' argument. The later CodiceFiscaleDichiarante2 at 661 is a separate entry with False, so
        ' edit the two independently.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 72, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Offsets 73 and 74 lie between FlagValidazioneCodiceFiscale (72, length 1) and this field
        ' and belong to no field; starting this field at 73 would shift its value by two
        ' characters.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, 75, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Cognome (83, 24 characters), Nome (107, 20) and Denominazione (127, 60) are three
        ' independent entries laid end to end. Together they reach 187, where the one-character
        ' FlagPersonaFisica sits.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 83, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 107, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 127, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisica", InfoFieldV2.Tipo.Alfanumerico, 187, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 188, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 228, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The date fields take RE_NUMERO_QUADRI as their length, not a literal, so they all change
        ' together with that constant.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 230, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sesso starts at 240, ten characters after DataNascita at 230, so the layout stays
        ' contiguous only while RE_NUMERO_QUADRI works out to 10. Every other date entry here is
        ' also followed by a start exactly ten higher, except DataCessazioneAttivita, which has a
        ' gap after it.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 240, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 241, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 281, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 283, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 287, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CapDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 322, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PrevidenzaComplementare", InfoFieldV2.Tipo.Alfanumerico, 327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CategorieParticolari", InfoFieldV2.Tipo.Alfanumerico, 328, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali", InfoFieldV2.Tipo.Alfanumerico, 330, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataPrimaOccupazione occupies 331 to 340. The 2012 method gives the same slot the name
        ' DataIscrizioneFondo, so these ten characters carry a different field name depending on
        ' which method filled the list.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataPrimaOccupazione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 331, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three address groups follow, with the suffixes 0101, 3112 and 0101P. The 0101 and 0101P
        ' groups each end with a four-character CodiceCatastale entry, but the 3112 group has
        ' none, so it runs 387 + 40 + 2 = 429, straight into ComuneDomicilioFiscale0101P.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 341, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 381, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 383, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 387, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale3112", InfoFieldV2.Tipo.Alfanumerico, 427, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 429, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 469, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 471, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceSede (475 to 477) is followed directly by MeseAnnoVariazioneSede at 478 here. The
        ' 2012 method inserts a three-character CodiceStatoEstero at 478, which is why its starts
        ' from that point up to DataCessazioneAttivita are three higher than these.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceSede", InfoFieldV2.Tipo.Alfanumerico, 475, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The MeseAnno entries are six-character Alfanumerico fields, not DataAAAA_MM_GG, so their
        ' width is a literal. A change to RE_NUMERO_QUADRI leaves them as they are.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVariazioneSede", InfoFieldV2.Tipo.Alfanumerico, 478, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSede", InfoFieldV2.Tipo.Alfanumerico, 484, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSede", InfoFieldV2.Tipo.Alfanumerico, 524, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSede", InfoFieldV2.Tipo.Alfanumerico, 526, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSede", InfoFieldV2.Tipo.Alfanumerico, 561, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVAriazioneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 566, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 572, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilio", InfoFieldV2.Tipo.Alfanumerico, 612, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilio", InfoFieldV2.Tipo.Alfanumerico, 614, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilio", InfoFieldV2.Tipo.Alfanumerico, 649, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Seven consecutive one-character entries fill 654 to 660, from
        ' FlagCasellaDichiarazioneIntegrativa through StatoDichiarazione36T.
        ' CodiceFiscaleDichiarante2 starts at 661, right after the last of them.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 654, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaTermini", InfoFieldV2.Tipo.Alfanumerico, 655, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaIntegrativaParziale", InfoFieldV2.Tipo.Alfanumerico, 656, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali2", InfoFieldV2.Tipo.Alfanumerico, 657, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 658, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazion36B", InfoFieldV2.Tipo.Alfanumerico, 659, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 660, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field passes False as the fifth argument, as do PartitaIVA,
        ' CodiceFiscaleDicasteroAppartenenza, CodiceFiscaleRappresentante,
        ' CodiceIdentificazioneFiscaleEstero and CodiceFiscalePercettoreAnagrafe; every other
        ' field passes True. Keep the value when an entry is copied.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 661, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness and validation flags at 677 and 678 sit right after the 16 characters of
        ' CodiceFiscaleDichiarante2 (661 + 16 = 677). They keep True as the fifth argument,
        ' although the code they follow has False.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 677, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 678, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 679, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 703, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DenominazioneDichiarante", InfoFieldV2.Tipo.Alfanumerico, 723, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagPersonaFisicaGiuridica at 783 closes the block that began with CognomeDichiarante at
        ' 679: widths of 24 + 20 + 60 bring 679 to 783.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisicaGiuridica", InfoFieldV2.Tipo.Alfanumerico, 783, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceAttivita takes six Alfanumerico characters, 784 to 789, followed by one flag at
        ' 790 and the date from 791.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 784, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 790, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Like the other dates, this one is typed DataAAAA_MM_GG with the width RE_NUMERO_QUADRI.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 791, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataCessazioneAttivita ends at 791 + 10 = 801, so offsets 801 to 803 belong to no field
        ' before the VAT number.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 804, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCodificaCodiceAttivita starts at 815 = 804 + 11, right after PartitaIVA. From
        ' PartitaIVA up to DataAperturaFallimento, every start here equals the one in the 2012
        ' method.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 815, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 816, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 856, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' PersonaFisicaComuneNascita, PersonaFisicaProvinciaNascita, PersonaFisicaDataNascita and
        ' PersonaFisicaSesso repeat the widths of the earlier birth entries: 40, 2, ten for the
        ' date, then 1. Here they run from 816 to 868, under names separate from ComuneNascita and
        ' the others at 188.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaDataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 858, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaSesso", InfoFieldV2.Tipo.Alfanumerico, 868, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The Attuale address group keeps the usual order and widths, 40 + 2 + 4 + 35 + 5 = 86
        ' characters, taking 869 to 954 before its date at 955.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 869, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 909, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 911, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 915, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 950, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataDomicilioFiscaleAttuale ends at 955 + 10 = 965, exactly where
        ' MeseAnnoDecorrenzaSedeLegale starts, so a wider date would overlap it.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataDomicilioFiscaleAttuale", InfoFieldV2.Tipo.DataAAAA_MM_GG, 955, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 965, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The SedeLegale group repeats the same 86-character shape, 971 to 1056. It comes after
        ' the six-character MeseAnnoDecorrenzaSedeLegale at 965.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 971, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1013, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1017, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1052, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Another six-character MeseAnno field at 1057 opens the last address group. That group
        ' again spans 86 characters, 1063 to 1148, ending where CasellaStato starts at 1149.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1057, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1063, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1103, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1105, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1109, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1144, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CasellaStato, CasellaNaturaGiuridica and CasellaSituazione are read as Numerico over 1,
        ' 2 and 1 characters, ending at 1152 + 1 = 1153, where CodiceFiscaleDicasteroAppartenenza
        ' starts.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaStato", InfoFieldV2.Tipo.Numerico, 1149, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CasellaNaturaGiuridica is the only two-character Casella entry, taking 1150 and 1151.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1150, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1152, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleDicasteroAppartenenza is 11 characters wide, not 16 like
        ' CodiceFiscaleDichiarante and CodiceFiscaleRappresentante.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDicasteroAppartenenza", InfoFieldV2.Tipo.Alfanumerico, 1153, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleDicasteroAppartenenza ends at 1153 + 11 = 1164, so offsets 1164 to 1168
        ' belong to no field before this one.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1169, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The flags at 1185 and 1186 follow the 16-character CodiceFiscaleRappresentante (1169 +
        ' 16 = 1185). Next comes CodiceCaricaRappresentante, a two-character Numerico at 1187.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1185, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1187, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataCaricaRappresentante and DataAperturaFallimento are back-to-back dates at 1189 and
        ' 1199, ten characters apart, so RedazioneDichiarazione lands on 1209.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1189, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataAperturaFallimento", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1199, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' RedazioneDichiarazione sits at 1209 here. The 2012 method puts a 16-character
        ' CodiceFiscaleContribuenteIncapace there, so every start from this point to the end of
        ' that method is 16 higher, e.g. Erede at 1235 here and 1251 there.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("RedazioneDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1209, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two eight-character Numerico counters cover 1210 to 1217 and 1218 to 1225. They precede
        ' the one-character PresenzaModello770Ordinario at 1226.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroDipendente", InfoFieldV2.Tipo.Numerico, 1210, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroAutonomo", InfoFieldV2.Tipo.Numerico, 1218, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PresenzaModello770Ordinario", InfoFieldV2.Tipo.Alfanumerico, 1226, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This percentage is read as Alfanumerico over 6 characters, so any numeric handling
        ' happens after the field is read, not here.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercentualeDetrazioneSpettanteFamiglieNumerose", InfoFieldV2.Tipo.Alfanumerico, 1227, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceRegione (two characters at 1233) and Erede (one at 1235) come next. After them is
        ' the 20-character CodiceIdentificazioneFiscaleEstero, the widest of the entries passing
        ' False.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 1233, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Erede", InfoFieldV2.Tipo.Alfanumerico, 1235, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 1236, 20, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' LocalitaResidenzaEstera takes 24 characters and IndirizzoResidenzaEstera 35, together
        ' covering 1256 to 1314.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1256, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1280, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' In this layout CodiceStatoEstero sits near the end, at 1315 to 1317. The 2012 method
        ' uses that name for a field at 478 and calls its field at the end
        ' PercipientiCodiceStatoEstero, so the same name points to different characters depending
        ' on which method built the list.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 1315, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscalePercettoreAnagrafe is the last entry, 1318 to 1333. Counting the unassigned
        ' ranges 73 to 74, 801 to 803 and 1164 to 1168, ten characters between 0 and 1333 belong
        ' to no field.
        Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscalePercettoreAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1318, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub

End Class
