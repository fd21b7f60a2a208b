' Prepares the agevolazioni form when it loads. It opens the database connections, fills the
' lookup combo boxes for both the search filters and the edit fields, and reads the configured
' search grid fields. It then puts the CRUD container in search mode, applies permissions, starts
' RequisitiProcesser in the background and clears the data fields. MostraRequisiti rebinds the
' requisiti repeater to a new list.
Imports System.Windows.Forms
Imports GALLAREX.Enterprise.Agevolazioni
Imports Orm.Data


Partial Public Class frmEnterpriseAgevolazioni
    Inherits GALLAREX.GallarexForm

    Public WithEvents btnStampa As System.Windows.Forms.Button

    Public Property CalcoloEsitiConConiugi As Boolean


    Private Sub frmEnterpriseAgevolazioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception stops the remaining load steps and is only shown in a message box.
        Try

            'Inizializziamo la connessione ai database
            Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
            'istanzio le connessioni normali dei prodotti normali
            Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            'Carichiamo i combobox che devono essere precaricati
            'motivazione
            Fn.ComboRiempi(cmbFiltroMotivazione, Richieste.OttieniTipologicaMotivazioni(True), "DescrizioneAgevolazioneMotivazione", "IDAgevolazioneMotivazione", True, True)
            ' The filter combo and the edit combo are filled by separate calls, so each runs its
            ' own query.
            Fn.ComboRiempi(cmbMotivazione, Richieste.OttieniTipologicaMotivazioni(True), "DescrizioneAgevolazioneMotivazione", "IDAgevolazioneMotivazione", True, True)
            'esito
            Fn.ComboRiempi(cmbFiltroEsito, Richieste.OttieniTipologicaEsiti(), "DescrizioneAgevolazioneEsito", "IDAgevolazioneEsito", True, True)
            Fn.ComboRiempi(cmbEsito, Richieste.OttieniTipologicaEsiti(), "DescrizioneAgevolazioneEsito", "IDAgevolazioneEsito", True, True)
            'direzione
            Fn.ComboRiempi(cmbFiltroDirezione, Richieste.OttieniTipologicaDirezione(), "Direzione", "Direzione", True, True)
            Fn.ComboRiempi(cmbFiltroServizio, Richieste.OttieniTipologicaServizio(), "Servizio", "Servizio", True, True)
            Fn.ComboRiempi(cmbDirezione, Richieste.OttieniTipologicaDirezione(), "Direzione", "Direzione", True, True)
            Fn.ComboRiempi(cmbServizio, Richieste.OttieniTipologicaServizio(), "Servizio", "Servizio", True, True)


            'stato civile
            Fn.ComboRiempi(cmbStatoCivile, Richieste.OttieniTipologicaStatoCivile(), "StatoCivile", "StatoCivile", True, True)
            'stato
            Fn.ComboRiempi(cmbStato, Richieste.OttieniTipologicaStato(), "Stato", "Stato", True, True)
            'provenienza
            Fn.ComboRiempi(cmbFiltroProvenienza, Richieste.OttieniTipologicaProvenienza(), "Provenienza", "Provenienza", True, True)
            Fn.ComboRiempi(cmbProvenienza, Richieste.OttieniTipologicaProvenienza(), "Provenienza", "Provenienza", True, True)

            ' This value comes from a database configuration, so it can only be read after the
            ' connections above are initialised.
            elencoCampiRicerca = Dichiarazioni.GetConfigValueFromDB("AgevolazioneGrigliaRicercaCampi")
            'controllo di tipo ricerca
            CrudContainer1.OperazioneRichiesta = OperazioneRichiestaForm.Ricerca

            'INIZIO GESTIONE PERMESSI
            AbilitaComandiOggetti()

            ' The task is not awaited, so Load goes on to SvuotaDati at once, and exceptions
            ' inside RequisitiProcesser are not caught by this Try.
            Task.Factory.StartNew(AddressOf RequisitiProcesser)

            'Azzeriamo (ci sarebbe il default, meglio la sicurezza senza default)
            SvuotaDati()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The DataSource is detached first and reassigned last, so the repeater builds its items only
    ''' after its template bindings are in place.
    ''' </summary>
    Public Sub MostraRequisiti(ByVal myReq As List(Of IRequisito))
        'stabilità
        repRequisiti.DataSource = Nothing

        ' Clearing before Add avoids binding Text twice, which would throw when the method is
        ' called again.
        txtRequisitoNome.DataBindings.Clear()
        txtRequisitoNome.DataBindings.Add("Text", "", "NomeRequisito")

        lblRequisitoEsito.DataBindings.Clear()
        lblRequisitoEsito.DataBindings.Add("Text", "", "Esito")

        txtRequisitoAltro.DataBindings.Clear()
        txtRequisitoAltro.DataBindings.Add("Text", "", "Altro")

        repRequisiti.DataSource = myReq
    End Sub

End Class
