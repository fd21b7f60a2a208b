' Maps two tables through the Orm layer: UtenzaAcqua is one row of "utenzeacqua" and
' UtenzaAcquaFlusso is one row of "utenzeacquaimport". Each UtenzaAcqua row points to its
' UtenzaAcquaFlusso row through fIDImport, which matches the Flusso row's IDImport. The
' OrmForeignKey on UtenzeAcqua declares that link, and the list gathers the child rows under their
' parent. Both constructors hand an optional database, connection and transaction straight to
' OrmTable, so several rows can share one caller-owned connection and transaction. Most
' UtenzaAcqua columns also carry SmartETL NameField and Validate attributes, which state a length
' and, for some, a value type.
Imports Orm.Extensions
Imports System.Xml
Imports System.Xml.Schema

Namespace Model.Base.UtenzaAcqua
    <Orm.Data.OrmTableDefinition("utenzeacqua")>
    Public Class UtenzaAcqua
        Inherits Orm.Data.OrmTable
        ''' <summary>
        ''' Each argument defaults to Nothing and is passed unchanged to OrmTable, so how a missing
        ''' database, connection or transaction is resolved is left to the base class.
        ''' </summary>
        Sub New(Optional ByVal db As Orm.Data.OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' Nullable, so an instance can exist with no key value; PrimaryKey:=True marks this
        ''' property as the table key for the Orm layer.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition(PrimaryKey:=True)> _
        Public Property IDUtenzaAcqua As Nullable(Of Integer)

        <Orm.Data.OrmColumnDefinition()> _
        Public Property TipoSoggetto As Nullable(Of Integer)

        ''' <summary>
        ''' This read-only property still carries OrmColumnDefinition, so it is declared as a column
        ''' even though it has no setter and its value is always computed from Cognome, Nome and
        ''' RagioneSociale.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()> _
        Public ReadOnly Property Denominazione As String
            Get
                ' The test runs on the joined string, not on each part. If both Cognome and Nome
                ' are Nothing, the result is a single space, which counts as whitespace, so
                ' RagioneSociale is returned. With Cognome "Rossi" and Nome Nothing, the result is
                ' "Rossi " with a trailing space, and that string is returned.
                If String.IsNullOrWhiteSpace(Cognome & " " & Nome) Then
                    Return RagioneSociale
                Else
                    ' The surname comes first, with a single space before the first name, and
                    ' neither part is trimmed.
                    Return Cognome & " " & Nome
                End If
            End Get
        End Property


        <Orm.Data.OrmColumnDefinition()> _
        Public Property TipoUtenza As String

        ''' <summary>
        ''' Unlike the other numeric columns this one is not nullable, so a row with no batch set
        ''' holds 0. Its value is matched against UtenzaAcquaFlusso.IDImport by the foreign key on
        ''' UtenzeAcqua.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()> _
        Public Property fIDImport As Integer

        ''' <summary>
        ''' This is the only Validate in the class whose second argument is True; it also asks for
        ''' Integer typing with a length of 4.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(4, True, SmartETL.Attributes.ValidateAttribute.ValidationType.Integer)>
        Public Property AnnoRiferimento As Nullable(Of Integer)

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(16)>
        Public Property CodiceFiscaleTitolare As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(16)>
        Public Property CodiceFiscaleErogante As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property Cognome As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property Nome As String

        ''' <summary>
        ''' Date columns here use a length of 10 with ValidationType.Date; the same pattern appears
        ''' on DataInizioContratto and DataFineContratto.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10, False, SmartETL.Attributes.ValidateAttribute.ValidationType.Date)>
        Public Property DataNascita As Nullable(Of Date)

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(20)>
        Public Property CodiceIdentificativo As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property IndirizzoSede As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(5)>
        Public Property CapSede As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(4)>
        Public Property CodiceCatastale As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(255)>
        Public Property RagioneSociale As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(1)>
        Public Property Sesso As String

        ''' <summary>
        ''' The only column validated as Real, with a length of 10.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10, False, SmartETL.Attributes.ValidateAttribute.ValidationType.Real)>
        Public Property SpesaConsumo As Nullable(Of Double)

        ''' <summary>
        ''' The property is a Double, while its Validate attribute names ValidationType.Integer with
        ''' a length of 2.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(2, False, SmartETL.Attributes.ValidateAttribute.ValidationType.Integer)>
        Public Property NumeroMesiFatturazione As Nullable(Of Double)

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property Inquilino As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10)>
        Public Property Sezione As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10)>
        Public Property Foglio As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10)>
        Public Property Numero As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10)>
        Public Property Subalterno As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(50)>
        Public Property Misuratore As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10, False, SmartETL.Attributes.ValidateAttribute.ValidationType.Date)>
        Public Property DataInizioContratto As Nullable(Of Date)

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(10, False, SmartETL.Attributes.ValidateAttribute.ValidationType.Date)>
        Public Property DataFineContratto As Nullable(Of Date)

        ''' <summary>
        ''' The length of 11 is shorter than the length of 16 used for the two CodiceFiscale
        ''' columns.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(11)>
        Public Property PartitaIVA As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property ComuneNascita As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(2)>
        Public Property ProvinciaNascita As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(50)>
        Public Property StradaResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(255)>
        Public Property UbicazioneResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(20)>
        Public Property CivicoResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(20)>
        Public Property EsponenteResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property ComuneResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(100)>
        Public Property ProvinciaResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(200)>
        Public Property IndirizzoResidenza As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(255)>
        Public Property IndirizzoSpedizione As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(255)>
        Public Property AnnotazioniContratto As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(50)>
        Public Property TipologiaUso As String

        <Orm.Data.OrmColumnDefinition()>
        <SmartETL.Attributes.NameField()>
        <SmartETL.Attributes.Validate(50)>
        Public Property StatoContratto As String

    End Class

    ''' <summary>
    ''' Header row for one import batch. Its IDImport key is what each UtenzaAcqua.fIDImport refers
    ''' to.
    ''' </summary>
    <Orm.Data.OrmTableDefinition("utenzeacquaimport")>
    Public Class UtenzaAcquaFlusso
        Inherits Orm.Data.OrmTable
        Sub New(Optional ByVal db As Orm.Data.OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' Nullable, so the batch can exist with no key value; the child rows in UtenzeAcqua
        ''' reference this key through their fIDImport column.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition(PrimaryKey:=True)> _
        Public Property IDImport As Nullable(Of Integer)

        <Orm.Data.OrmColumnDefinition()> _
      Public Property IdentificativoFornitura As String

        <Orm.Data.OrmColumnDefinition()> _
        Public Property ProgressivoFornitura As Nullable(Of Integer)

        <Orm.Data.OrmColumnDefinition()> _
        Public Property DataFornitura As Nullable(Of Date)

        <Orm.Data.OrmColumnDefinition()> _
        Public Property TotaleRecord As Nullable(Of Integer)

        ''' <summary>
        ''' A column with the same name exists on UtenzaAcqua. This class declares no rule tying the
        ''' two values together.
        ''' </summary>
        <Orm.Data.OrmColumnDefinition()> _
        Public Property AnnoRiferimento As Nullable(Of Integer)

        ''' <summary>
        ''' The arguments name this class's IDImport first and the child's fIDImport second. The
        ''' list is created empty with each new instance, so it starts out not Nothing even before
        ''' any child rows are added.
        ''' </summary>
        <Orm.Data.OrmForeignKey("IDImport", "fIDImport")> _
        Public Property UtenzeAcqua As List(Of UtenzaAcqua) = New List(Of UtenzaAcqua)

    End Class

End Namespace
