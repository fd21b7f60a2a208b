Namespace LicenseManager

    ''' <summary>
    ''' The licence of the program, confirmed by the maker's licence service (here its stand-in, which
    ''' refuses every licence: no program gets past Validate).
    ''' </summary>
    Public Class License

        ''' <summary>Edition of the licence (picks the colours of the forms).</summary>
        Public Enum BundleType
            Standard
            AccertaTu
            GallarexEnterprise
        End Enum

        ''' <summary>What the licence service says of the serial.</summary>
        Public Class SerialInfo
            Public Property Serial As String
            Public Property Comune As String
            Public Property ExpireDate As Date?
        End Class

        ''' <summary>Days before the expiry date from which the subscription notice is shown.</summary>
        Private Const GIORNI_PREAVVISO As Integer = 30

        Private Shared _prodotto As ProductInfo
        ''' <summary>Product id the program asked Validate for.</summary>
        Friend Shared IdProdotto As String = ""
        Private Shared _serial As SerialInfo
        Private Shared _confermata As Boolean

        ''' <summary>The program's own product: its name and database password.</summary>
        Public Shared ReadOnly Property CurrentProductInfo As ProductInfo
            Get
                If _prodotto Is Nothing Then _prodotto = New ProductInfo With {.Name = "", .DatabasePassword = ""}
                Return _prodotto
            End Get
        End Property

        ''' <summary>Serial, municipality and expiry date of the confirmed licence (empty until confirmed).</summary>
        Public Shared ReadOnly Property CurrentSerialInfo As SerialInfo
            Get
                If _serial Is Nothing Then _serial = New SerialInfo With {.Serial = "", .Comune = ""}
                Return _serial
            End Get
        End Property

        Public Shared Function Validate(productId As Integer, silenzioso As Boolean) As Boolean
            Return Validate(productId.ToString(), silenzioso)
        End Function

        ''' <summary>
        ''' Asks the licence service to confirm the program's licence. On refusal tells the user why
        ''' (unless silenzioso) and returns False.
        ''' </summary>
        Public Shared Function Validate(productId As String, silenzioso As Boolean) As Boolean
            IdProdotto = productId
            Dim tipo As ProductInfo.ProductType
            If [Enum].TryParse(productId, tipo) AndAlso [Enum].IsDefined(GetType(ProductInfo.ProductType), tipo) Then
                _prodotto = New ProductInfo With {.Name = ProductInfo.NomeProdotto(tipo), .DatabasePassword = ""}
            End If
            Dim esito = New LicenseService.ServizioLicenze().VerificaLicenza(productId, ProductConfiguration.Current.Seriale)
            _confermata = esito.Valida
            If Not esito.Valida AndAlso Not silenzioso Then
                MessageBox.Show("Licenza non valida: il programma non può essere avviato." & vbCrLf & esito.Motivo,
                                "Licenza", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return esito.Valida
        End Function

        ''' <summary>Sets what a confirmed licence gives. For tests only.</summary>
        Friend Shared Sub ImpostaLicenzaPerTest(serial As String, comune As String, scadenza As Date?)
            _serial = New SerialInfo With {.Serial = serial, .Comune = comune, .ExpireDate = scadenza}
            _confermata = True
        End Sub

        Public Shared Function GetLicenseType() As BundleType
            If ProductConfiguration.Current.AccertaTu Then Return BundleType.AccertaTu
            If ProductConfiguration.Current.GALLAREXEnterpise Then Return BundleType.GallarexEnterprise
            Return BundleType.Standard
        End Function

        ''' <summary>
        ''' Checks the subscription of the licence and reports through the callback a message to show
        ''' (empty when there is nothing to say) and whether the licence is no longer valid.
        ''' </summary>
        Public Shared Sub CheckSubscription(callback As Action(Of String, Boolean))
            If Not _confermata Then
                callback("La licenza del prodotto non è stata confermata dal servizio licenze. Inserire un seriale valido.", True)
            ElseIf CurrentSerialInfo.ExpireDate.HasValue AndAlso CurrentSerialInfo.ExpireDate.Value.Date < Date.Today Then
                callback(String.Format("L'abbonamento è scaduto il {0}. Inserire un nuovo seriale.", CurrentSerialInfo.ExpireDate.Value.ToShortDateString()), True)
            ElseIf CurrentSerialInfo.ExpireDate.HasValue AndAlso CurrentSerialInfo.ExpireDate.Value.Date <= Date.Today.AddDays(GIORNI_PREAVVISO) Then
                callback(String.Format("L'abbonamento scade il {0}. Si consiglia di eseguire un backup dei dati e di rinnovarlo.", CurrentSerialInfo.ExpireDate.Value.ToShortDateString()), False)
            Else
                callback("", False)
            End If
        End Sub

        ''' <summary>
        ''' In subscription-limited mode (a form opened from the list of available functions) every
        ''' other function is unavailable: tells the user and returns True.
        ''' </summary>
        Public Shared Function ShowSubscriptionNotAvailableFunction(limitaFunzionalita As Boolean) As Boolean
            If limitaFunzionalita Then
                MessageBox.Show("Funzione non disponibile con l'abbonamento scaduto.", "Licenza", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Return limitaFunzionalita
        End Function

    End Class

End Namespace
