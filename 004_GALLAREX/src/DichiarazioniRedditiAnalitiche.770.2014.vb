' Loads the fixed-width layout of the 770 front-page record for a chosen tax year, and defines the
' 2014 layout here. The year dispatcher is the entry point. It empties the shared class list
' Tracciato_RECORD_O_Frontespisizio770 and then hands off to a single year builder, so that list
' is the only state the two methods share. The 2014 builder maps characters 0 to 1350 of a record
' line in ascending start order. TipoRecord is the one entry whose start comes from a constant
' rather than a literal. Besides 2014, the dispatcher accepts 2008, 2012 and 2013 and fills the
' same list from the matching builder.
Option Explicit On

Imports System.IO
Imports Orm
Imports OrmUtility
Imports System.Windows.Forms
Imports FunctionLibrary

Partial Public Class DichiarazioniRedditiAnalitiche


#Region "Costanti posizione caratteri sui file"

#Region "Costanti Record_R"
   '*** Costanti Record_R

#End Region
#End Region

#Region "Schema record modelli 770"

   ''' <summary>
   ''' Appends the 2014 front-page fields without clearing first. A direct call on a filled list
   ''' duplicates every field, so callers should go through
   ''' InizializzaTracciato_O_Frontespisizio770. Each entry gives a name, a type, a zero-based start
   ''' offset, a length and a flag.
   ''' </summary>
   Public Sub InizializzaTracciato_O_Frontespisizio7702014()
      ' Offsets are absolute, not computed from the previous entry. Inserting, removing or
      ' resizing a field never shifts the others, so each start must be checked by hand against
      ' the layout.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
      ' Three numeric characters at 8 to 10. TipoModello takes 11 and ProgressivoDichiarazione
      ' takes 12 to 20, so the first 21 characters run without a gap.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
      ' The constant decides where this one-character field sits. ProgressivoDichiarazione ends at
      ' 20 and the next field starts at 22, so 21 is the only start that leaves both neighbours
      ' untouched.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoInternoDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
      ' Twenty-five characters at 30 to 54, so CodiceFiscaleDichiarante follows at 30 + 25 = 55.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
      ' Sixteen characters at 55 to 70, passed True as its flag. Later tax codes, such as
      ' CodiceFiscaleDichiarante2 at 664, are passed False. When copying an entry, keep the flag
      ' of the field it describes, because its effect is defined in InfoFieldV2.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 72, 1, True))
      ' Offsets 73 and 74 are not covered by any field. FlagValidazioneCodiceFiscale ends at 72
      ' and this field starts at 75.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProgressivoComunicazione", InfoFieldV2.Tipo.Numerico, 75, 8, True))
      ' Surname takes 24 characters (83 to 106), name 20 (107 to 126) and company name 60 (127 to
      ' 186). They sit back to back, and FlagPersonaFisica closes the group at 187.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 83, 24, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 107, 20, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 127, 60, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisica", InfoFieldV2.Tipo.Alfanumerico, 187, 1, True))
      ' The birth comune takes 40 characters at 188 to 227 and its province 2 at 228 and 229, so
      ' the birth date starts right after, at 230.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 188, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 228, 2, True))
      ' Date width comes from RE_NUMERO_QUADRI, so this field spans 230 through 239 and Sesso
      ' follows at 240.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 230, RE_NUMERO_QUADRI, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 240, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 241, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 281, 2, True))
      ' A four-character code at 283 to 286 sits between the two-character province (281 and 282)
      ' and the 35-character address at 287, which ends at 321.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 283, 4, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 287, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CapDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 322, 5, True))
      ' Offset 327 is skipped. CapDomicilioFiscale covers 322 through 326.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CategorieParticolari", InfoFieldV2.Tipo.Alfanumerico, 328, 2, True))
      ' EventiEccezionali at 330 and CasiEsclusionePrecompilata at 331 are single boxes.
      ' EventiEccezionali2 at 660 is a separate one-character field with its own key.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali", InfoFieldV2.Tipo.Alfanumerico, 330, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasiEsclusionePrecompilata", InfoFieldV2.Tipo.Alfanumerico, 331, 1, True))
      ' Offsets 332 through 340 are not described by this layout.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 341, 40, True))
      ' Each address group here has comune 40, province 2 and cadastral code 4: 341 + 40 = 381,
      ' 381 + 2 = 383, ending at 386. The P group repeats the same widths from 429 and ends at
      ' 474.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 381, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101", InfoFieldV2.Tipo.Alfanumerico, 383, 4, True))
      ' Offsets 387 through 428 lie between the previous group and this one and are not described.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 429, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 469, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale0101P", InfoFieldV2.Tipo.Alfanumerico, 471, 4, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceSede", InfoFieldV2.Tipo.Alfanumerico, 475, 3, True))
      ' Numeric, three characters at 478 to 480. PercipientiCodiceStatoEstero at 1332 has the same
      ' width and type.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 478, 3, True))
      ' Month and year are held as a six-character Alfanumerico value (481 to 486), not as a date
      ' type, so this slot does not follow the 10-character date stride. The same holds for the
      ' month-year fields at 569, 965 and 1057.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVariazioneSede", InfoFieldV2.Tipo.Alfanumerico, 481, 6, True))
      ' The seat group runs comune 487 to 526, province 527 and 528, address 529 to 563 and CAP
      ' 564 to 568. The domicile group from 569 repeats the month-year, comune, province, address
      ' and CAP pattern and ends at 656.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSede", InfoFieldV2.Tipo.Alfanumerico, 487, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSede", InfoFieldV2.Tipo.Alfanumerico, 527, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSede", InfoFieldV2.Tipo.Alfanumerico, 529, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSede", InfoFieldV2.Tipo.Alfanumerico, 564, 5, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoVAriazioneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 569, 6, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilio", InfoFieldV2.Tipo.Alfanumerico, 575, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilio", InfoFieldV2.Tipo.Alfanumerico, 615, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilio", InfoFieldV2.Tipo.Alfanumerico, 617, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilio", InfoFieldV2.Tipo.Alfanumerico, 652, 5, True))
      ' Seven one-character boxes fill 657 to 663 with no gap, ending just before the second
      ' declarant code at 664.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 657, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaTermini", InfoFieldV2.Tipo.Alfanumerico, 658, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettivaIntegrativaParziale", InfoFieldV2.Tipo.Alfanumerico, 659, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("EventiEccezionali2", InfoFieldV2.Tipo.Alfanumerico, 660, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 661, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazion36B", InfoFieldV2.Tipo.Alfanumerico, 662, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 663, 1, True))
      ' Sixteen characters at 664 to 679, and unlike the first declarant code at 55, this one is
      ' passed False. Its correctness and validation flags follow at 680 and 681, the same start +
      ' 16 and start + 17 pattern as the flags at 71 and 72.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 664, 16, False))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 680, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 681, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 682, 24, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 706, 20, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DenominazioneDichiarante", InfoFieldV2.Tipo.Alfanumerico, 726, 60, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPersonaFisicaGiuridica", InfoFieldV2.Tipo.Alfanumerico, 786, 1, True))
      ' Six characters at 787 to 792. The active flag at 793 and the cessation date slot at 794 to
      ' 803 follow directly.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 787, 6, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 793, 1, True))
      ' Same 10-character width and date type as the other dates, so PartitaIVA
      ' starts at 794 + 10 = 804.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 794, RE_NUMERO_QUADRI, True))
      ' Eleven characters at 804 to 814, passed False. The coding flag follows directly at 815.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 804, 11, False))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 815, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 816, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 856, 2, True))
      ' Another date slot, 858 to 867. The sex box at 868 then closes the birth group that began
      ' at 816 with comune (40) and province (2).
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaDataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 858, RE_NUMERO_QUADRI, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PersonaFisicaSesso", InfoFieldV2.Tipo.Alfanumerico, 868, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 869, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 909, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 911, 4, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 915, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 950, 5, True))
      ' Date slot 955 to 964, between the CAP ending at 954 and the six-character month-year at
      ' 965.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataDomicilioFiscaleAttuale", InfoFieldV2.Tipo.DataAAAA_MM_GG, 955, RE_NUMERO_QUADRI, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 965, 6, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 971, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1013, 4, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1017, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 1052, 5, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1057, 6, True))
      ' The second fiscal-domicile group has comune 40, province 2, code 4, address 35 and CAP 5.
      ' That is 86 characters, so 1063 + 86 = 1149, where CasellaStato begins.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ComuneDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1063, 40, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("ProvinciaDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1103, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCatastaleDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1105, 4, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1109, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CAPDomicilioFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1144, 5, True))
      ' Three numeric boxes of widths 1, 2 and 1 fill 1149, 1150 to 1151 and 1152. The ministry
      ' code then starts at 1153.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaStato", InfoFieldV2.Tipo.Numerico, 1149, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1150, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1152, 1, True))
      ' Eleven characters at 1153 to 1163, passed False like the other tax codes in the later part
      ' of this layout.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleDicasteroAppartenenza", InfoFieldV2.Tipo.Alfanumerico, 1153, 11, False))
      ' Offsets 1164 through 1168 are not described. CodiceFiscaleDicasteroAppartenenza ends at
      ' 1163.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1169, 16, False))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1185, 1, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True))
      ' Two numeric digits at 1187 and 1188, then two date slots at 1189 and 1199, 10 apart. The
      ' incapable taxpayer's code therefore starts at 1209 and ends at 1224.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1187, 2, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1189, RE_NUMERO_QUADRI, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("DataAperturaFallimento", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1199, RE_NUMERO_QUADRI, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscaleContribuenteIncapace", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, False))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("RedazioneDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True))
      ' Two eight-digit counters sit side by side at 1226 to 1233 and 1234 to 1241, followed by
      ' the single box at 1242.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroDipendente", InfoFieldV2.Tipo.Numerico, 1226, 8, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("NumeroComunicazioniLavoroAutonomo", InfoFieldV2.Tipo.Numerico, 1234, 8, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PresenzaModello770Ordinario", InfoFieldV2.Tipo.Alfanumerico, 1242, 1, True))
      ' Six characters at 1243 to 1248, declared Alfanumerico. InfoFieldV2 applies its
      ' Alfanumerico handling here, not its Numerico handling.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercentualeDetrazioneSpettanteFamiglieNumerose", InfoFieldV2.Tipo.Alfanumerico, 1243, 6, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Alfanumerico, 1249, 4, True))
      ' Twenty characters at 1253 to 1272, passed False. The foreign locality (24) and address
      ' (35) follow up to 1331.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 1253, 20, False))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1273, 24, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("IndirizzoResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 1297, 35, True))
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("PercipientiCodiceStatoEstero", InfoFieldV2.Tipo.Numerico, 1332, 3, True))
      ' Last field of this layout, ending at offset 1350. Characters from 1351 onward are not
      ' described here.
      Tracciato_RECORD_O_Frontespisizio770.Add(New InfoFieldV2("CodiceFiscalePercettoreAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1335, 16, False))

   End Sub

   ''' <summary>
   ''' Rebuilds the field list for the given tax year. Only the years listed below are accepted, and
   ''' the match is on the exact string, so values with spaces or other formatting fall through to
   ''' the exception.
   ''' </summary>
   Public Sub InizializzaTracciato_O_Frontespisizio770(ByVal annoImposta As String)

      ' Cleared before the year-specific method runs, because those methods only append. Without
      ' this, calling again for another year would stack two layouts in one list.
      Tracciato_RECORD_O_Frontespisizio770.Clear()

      ' Years between the listed ones, such as 2009 to 2011, have no case and are rejected rather
      ' than mapped to a neighbouring layout.
      Select Case annoImposta
         ' Each case calls a builder that appends to the list emptied just above. The cases are
         ' exclusive, so each call loads one layout at most.
         Case "2008" : InizializzaTracciato_O_Frontespisizio7702008()
         Case "2012" : InizializzaTracciato_O_Frontespisizio7702012()
         Case "2013" : InizializzaTracciato_O_Frontespisizio7702013()
         Case "2014" : InizializzaTracciato_O_Frontespisizio7702014()
         ' The list has already been cleared when this throws, so a rejected year leaves the
         ' layout empty, not holding the previous year's fields.
         Case Else
            ' The message repeats the year exactly as passed, including any spaces, so a
            ' formatting problem shows up in the text.
            Throw New Exception("Anno imposta " & annoImposta & " non gestito")
      End Select

   End Sub

#End Region
End Class
