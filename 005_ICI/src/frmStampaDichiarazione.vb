Imports CrystalDecisions.Shared

Public Class frmStampaDichiarazione

    ''' <summary>
    ''' Both reports bind to this one DataSet, so it must be assigned before CaricaStampa runs.
    ''' Otherwise the viewers have nothing to show, print or export.
    ''' </summary>
    Private mDataSetDichiarazione As DataSet
    Private mAnnoDichiarazione As String
    Private mDenominazione As String
    ''' <summary>
    ''' Together with AnnoDichiarazione and Denominazione, this value forms the base of every
    ''' exported PDF file name.
    ''' </summary>
    Private mCodiceFiscalePartitaPiva As String

    Public Property DataSetDichiarazione() As DataSet
        Get
            Return mDataSetDichiarazione
        End Get
        Set(ByVal value As DataSet)
            mDataSetDichiarazione = value
        End Set
    End Property

    Public Property AnnoDichiarazione() As String
        Get
            Return mAnnoDichiarazione
        End Get
        Set(ByVal value As String)
            mAnnoDichiarazione = value
        End Set
    End Property

    Public Property Denominazione() As String
        Get
            Return mDenominazione
        End Get
        Set(ByVal value As String)
            mDenominazione = value
        End Set
    End Property

    Public Property CodiceFiscalePartitaPiva() As String
        Get
            Return mCodiceFiscalePartitaPiva
        End Get
        Set(ByVal value As String)
            mCodiceFiscalePartitaPiva = value
        End Set
    End Property


    ''' <summary>
    ''' Builds new instances of both reports from the same DataSet and year and puts them into their
    ''' viewers. tipoCopia picks the TipoCopia caption: 0 gives a blank caption and 1 to 3 give the
    ''' three labelled copies. Any other value leaves that parameter unset.
    ''' </summary>
    Public Sub CaricaStampa(ByVal tipoCopia As Integer)

        Dim rptContitolari As New rptContitolari
        rptContitolari.SetDataSource(DataSetDichiarazione)
        ' Only the contitolari report receives the Comune parameter. It is read from the current
        ' license serial info.
        rptContitolari.SetParameterValue("Comune", LicenseManager.License.CurrentSerialInfo.Comune)
        rptContitolari.SetParameterValue("AnnoDichiarazione", AnnoDichiarazione)
        Select Case tipoCopia
            Case 0
                rptContitolari.SetParameterValue("TipoCopia", "")
            Case 1
                rptContitolari.SetParameterValue("TipoCopia", "ORIGINALE PER IL COMUNE")
            Case 2
                rptContitolari.SetParameterValue("TipoCopia", "COPIA PER L'ELABORAZIONE MECCANOGRAFICA")
            Case 3
                rptContitolari.SetParameterValue("TipoCopia", "COPIA PER IL CONTRIBUENTE")
        End Select
        ' The old source is captured first and disposed only after the viewer points at the new
        ' report. This keeps the viewer from ever holding a disposed document, and repeated calls
        ' do not pile up open reports.
        Dim vecchioContitolari As Object = rptvwContitolari.ReportSource
        rptvwContitolari.ReportSource = rptContitolari
        ChiudiReport(vecchioContitolari)

        Dim rptImmobili As New rptImmobili
        rptImmobili.SetDataSource(DataSetDichiarazione)
        rptImmobili.SetParameterValue("AnnoDichiarazione", AnnoDichiarazione)
        Select Case tipoCopia
            Case 0
                rptImmobili.SetParameterValue("TipoCopia", "")
            Case 1
                rptImmobili.SetParameterValue("TipoCopia", "ORIGINALE PER IL COMUNE")
            Case 2
                rptImmobili.SetParameterValue("TipoCopia", "COPIA PER L'ELABORAZIONE MECCANOGRAFICA")
            Case 3
                rptImmobili.SetParameterValue("TipoCopia", "COPIA PER IL CONTRIBUENTE")
        End Select
        Dim vecchioImmobili As Object = rptvwImmobili.ReportSource
        rptvwImmobili.ReportSource = rptImmobili
        ChiudiReport(vecchioImmobili)
    End Sub

    Private Sub ChiudiReport(ByVal sorgente As Object)
        ' TryCast yields Nothing when the viewer had no source yet, as on the first call, or held
        ' something other than a ReportDocument. In that case nothing is disposed.
        Dim doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(sorgente, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        If doc IsNot Nothing Then
            doc.Dispose()
        End If
    End Sub

    Private Sub frmStampaDichiarazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'elenco delle stampanti installate
            For Each Printer As String In Printing.PrinterSettings.InstalledPrinters
                ' Fills the printer combo with the names of the installed printers. btnStampa
                ' later sends this text as PrinterName.
                cmbNomeStampante.Items.Add(Printer)
            Next
            ' Index 0 is the choice that btnStampa maps to printing copies 1 through 3.
            cmbTipoCopia.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnModelloContitolari_Click(sender As Object, e As EventArgs) Handles btnModelloContitolari.Click
        ' Shows only the contitolari viewer and highlights its button while greying the other one.
        ' btnModelloImmobili_Click mirrors this.
        rptvwContitolari.Visible = True
        rptvwImmobili.Visible = False

        btnModelloContitolari.BackColor = Color.RoyalBlue
        btnModelloContitolari.ForeColor = Color.White

        btnModelloImmobili.BackColor = Color.LightGray
        btnModelloImmobili.ForeColor = Color.Black
    End Sub

    Private Sub btnModelloImmobili_Click(sender As Object, e As EventArgs) Handles btnModelloImmobili.Click
        rptvwContitolari.Visible = False
        rptvwImmobili.Visible = True

        btnModelloImmobili.BackColor = Color.RoyalBlue
        btnModelloImmobili.ForeColor = Color.White

        btnModelloContitolari.BackColor = Color.LightGray
        btnModelloContitolari.ForeColor = Color.Black
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click

        ' Only the combo's Text is checked, so any non-empty text is passed on to the printer
        ' settings.
        If cmbNomeStampante.Text = "" Then
            MessageBox.Show("Selezionare una stampante", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim copiaIniziale As Integer
            Dim copiaFinale As Integer
            ' Maps the combo choice to a range of copy types. Index 0 gives 1 to 3, so the loop
            ' runs three passes. Index 2 gives 2 to 2, so it runs once. With no selection (-1)
            ' both bounds stay 0, and one pass prints with a blank caption.
            Select Case cmbTipoCopia.SelectedIndex
                Case 0
                    copiaIniziale = 1 : copiaFinale = 3
                Case 1
                    copiaIniziale = 1 : copiaFinale = 1
                Case 2
                    copiaIniziale = 2 : copiaFinale = 2
                Case 3
                    copiaIniziale = 3 : copiaFinale = 3
            End Select

            'Ciclo per le copie
            For i As Integer = copiaIniziale To copiaFinale
                'Contitolari
                CaricaStampa(i)
                ' CaricaStampa(i) has just replaced the viewer sources, so this is a freshly built
                ' report carrying caption i.
                Dim docContitolari As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwContitolari.ReportSource
                docContitolari.PrintOptions.PrinterName = cmbNomeStampante.Text
                ' Prints one uncollated copy of pages 1 to 1000 of the current report.
                docContitolari.PrintToPrinter(1, False, 1, 1000)

                'Immobili
                Dim docImmobili As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwImmobili.ReportSource
                docImmobili.PrintOptions.PrinterName = cmbNomeStampante.Text
                docImmobili.PrintToPrinter(1, False, 1, 1000)
            Next
            ' After printing, the viewers are reloaded with the blank-caption version, so the
            ' preview no longer shows the last copy label.
            CaricaStampa(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub frmStampaDichiarazione_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Splits the form width in two. Each mode button takes half, and the immobili button
        ' starts just past the midpoint, so the two sit side by side.
        Dim metaLarghezza As String = Me.Width / 2
        btnModelloImmobili.Width = metaLarghezza
        btnModelloContitolari.Width = metaLarghezza
        btnModelloImmobili.Location = New Point(metaLarghezza + 1, btnModelloImmobili.Location.Y)
    End Sub

    Private Sub btnEsportaPdf_Click(sender As Object, e As EventArgs) Handles btnEsportaPdf.Click
        ' If the folder dialog is cancelled or closed, nothing is exported.
        If Not dlgCartelle.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return
        End If
        EsportaPdf(dlgCartelle.SelectedPath)
    End Sub

    ''' <summary>
    ''' Exports whatever each viewer currently holds, so CaricaStampa must have run first. Names
    ''' join year, denominazione and codice fiscale with underscores. For example, "Y", "D" and "C"
    ''' give path\Y_D_C_Contitolari.pdf and path\Y_D_C_Immobili.pdf.
    ''' </summary>
    Public Sub EsportaPdf(ByVal path As String)
        'contitolari
        Dim nomeFileContitolari As String = path & "\" & AnnoDichiarazione & "_" & Denominazione & "_" & CodiceFiscalePartitaPiva & "_Contitolari.pdf"
        Dim nomeFileImmobili As String = path & "\" & AnnoDichiarazione & "_" & Denominazione & "_" & CodiceFiscalePartitaPiva & "_Immobili.pdf"

        Dim destinationOptionImmobili As New DiskFileDestinationOptions()

        ' A single destination object serves both exports. It points at the contitolari file first
        ' and is redirected before the second export.
        destinationOptionImmobili.DiskFileName = nomeFileContitolari

        Dim exportOptionsContitolari As New ExportOptions()
        exportOptionsContitolari.ExportFormatType = ExportFormatType.PortableDocFormat
        exportOptionsContitolari.ExportDestinationOptions = destinationOptionImmobili
        exportOptionsContitolari.ExportDestinationType = ExportDestinationType.DiskFile

        Dim docContitolari As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwContitolari.ReportSource
        docContitolari.Export(exportOptionsContitolari)

        'immobili
        destinationOptionImmobili.DiskFileName = nomeFileImmobili
        ' The options object is reassigned to the updated destination, so the same ExportOptions
        ' now writes the immobili file.
        exportOptionsContitolari.ExportDestinationOptions = destinationOptionImmobili

        Dim docImmobili As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwImmobili.ReportSource
        docImmobili.Export(exportOptionsContitolari)
    End Sub

    ''' <summary>
    ''' Runs the same two exports as EsportaPdf, then combines them into path\Y_D_C.pdf with no
    ''' suffix. Afterwards the two intermediate files are removed.
    ''' </summary>
    Public Sub EsportaPdfContitolariImmobili(ByVal path As String)
        'contitolari
        Dim nomeFileContitolari As String = path & "\" & AnnoDichiarazione & "_" & Denominazione & "_" & CodiceFiscalePartitaPiva & "_Contitolari.pdf"
        Dim nomeFileImmobili As String = path & "\" & AnnoDichiarazione & "_" & Denominazione & "_" & CodiceFiscalePartitaPiva & "_Immobili.pdf"
        ' This is the combined file's name: the shared base name without the _Contitolari or
        ' _Immobili suffix.
        Dim nomeFinale As String = path & "\" & AnnoDichiarazione & "_" & Denominazione & "_" & CodiceFiscalePartitaPiva & ".pdf"

        Dim destinationOptionImmobili As New DiskFileDestinationOptions()

        destinationOptionImmobili.DiskFileName = nomeFileContitolari

        Dim exportOptionsContitolari As New ExportOptions()
        exportOptionsContitolari.ExportFormatType = ExportFormatType.PortableDocFormat
        exportOptionsContitolari.ExportDestinationOptions = destinationOptionImmobili
        exportOptionsContitolari.ExportDestinationType = ExportDestinationType.DiskFile

        Dim docContitolari As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwContitolari.ReportSource
        docContitolari.Export(exportOptionsContitolari)

        'immobili
        destinationOptionImmobili.DiskFileName = nomeFileImmobili
        exportOptionsContitolari.ExportDestinationOptions = destinationOptionImmobili

        ' The viewer source must still be a ReportDocument, as placed there by CaricaStampa.
        ' Otherwise there is no document to export.
        Dim docImmobili As CrystalDecisions.CrystalReports.Engine.ReportDocument = rptvwImmobili.ReportSource
        docImmobili.Export(exportOptionsContitolari)

        Dim mrg As New PDFMerger

        'unisce il contitolari.pdf ed il immobili.pdf
        mrg.AddFile(nomeFileContitolari)
        ' Files are added in order, contitolari first, then immobili, before the destination is
        ' set and Execute runs.
        mrg.AddFile(nomeFileImmobili)
        mrg.DestinationFile = nomeFinale
        mrg.Execute()

        'cancella il contitolari.pdf ed il immobili.pdf
        IO.File.Delete(nomeFileContitolari)
        ' The deletions come only after Execute returns. If the merge throws, both intermediate
        ' PDFs stay in the folder.
        IO.File.Delete(nomeFileImmobili)
    End Sub
End Class
