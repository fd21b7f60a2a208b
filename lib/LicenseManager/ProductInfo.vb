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

        ''' <summary>
        ''' The product a name denotes. The programs name one product (its program, its database, its data
        ''' bank) under several names, as their uses show; those names share one connection and one link,
        ''' kept under the name returned here.
        ''' </summary>
        Friend Shared Function Prodotto(tipo As ProductType) As ProductType
            Select Case tipo
                ' GE.DA.T: its database, and the receiver of the cross search and assessment commands.
                Case ProductType.Gallarex30, ProductType.GallarexAccertamento2, ProductType.AccertamentoTributi, ProductType.Ged2W,
                     ProductType.Sogei, ProductType.Gestionale, ProductType.LeggiAnagrafica, ProductType.ArchivioTARSUTARES
                    Return ProductType.GALLAREX
                Case ProductType.PROD_TRIBUTI_ICI, ProductType.VariazioniIci
                    Return ProductType.ICI
                ' DOCFA: its database (declarations, metric data) and the program that shows them.
                Case ProductType.LeggiDocfa, ProductType.DocfaVisure, ProductType.Docfa30, ProductType.PROD_BANCADAT_DOCFA_IMMOBILI,
                     ProductType.SISTER_DOCFA, ProductType.SincronizzazioneDocfa, ProductType.LEGGI_CATASTO_DOCFA, ProductType.DATA_ENTRY,
                     ProductType.DatiMetrici, ProductType.ArchivioPRA
                    Return ProductType.Docfa
                Case ProductType.PROD_BANCADAT_RUOLO
                    Return ProductType.Ruolo
                Case ProductType.Catasto, ProductType.PROD_CATASTO, ProductType.SIT
                    Return ProductType.LeggiCatasto
                Case ProductType.Enc, ProductType.GallarexEnc, ProductType.PROD_BANCADAT_ENC
                    Return ProductType.LeggiENC
                ' Leggi Tarsu: the TARSU/TARES metric data (Uiu...) and the program that shows them.
                Case ProductType.LeggiTarsu, ProductType.AccertamentoTarsu_Base, ProductType.Prodotto5, ProductType.TARES_TARSU,
                     ProductType.Tarsu30, ProductType.PROD_BANCADAT_TARSU, ProductType.DatiMetriciTarsu, ProductType.TIA, ProductType.IMU,
                     ProductType.UrbanPlus, ProductType.Tares, ProductType.LeggiTares, ProductType.LEGGI_DATI_TARES,
                     ProductType.LeggiDatiTares, ProductType.DWH_TARES
                    Return ProductType.Tarsu
                Case ProductType.DichiarazioniRedditi, ProductType.RedditiPF, ProductType.RI730, ProductType.PROD_BANCADAT_REDDITI
                    Return ProductType.Redditi
                Case Else
                    Return tipo
            End Select
        End Function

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
