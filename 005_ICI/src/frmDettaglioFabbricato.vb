''' <summary>
''' Shows one building's details in a form. The caller sets IDImport and RefImmobile, then calls
''' CaricaFabbricato, which reads two data rows through a new Esplora instance and copies their
''' columns into the text boxes. The first row fills the note fields: identifiers, classification,
''' sizes, rent and address. The second row is looked up only when the first exists, and it fills
''' the cadastre address fields and the annotations. The toponym column of each row goes through
''' Tipologiche.ToponimoDescrizione before it is shown.
''' </summary>
Public Class frmDettaglioFabbricato


    ''' <summary>
    ''' Set only while CaricaFabbricato runs, and cleared at its end, so it holds nothing between
    ''' loads.
    ''' </summary>
    Private mgrFabbricati As Esplora
    Private mIDImport As String
    Private mRefImmobile As String


    ''' <summary>
    ''' One of the two keys that CaricaFabbricato passes to both lookups, so it must be set before
    ''' that call.
    ''' </summary>
    Public Property IDImport() As String
        Get
            Return mIDImport
        End Get
        Set(ByVal Value As String)
            mIDImport = Value
        End Set
    End Property

    ''' <summary>
    ''' The second lookup key, passed together with IDImport to both Esplora queries.
    ''' </summary>
    Public Property RefImmobile() As String
        Get
            Return mRefImmobile
        End Get
        Set(ByVal Value As String)
            mRefImmobile = Value
        End Set
    End Property

    ''' <summary>
    ''' Text boxes are only written when their row is found. So if the second lookup returns
    ''' nothing, the cadastre fields keep whatever they held before.
    ''' </summary>
    Public Sub CaricaFabbricato()
        mgrFabbricati = New Esplora()

        Dim rowFabbricato As DataRow = mgrFabbricati.FabbricatoOttieniNota(IDImport, RefImmobile)

        ' With no note row, the method skips the cadastre lookup entirely, so a failed first
        ' lookup never fills the cadastre fields.
        If rowFabbricato IsNot Nothing Then
            'imposta dati
            txtSezione.Text = rowFabbricato("sezioneUrbana").ToString()
            txtFoglio.Text = rowFabbricato("Foglio").ToString
            txtNumero.Text = rowFabbricato("Numero").ToString
            txtDenominatore.Text = rowFabbricato("Denominatore").ToString
            txtSubalterno.Text = rowFabbricato("Subalterno").ToString
            txtEdificialita.Text = rowFabbricato("Edificialita").ToString
            txtEsito.Text = rowFabbricato("Esito").ToString
            txtDescrizione.Text = rowFabbricato("Descrizione").ToString
            txtNatura.Text = rowFabbricato("Natura").ToString
            txtZona.Text = rowFabbricato("Zona").ToString
            txtCategoria.Text = rowFabbricato("Categoria").ToString
            txtClasse.Text = rowFabbricato("Classe").ToString
            txtVani.Text = rowFabbricato("Vani").ToString
            ' A DBNull column gives an empty string through ToString, which is why the parse is
            ' skipped for empty text.
            If txtVani.Text <> "" Then
                ' The stored value is divided by ten for display, so "45" becomes 4.5.
                ' Double.Parse uses the current culture, and text it cannot parse raises an
                ' exception.
                txtVani.Text = CStr(Double.Parse(txtVani.Text) / 10)
            End If
            txtMetriCubi.Text = rowFabbricato("mc").ToString
            txtMetriQuadri.Text = rowFabbricato("mq").ToString
            txtSuperficie.Text = rowFabbricato("superficie").ToString
            txtRendita.Text = rowFabbricato("RenditaEuro").ToString
            txtGraffato.Text = rowFabbricato("flagGraffato").ToString
            txtNotaLotto.Text = rowFabbricato("lotto").ToString
            txtNotaEdificio.Text = rowFabbricato("edificio").ToString
            txtNotaScala.Text = rowFabbricato("scala").ToString
            txtNotaInterno1.Text = rowFabbricato("interno1").ToString
            txtNotaInterno2.Text = rowFabbricato("interno2").ToString
            txtNotaPiano1.Text = rowFabbricato("piano1").ToString
            txtNotaPiano2.Text = rowFabbricato("piano2").ToString
            txtNotaPiano3.Text = rowFabbricato("piano3").ToString
            txtNotaPiano4.Text = rowFabbricato("piano4").ToString
            txtNotaToponimo.Text = Tipologiche.ToponimoDescrizione(rowFabbricato("toponimo").ToString)
            txtNotaIndirizzo.Text = rowFabbricato("indirizzo").ToString
            txtNotaCivico1.Text = rowFabbricato("Civico1").ToString
            txtNotaCivico2.Text = rowFabbricato("Civico2").ToString
            txtNotaCivico3.Text = rowFabbricato("Civico3").ToString

            'Cerca dati catasto
            rowFabbricato = mgrFabbricati.FabbricatoOttieniCatasto(IDImport, RefImmobile)


            ' The rowFabbricato variable is reused, so from here on it refers to the cadastre row,
            ' not the note row.
            If rowFabbricato IsNot Nothing Then
                'imposta dati
                txtCatastoLotto.Text = rowFabbricato("CatastoLotto").ToString
                txtCatastoEdificio.Text = rowFabbricato("CatastoEdificio").ToString
                txtCatastoScala.Text = rowFabbricato("CatastoScala").ToString
                txtCatastoInterno1.Text = rowFabbricato("CatastoInterno1").ToString
                txtCatastoInterno2.Text = rowFabbricato("CatastoInterno2").ToString
                txtCatastoPiano1.Text = rowFabbricato("CatastoPiano1").ToString
                txtCatastoPiano2.Text = rowFabbricato("CatastoPiano2").ToString
                txtCatastoPiano3.Text = rowFabbricato("CatastoPiano3").ToString
                txtCatastoPiano4.Text = rowFabbricato("CatastoPiano4").ToString
                txtCatastoToponimo.Text = Tipologiche.ToponimoDescrizione(rowFabbricato("CatastoToponimo").ToString)
                txtCatastoIndirizzo.Text = rowFabbricato("CatastoIndirizzo").ToString
                txtCatastoCivico1.Text = rowFabbricato("CatastoCivico1").ToString
                txtCatastoCivico2.Text = rowFabbricato("CatastoCivico2").ToString
                txtCatastoCivico3.Text = rowFabbricato("CatastoCivico3").ToString
                txtAnnotazioni.Text = rowFabbricato("Annotazioni").ToString

            End If

        Else
            MsgBox("Impossibile caricare il fabbricato")
        End If
        ' Releases the reference on both the found and not-found paths, because it sits after the
        ' If block.
        mgrFabbricati = Nothing

    End Sub

    Private Sub frmDettaglioFabbricato_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub
End Class
