Namespace LicenseManager

    ''' <summary>Name and database password of a product of the suite.</summary>
    Public Class ProductInfo

        ''' <summary>
        ''' Every product (or product database) the programs name. The programs that have a product id
        ''' keep it as value.
        ''' </summary>
        Public Enum ProductType
            GALLAREX = 2
            ICI = 3
            Docfa = 6
            Ruolo = 7
            LeggiCatasto = 8
            Tares = 9
            LeggiENC = 14
            AccertamentoTarsu_Base = 20
            AccertamentoTributi
            ArchivioPRA
            ArchivioTARSUTARES
            Catasto
            DATA_ENTRY
            DatiMetrici
            DatiMetriciTarsu
            DichiarazioniRedditi
            Docfa30
            DocfaVisure
            DWH_TARES
            Enc
            FacilityTares
            Gallarex30
            GallarexAccertamento2
            GallarexEnc
            Ged2W
            Gestionale
            IMU
            LEGGI_CATASTO_DOCFA
            LEGGI_DATI_TARES
            LeggiAnagrafica
            LeggiDatiTares
            LeggiDocfa
            LeggiTares
            LeggiTarsu
            PROD_BANCADAT_DOCFA_IMMOBILI
            PROD_BANCADAT_ENC
            PROD_BANCADAT_REDDITI
            PROD_BANCADAT_RUOLO
            PROD_BANCADAT_TARSU
            PROD_CATASTO
            PROD_TRIBUTI_ICI
            Prodotto5
            Redditi
            RedditiPF
            RI730
            SincronizzazioneDocfa
            SISTER_DOCFA
            SIT
            Sogei
            TARES_TARSU
            Tarsu
            Tarsu30
            TIA
            UrbanPlus
            VariazioniIci
        End Enum

        Public Property Name As String
        Public Property DatabasePassword As String

        ''' <summary>Names shown in the title bars of the programs that have a product id.</summary>
        Friend Shared Function NomeProdotto(tipo As ProductType) As String
            Select Case tipo
                Case ProductType.GALLAREX : Return "GE.DA.T"
                Case ProductType.ICI : Return "Leggi ICI"
                Case ProductType.Docfa : Return "Leggi DOCFA"
                Case ProductType.Ruolo : Return "Leggi Ruolo"
                Case ProductType.LeggiCatasto : Return "Leggi Catasto"
                Case ProductType.Tares : Return "Leggi Tares"
                Case ProductType.LeggiENC : Return "Leggi ENC"
                Case Else : Return [Enum].GetName(GetType(ProductType), tipo)
            End Select
        End Function

    End Class

End Namespace
