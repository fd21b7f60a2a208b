' Holds one row for the DocfaIndicizzazione table as plain String fields and writes it with a
' single INSERT. The constructor calls Reset, so every field starts as an empty string; callers
' then set the fields they have and call Inserisci. Inserisci draws a new IDIndicizzazione from
' DB.ProssimoID, wraps each field in the DB helper chosen for its column (fStr, fNum, fDbl or
' fDate) and runs the statement through DB.ExecQry. Inserisci leaves every field as it was, so
' reusing an instance for another row needs Reset or a full overwrite first.
Imports Docfa.Dichiarazioni

Public Class Indicizzazione

    ''' <summary>
    ''' Any value set by the caller is replaced: Inserisci overwrites it with the result of
    ''' DB.ProssimoID, so after the call it holds the ID of the row just written.
    ''' </summary>
    Public IDIndicizzazione As String
    Public FMD As String
    Public Sezione As String
    Public Foglio As String
    Public Numero As String
    ''' <summary>
    ''' Although a String, this field is written with DB.fNum, like the year, surface, import-ID and
    ''' flag fields below. The SQL form of each field depends only on which helper Inserisci wraps
    ''' it in.
    ''' </summary>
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
    ''' The only field written with DB.fDbl.
    ''' </summary>
    Public Rendita As String
    Public SupTotMod2NB As String
    Public SupLordaA As String
    Public SupNettaA As String
    ''' <summary>
    ''' Written with DB.fStr, while the neighbouring surface fields use DB.fNum.
    ''' </summary>
    Public SupNettaMagg80 As String
    Public AccIndBC As String
    Public DipEsclusiveDE As String
    Public PertinenzeEsclusiveFH As String
    Public Altezza As String
    Public AreeScoperte As String
    Public Indirizzo As String
    Public Civico As String
    ''' <summary>
    ''' The only field written with DB.fDate.
    ''' </summary>
    Public DataRealizzazione As String
    Public DichiaranteCognome As String
    Public DichiaranteNome As String
    Public IntestatariCF As String
    Public IntestatariDenominazione As String
    Public fIDImport As String
    Public fIDDocfa As String
    Public fIDImportIDDocfa As String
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

    ''' <summary>
    ''' Because Reset runs here, a new instance starts with an empty string in every field rather
    ''' than Nothing.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Each call inserts a new row with the ID that ProssimoID returns at that moment. Calling it
    ''' twice on one instance writes the same data twice under two fetched IDs.
    ''' </summary>
    Public Sub Inserisci()

        ' The ID must be fetched before the statement is built, because it is the first value in
        ' the VALUES list.
        IDIndicizzazione = DB.ProssimoID("IDIndicizzazione", "DocfaIndicizzazione", Nothing, Nothing)

        ' Columns and values are matched by position: both lists hold 48 entries in the same
        ' order. Adding, removing or moving a field means editing both lists at the same place,
        ' plus the field's line in Reset.
        Dim sqlq As String = "  INSERT INTO DocfaIndicizzazione(IDIndicizzazione " & _
                              "                              ,FMD " & _
                              "                              ,Sezione " & _
                              "                              ,Foglio " & _
                              "                              ,Numero " & _
                              "                              ,Denominatore " & _
                              "                              ,Subalterno " & _
                              "                              ,TipoOperazione " & _
                              "                              ,Planimetria " & _
                              "                              ,PeriodoRiferimento " & _
                              "                              ,ProtocolloDOCFA " & _
                              "                              ,AnnoCostruzione " & _
                              "                              ,AnnoRistrutturazione " & _
                              "                              ,Categoria " & _
                              "                              ,Piano " & _
                              "                              ,Classe " & _
                              "                              ,SuperficieCatastale" & _
                              "                              ,Rendita  " & _
                              "                              ,SupTotMod2NB " & _
                              "                              ,SupLordaA " & _
                              "                              ,SupNettaA " & _
                              "                              ,SupNettaMagg80 " & _
                              "                              ,AccIndBC " & _
                              "                              ,DipEsclusiveDE " & _
                              "                              ,PertinenzeEsclusiveFH " & _
                              "                              ,Altezza " & _
                              "                              ,AreeScoperte " & _
                              "                              ,Indirizzo " & _
                              "                              ,Civico " & _
                              "                              ,DataRealizzazione  " & _
                              "                              ,DichiaranteCognome " & _
                              "                              ,DichiaranteNome " & _
                              "                              ,IntestatariCF " & _
                              "                              ,IntestatariDenominazione " & _
                              "                              ,fIDImport " & _
                              "                              ,fIDDocfa " & _
                              "                              ,fIDImportIDDocfa " & _
                              "                              ,fIDFMDImmobile " & _
                              "                              ,FMDPeriodoRiferimento " & _
                              "                              ,FMDOrigSez " & _
                              "                              ,FMDOrigFog " & _
                              "                              ,FMDOrigNum " & _
                              "                              ,FlagFinanziaria2005" & _
                              "                              ,NumeroMappale  " & _
                              "                              ,Annotazioni " & _
                              "                              ,CausalePresentazione " & _
                              "                              ,DestinazioneUso " & _
                              "                              ,IDUnitaImmobiliari) " & _
                              " VALUES " & _
                              "                        (" & DB.fNum(IDIndicizzazione) & _
                              "," & DB.fStr(FMD) & _
                              "," & DB.fStr(Sezione) & _
                              "," & DB.fStr(Foglio) & _
                              "," & DB.fStr(Numero) & _
                              "," & DB.fNum(Denominatore) & _
                              "," & DB.fStr(Subalterno) & _
                              "," & DB.fStr(TipoOperazione) & _
                              "," & DB.fStr(Planimetria) & _
                              "," & DB.fStr(PeriodoRiferimento) & _
                              "," & DB.fStr(ProtocolloDOCFA) & _
                              "," & DB.fNum(AnnoCostruzione) & _
                              "," & DB.fNum(AnnoRistrutturazione) & _
                              "," & DB.fStr(Categoria) & _
                              "," & DB.fStr(Piano) & _
                              "," & DB.fStr(Classe) & _
                              "," & DB.fNum(SuperficieCatastale) & _
                              "," & DB.fDbl(Rendita) & _
                              "," & DB.fNum(SupTotMod2NB) & _
                              "," & DB.fNum(SupLordaA) & _
                              "," & DB.fNum(SupNettaA) & _
                              "," & DB.fStr(SupNettaMagg80) & _
                              "," & DB.fNum(AccIndBC) & _
                              "," & DB.fNum(DipEsclusiveDE) & _
                              "," & DB.fNum(PertinenzeEsclusiveFH) & _
                              "," & DB.fNum(Altezza) & _
                              "," & DB.fNum(AreeScoperte) & _
                              "," & DB.fStr(Indirizzo) & _
                              "," & DB.fStr(Civico) & _
                              "," & DB.fDate(DataRealizzazione) & _
                              "," & DB.fStr(DichiaranteCognome) & _
                              "," & DB.fStr(DichiaranteNome) & _
                              "," & DB.fStr(IntestatariCF) & _
                              "," & DB.fStr(IntestatariDenominazione) & _
                              "," & DB.fNum(fIDImport) & _
                              "," & DB.fStr(fIDDocfa) & _
                              "," & DB.fStr(fIDImportIDDocfa) & _
                              "," & DB.fNum(fIDFMDImmobile) & _
                              "," & DB.fStr(FMDPeriodoRiferimento) & _
                              "," & DB.fStr(FMDOrigSez) & _
                              "," & DB.fStr(FMDOrigFog) & _
                              "," & DB.fStr(FMDOrigNum) & _
                              "," & DB.fNum(FlagFinanziaria2005) & _
                              "," & DB.fNum(NumeroMappale) & _
                              "," & DB.fStr(Annotazioni) & _
                              "," & DB.fStr(CausalePresentazione) & _
                              "," & DB.fStr(DestinazioneUso) & _
                              "," & DB.fNum(IDUnitaImmobiliari) & _
                              ")"

        DB.ExecQry(sqlq)

    End Sub

    ''' <summary>
    ''' Sets all 48 fields, IDIndicizzazione included, back to an empty string. A field added to the
    ''' class needs a line here too, or it keeps its last value when the instance is reused.
    ''' </summary>
    Public Sub Reset()

        IDIndicizzazione = ""
        FMD = ""
        Sezione = ""
        Foglio = ""
        Numero = ""
        Denominatore = ""
        Subalterno = ""
        TipoOperazione = ""
        Planimetria = ""
        PeriodoRiferimento = ""
        ProtocolloDOCFA = ""
        AnnoCostruzione = ""
        AnnoRistrutturazione = ""
        Categoria = ""
        Piano = ""
        Classe = ""
        SuperficieCatastale = ""
        Rendita = ""
        SupTotMod2NB = ""
        SupLordaA = ""
        SupNettaA = ""
        SupNettaMagg80 = ""
        AccIndBC = ""
        DipEsclusiveDE = ""
        PertinenzeEsclusiveFH = ""
        Altezza = ""
        AreeScoperte = ""
        Indirizzo = ""
        Civico = ""
        DataRealizzazione = ""
        DichiaranteCognome = ""
        DichiaranteNome = ""
        IntestatariCF = ""
        IntestatariDenominazione = ""
        fIDImport = ""
        fIDDocfa = ""
        fIDImportIDDocfa = ""
        fIDFMDImmobile = ""
        FMDPeriodoRiferimento = ""
        FMDOrigSez = ""
        FMDOrigFog = ""
        FMDOrigNum = ""
        FlagFinanziaria2005 = ""
        NumeroMappale = ""
        Annotazioni = ""
        CausalePresentazione = ""
        DestinazioneUso = ""
        IDUnitaImmobiliari = ""

    End Sub

End Class
