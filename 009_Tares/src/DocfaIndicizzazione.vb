''' <summary>
''' Holds one indexing record as a set of public string fields and writes it as a new row of the
''' DocfaIndicizzazione table. The constructor calls Reset, so every field starts as an empty string
''' rather than Nothing. A caller fills the fields and calls Inserisci, which first takes a fresh
''' key from Dichiarazioni.DBDocfa.ProssimoID. It then builds one INSERT statement in which each
''' value goes through the DBDocfa formatter that matches its column, and runs it with ExecQry.
''' Reset lets the same instance be cleared and reused for the next row.
''' </summary>
Public Class DocfaIndicizzazione
    ''' <summary>
    ''' Any value a caller puts here is replaced when Inserisci runs, because Inserisci always
    ''' assigns a new key before building the query.
    ''' </summary>
    Public IDIndicizzazione As String
    Public FMD As String
    Public Sezione As String
    Public Foglio As String
    Public Numero As String
    Public Denominatore As String
    Public Subalterno As String
    Public TipoOperazione As String
    Public Planimetria As String
    Public PeriodoRiferimento As String
    Public ProtocolloDOCFA As String
    Public AnnoCostruzione As String
    Public AnnoRistrutturazione As String
    Public Categoria As String
    Public Piano As String
    Public Classe As String
    Public SuperficieCatastale As String
    ''' <summary>
    ''' Rendita is the only field formatted with fDbl when inserted; the other measurements and
    ''' years go through fNum.
    ''' </summary>
    Public Rendita As String
    Public SupTotMod2NB As String
    Public SupLordaA As String
    Public SupNettaA As String
    Public SupNettaMagg80 As String
    Public AccIndBC As String
    Public DipEsclusiveDE As String
    Public PertinenzeEsclusiveFH As String
    Public Altezza As String
    Public AreeScoperte As String
    Public Indirizzo As String
    Public Civico As String
    ''' <summary>
    ''' DataRealizzazione is the only field passed to fDate, so its text must be in whatever form
    ''' that formatter accepts.
    ''' </summary>
    Public DataRealizzazione As String


    Public DichiaranteCognome As String
    Public DichiaranteNome As String
    Public IntestatariCF As String
    Public IntestatariDenominazione As String

    'Campi di riferimento
    Public fIDImport As String
    Public fIDDocfa As String
    Public fIDImportIDDocfa As String
    ''' <summary>
    ''' The fID fields are not formatted alike: fIDImport and fIDFMDImmobile go through fNum, while
    ''' fIDDocfa and fIDImportIDDocfa go through fStr.
    ''' </summary>
    Public fIDFMDImmobile As String


    Public FMDPeriodoRiferimento As String
    Public FMDOrigSez As String
    Public FMDOrigFog As String
    Public FMDOrigNum As String
    Public FlagFinanziaria2005 As String

    Public NumeroMappale As String
    Public Annotazioni As String
    Public CausalePresentazione As String
    Public DestinazioneUso As String
    Public IDUnitaImmobiliari As String

    Public Sub Inserisci()
        ' The key is stored back into the field before the SQL is built, so it appears in the
        ' VALUES list and stays on the instance after the insert for the caller to read.
        IDIndicizzazione = Dichiarazioni.DBDocfa.ProssimoID("IDIndicizzazione", "DocfaIndicizzazione")

        Dim Qry As String

        ' Columns are matched to values by position, not by name. Adding, removing or reordering a
        ' column here needs the same change in the VALUES list below, or values land in the wrong
        ' columns.
        Qry = "  INSERT INTO DocfaIndicizzazione(IDIndicizzazione " & _
                "                               ,FMD " & _
                "                               ,Sezione " & _
                "                               ,Foglio " & _
                "                               ,Numero " & _
                "                               ,Denominatore " & _
                "                               ,Subalterno " & _
                "                               ,TipoOperazione " & _
                "                               ,Planimetria " & _
                "                               ,PeriodoRiferimento " & _
                "                               ,ProtocolloDOCFA " & _
                "                               ,AnnoCostruzione " & _
                "                               ,AnnoRistrutturazione " & _
                "                               ,Categoria " & _
                "                               ,Piano " & _
                "                               ,Classe " & _
                "                               ,SuperficieCatastale" & _
                "                               ,Rendita  " & _
                "                               ,SupTotMod2NB " & _
                "                               ,SupLordaA " & _
                "                               ,SupNettaA " & _
                "                               ,SupNettaMagg80 " & _
                "                               ,AccIndBC " & _
                "                               ,DipEsclusiveDE " & _
                "                               ,PertinenzeEsclusiveFH " & _
                "                               ,Altezza " & _
                "                               ,AreeScoperte " & _
                "                               ,Indirizzo " & _
                "                               ,Civico " & _
                "                               ,DataRealizzazione  " & _
                "                               ,DichiaranteCognome " & _
                "                               ,DichiaranteNome " & _
                "                               ,IntestatariCF " & _
                "                               ,IntestatariDenominazione " & _
                "                               ,fIDImport " & _
                "                               ,fIDDocfa " & _
                "                               ,fIDImportIDDocfa " & _
                "                               ,fIDFMDImmobile " & _
                "                               ,FMDPeriodoRiferimento " & _
                "                               ,FMDOrigSez " & _
                "                               ,FMDOrigFog " & _
                "                               ,FMDOrigNum " & _
                "                               ,FlagFinanziaria2005" & _
                "                               ,NumeroMappale  " & _
                "                               ,Annotazioni " & _
                "                               ,CausalePresentazione " & _
                "                               ,DestinazioneUso " & _
                "                               ,IDUnitaImmobiliari) "

        ' Values are spliced straight into the SQL text, so any quoting or conversion they need
        ' comes only from the DBDocfa helpers. The helper chosen per field must suit its column
        ' type: Denominatore and NumeroMappale use fNum even though Sezione, Foglio and Numero use
        ' fStr, and SupNettaMagg80 uses fStr unlike the other surface fields.
        Qry &= " VALUES                         (" & Dichiarazioni.DBDocfa.fNum(IDIndicizzazione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(FMD) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Sezione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Foglio) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Numero) & "," & _
                            Dichiarazioni.DBDocfa.fNum(Denominatore) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Subalterno) & "," & _
                            Dichiarazioni.DBDocfa.fStr(TipoOperazione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Planimetria) & "," & _
                            Dichiarazioni.DBDocfa.fStr(PeriodoRiferimento) & "," & _
                            Dichiarazioni.DBDocfa.fStr(ProtocolloDOCFA) & "," & _
                            Dichiarazioni.DBDocfa.fNum(AnnoCostruzione) & "," & _
                            Dichiarazioni.DBDocfa.fNum(AnnoRistrutturazione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Categoria) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Piano) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Classe) & "," & _
                            Dichiarazioni.DBDocfa.fNum(SuperficieCatastale) & "," & _
                            Dichiarazioni.DBDocfa.fDbl(Rendita) & "," & _
                            Dichiarazioni.DBDocfa.fNum(SupTotMod2NB) & "," & _
                            Dichiarazioni.DBDocfa.fNum(SupLordaA) & "," & _
                            Dichiarazioni.DBDocfa.fNum(SupNettaA) & "," & _
                            Dichiarazioni.DBDocfa.fStr(SupNettaMagg80) & "," & _
                            Dichiarazioni.DBDocfa.fNum(AccIndBC) & "," & _
                            Dichiarazioni.DBDocfa.fNum(DipEsclusiveDE) & "," & _
                            Dichiarazioni.DBDocfa.fNum(PertinenzeEsclusiveFH) & "," & _
                            Dichiarazioni.DBDocfa.fNum(Altezza) & "," & _
                            Dichiarazioni.DBDocfa.fNum(AreeScoperte) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Indirizzo) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Civico) & "," & _
                            Dichiarazioni.DBDocfa.fDate(DataRealizzazione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(DichiaranteCognome) & "," & _
                            Dichiarazioni.DBDocfa.fStr(DichiaranteNome) & "," & _
                            Dichiarazioni.DBDocfa.fStr(IntestatariCF) & "," & _
                            Dichiarazioni.DBDocfa.fStr(IntestatariDenominazione) & "," & _
                            Dichiarazioni.DBDocfa.fNum(fIDImport) & "," & _
                            Dichiarazioni.DBDocfa.fStr(fIDDocfa) & "," & _
                            Dichiarazioni.DBDocfa.fStr(fIDImportIDDocfa) & "," & _
                            Dichiarazioni.DBDocfa.fNum(fIDFMDImmobile) & "," & _
                            Dichiarazioni.DBDocfa.fStr(FMDPeriodoRiferimento) & "," & _
                            Dichiarazioni.DBDocfa.fStr(FMDOrigSez) & "," & _
                            Dichiarazioni.DBDocfa.fStr(FMDOrigFog) & "," & _
                            Dichiarazioni.DBDocfa.fStr(FMDOrigNum) & "," & _
                            Dichiarazioni.DBDocfa.fNum(FlagFinanziaria2005) & "," & _
                            Dichiarazioni.DBDocfa.fNum(NumeroMappale) & "," & _
                            Dichiarazioni.DBDocfa.fStr(Annotazioni) & "," & _
                            Dichiarazioni.DBDocfa.fStr(CausalePresentazione) & "," & _
                            Dichiarazioni.DBDocfa.fStr(DestinazioneUso) & "," & _
                            Dichiarazioni.DBDocfa.fNum(IDUnitaImmobiliari) & _
                            ")"

        ' The result of ExecQry is not checked here; how a failed insert is reported depends on
        ' that method alone.
        Dichiarazioni.DBDocfa.ExecQry(Qry)
    End Sub

    ''' <summary>
    ''' Calling Reset here means Inserisci never hands Nothing to the formatters, even for fields
    ''' the caller never set.
    ''' </summary>
    Sub New()
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Clears every field, including the key, so a reused instance carries nothing from the
    ''' previous row. A typical cycle is: set fields, Inserisci, Reset.
    ''' </summary>
    Sub Reset()
        Me.IDIndicizzazione = ""
        Me.FMD = ""
        Me.Sezione = ""
        Me.Foglio = ""
        Me.Numero = ""
        Me.Denominatore = ""
        Me.Subalterno = ""
        Me.TipoOperazione = ""
        Me.Planimetria = ""
        Me.PeriodoRiferimento = ""
        Me.ProtocolloDOCFA = ""
        Me.AnnoCostruzione = ""
        Me.AnnoRistrutturazione = ""
        Me.Categoria = ""
        Me.Piano = ""
        Me.Classe = ""
        Me.SuperficieCatastale = ""
        Me.Rendita = ""
        Me.SupTotMod2NB = ""
        Me.SupLordaA = ""
        Me.SupNettaA = ""
        Me.SupNettaMagg80 = ""
        Me.AccIndBC = ""
        Me.DipEsclusiveDE = ""
        Me.PertinenzeEsclusiveFH = ""
        Me.Altezza = ""
        Me.AreeScoperte = ""
        Me.Indirizzo = ""
        Me.Civico = ""
        Me.DataRealizzazione = ""


        Me.DichiaranteCognome = ""
        Me.DichiaranteNome = ""
        Me.IntestatariCF = ""
        Me.IntestatariDenominazione = ""

        Me.fIDImport = ""
        Me.fIDDocfa = ""
        Me.fIDImportIDDocfa = ""
        Me.fIDFMDImmobile = ""
        Me.FMDPeriodoRiferimento = ""
        Me.FMDOrigSez = ""
        Me.FMDOrigFog = ""
        Me.FMDOrigNum = ""
        Me.FlagFinanziaria2005 = ""
        Me.NumeroMappale = ""
        Me.Annotazioni = ""
        Me.CausalePresentazione = ""
        Me.DestinazioneUso = ""
        Me.IDUnitaImmobiliari = ""
    End Sub

End Class
