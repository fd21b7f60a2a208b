' Describes one row of the ENT_AnagrafeResidenti table as an OrmTable: each property is a column
' and IDAnagrafeResidenti is the primary key. The FixedLengthRecord attribute from SmartETL tags
' the type as a fixed-length text record. The mapping profile fills instances from Anagrafe
' objects. Number and date properties are nullable, so any of those columns can hold no value.
Imports Orm.Data
Imports SmartETL.Attributes


Namespace Model.Base.AnagrafeResidenti

    <OrmTableDefinition("ENT_AnagrafeResidenti")>
    <FixedLengthRecordAttribute>
    Public Class AnagrafeResidenti
        Inherits OrmTable


        ''' <summary>
        ''' Passes Nothing for the database, connection and transaction. An instance built this way
        ''' needs Db and Connection set before SaveChanges, as ExecuteImport does for its OrmTable
        ''' records.
        ''' </summary>
        Public Sub New()
            MyBase.New(Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the row at creation to the given database, connection and transaction, which are
        ''' handed to OrmTable unchanged.
        ''' </summary>
        Public Sub New(db As OrmDb, dbConn As Common.DbConnection, dbTrans As Common.DbTransaction)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' This is the only column marked PrimaryKey in this type, and its Integer? type lets it be
        ''' Nothing.
        ''' </summary>
        <OrmColumnDefinition(PrimaryKey:=True)>
        Property IDAnagrafeResidenti As Integer?

        <OrmColumnDefinition()>
        Property ANA_ANNO_ANAGRAFICA As Integer?

        <OrmColumnDefinition()>
        Property ANA_COD_FIS As String
        ''' <summary>
        ''' Long? rather than Integer?, so this column can hold values beyond Integer.MaxValue
        ''' (2147483647).
        ''' </summary>
        <OrmColumnDefinition()>
        Property ANA_NUM_FAM As Long?
        ''' <summary>
        ''' Dates are DateTime?, so a missing date is Nothing rather than DateTime.MinValue.
        ''' </summary>
        <OrmColumnDefinition()>
        Property DATA_ISCR_FAMIGLIA As DateTime?
        <OrmColumnDefinition()>
        Property DATA_USCITA_FAMIGLIA As DateTime?
        <OrmColumnDefinition()>
        Property ANA_COGNOME As String
        <OrmColumnDefinition()>
        Property ANA_NOME As String
        <OrmColumnDefinition()>
        Property ANA_DATA_NAS As DateTime?
        <OrmColumnDefinition()>
        Property ANA_SESSO As String
        <OrmColumnDefinition()>
        Property ANA_COD_POSIZIONE As Integer?
        <OrmColumnDefinition()>
        Property ANA_COD_RELAZ_PAR As Integer?
        <OrmColumnDefinition()>
        Property ANA_DES_STATO_CIV As String
        <OrmColumnDefinition()>
        Property ANA_DATA_MOR As DateTime?
        <OrmColumnDefinition()>
        Property ANA_DES_COM_MOR As String
        <OrmColumnDefinition()>
        Property ANA_DATA_CANC As DateTime?
        <OrmColumnDefinition()>
        Property ANA_COD_COM_CANC As Integer?
        <OrmColumnDefinition()>
        Property ANA_DES_COM_CANC As String
        <OrmColumnDefinition()>
        Property ANA_COD_CAUS_CANC As Integer?
        <OrmColumnDefinition()>
        Property ANA_DATA_ISCR As DateTime?
        <OrmColumnDefinition()>
        Property ANA_COD_COM_ISCR As Integer?
        <OrmColumnDefinition()>
        Property ANA_DES_COM_ISCR As String
        <OrmColumnDefinition()>
        Property ANA_INDIRIZZO As String
        <OrmColumnDefinition()>
        Property ANA_NUM_COMP_FAM As Integer?
        <OrmColumnDefinition()>
        Property ANA_PATER As String
        <OrmColumnDefinition()>
        Property ANA_MATER As String
        <OrmColumnDefinition()>
        Property ANA_CONIUGE As String
        <OrmColumnDefinition()>
        Property ANA_COD_FIS_CONIUGE As String
        <OrmColumnDefinition()>
        Property ANA_PIANO As String
        <OrmColumnDefinition()>
        Property ANA_INTERNO As String
        <OrmColumnDefinition()>
        Property ANA_SUFFISSO As String
        <OrmColumnDefinition()>
        Property ANA_COD_VIA As Integer?
        <OrmColumnDefinition()>
        Property ANA_COD_FRAZ As Integer?
        <OrmColumnDefinition()>
        Property ANA_DES_FRAZ As String
        <OrmColumnDefinition()>
        Property ANA_COD_CIRC As Integer?
        <OrmColumnDefinition()>
        Property ANA_DES_CIRC As String
        <OrmColumnDefinition()>
        Property ANA_DATA_CB_ABIT As DateTime?
        ''' <summary>
        ''' Kept as String, so a value mixing digits and letters, such as 12A, fits.
        ''' </summary>
        <OrmColumnDefinition()>
        Property ANA_NUM_CIVICO As String
        <OrmColumnDefinition()>
        Property ANA_BARRATO As String
        <OrmColumnDefinition()>
        Property ANA_SCALA As String
        <OrmColumnDefinition()>
        Property ANA_SCALA_1 As String
        ''' <summary>
        ''' Kept as String, so a value such as 00042 keeps its leading zeros.
        ''' </summary>
        <OrmColumnDefinition()>
        Property ANA_CAP As String

    End Class
End Namespace
