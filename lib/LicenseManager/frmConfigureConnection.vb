Namespace LicenseManager

    ''' <summary>Databases of the other products (file and password), read through ProductConnection and ProductSettings.</summary>
    Public Class frmConfigureConnection
        Inherits Form

        Friend ReadOnly grdProdotti As DataGridView

        Public Sub New()
            Text = "Configurazione connessione prodotti"
            grdProdotti = GrigliaProdotti.Crea(Me, ProductSettings.DATABASE, ProductSettings.PASSWORD)
        End Sub

    End Class

    ''' <summary>Programs of the other products, to which ProductLink sends commands.</summary>
    Public Class frmConfigureLink
        Inherits Form

        Friend ReadOnly grdProdotti As DataGridView

        Public Sub New()
            Text = "Configurazione collegamento prodotti"
            grdProdotti = GrigliaProdotti.Crea(Me, ProductSettings.PROGRAMMA)
        End Sub

    End Class

    ''' <summary>A grid with one row per product and one column per setting of Prodotti.ini, saved by OK.</summary>
    Friend NotInheritable Class GrigliaProdotti

        Friend Shared Function Crea(f As Form, ParamArray chiavi As String()) As DataGridView
            f.Size = New Size(700, 500)
            f.StartPosition = FormStartPosition.CenterScreen
            Dim impostazioni = ProductSettings.Current
            Dim dati As New DataTable
            dati.Columns.Add("Prodotto").ReadOnly = True
            For Each k In chiavi
                dati.Columns.Add(k)
            Next
            ' One row per product: the other names of a product are set on its row.
            For Each nome In [Enum].GetNames(GetType(ProductInfo.ProductType)).Where(Function(n) ProductInfo.Prodotto([Enum].Parse(GetType(ProductInfo.ProductType), n)).ToString() = n).OrderBy(Function(n) n)
                Dim riga = dati.Rows.Add(nome)
                For Each k In chiavi
                    riga(k) = impostazioni.Valore(CType([Enum].Parse(GetType(ProductInfo.ProductType), nome), ProductInfo.ProductType), k)
                Next
            Next
            Dim griglia As New DataGridView With {.Dock = DockStyle.Fill, .DataSource = dati, .AllowUserToAddRows = False,
                                                  .AllowUserToDeleteRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            Dim btnOK As New Button With {.Text = "OK"}
            Dim btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
            pulsanti.Controls.AddRange({btnAnnulla, btnOK})
            f.Controls.AddRange({griglia, pulsanti})
            f.AcceptButton = btnOK
            f.CancelButton = btnAnnulla
            AddHandler btnOK.Click, Sub()
                                        griglia.EndEdit()
                                        For Each r As DataRow In dati.Rows
                                            For Each k In chiavi
                                                impostazioni.Imposta(CType([Enum].Parse(GetType(ProductInfo.ProductType), r("Prodotto").ToString()), ProductInfo.ProductType), k, r(k).ToString().Trim())
                                            Next
                                        Next
                                        impostazioni.Salva()
                                        f.DialogResult = DialogResult.OK
                                    End Sub
            Return griglia
        End Function

    End Class

End Namespace
