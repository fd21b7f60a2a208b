' Describes one resident record in two forms: a row of table ENT_Anagrafe for the Orm layer, and a
' fixed-width text record for SmartETL. Every property except IDAnagrafe carries two attributes.
' OrmColumnDefinition ties it to a column, and FieldFixedLengthAttribute gives its start and width
' in the record. Date properties also name DateDD_MM_YYYYFormatter. The positions run back to back
' from 0 with no gaps or overlaps, so the record ends at 969 characters. The class holds no logic
' of its own: each property only reads or writes its backing field, and any conversion happens in
' the attribute-driven library code.
Imports SmartETL.Attributes
Imports Orm.Data
Imports SmartETL.Formatters

Namespace Model.Base.AnagrafeResidenti
    ''' <summary>
    ''' Both class attributes are needed together. OrmTableDefinition names the table ENT_Anagrafe,
    ''' and FixedLengthRecordAttribute marks the class as a fixed-width record whose fields are
    ''' placed by the property attributes below.
    ''' </summary>
    <OrmTableDefinition("ENT_Anagrafe")>
    <FixedLengthRecordAttribute()>
    Public Class Anagrafe
        Inherits OrmTable

        ''' <summary>
        ''' Each backing field pairs with exactly one property of the same name. The numeric and
        ''' date fields are Nullable, so a missing value is held as Nothing rather than as zero or a
        ''' default DateTime.
        ''' </summary>
        Private _IDAnagrafe As Nullable(Of Integer)
        Private _ANA_ANNO_ANAGRAFICA As Nullable(Of Integer)
        Private _ANA_COD_FIS As String
        ''' <summary>
        ''' This is Long rather than Integer because its ten-character field can hold up to
        ''' 9,999,999,999, which is above Integer's maximum of 2,147,483,647.
        ''' </summary>
        Private _ANA_NUM_FAM As Nullable(Of Long)
        Private _DATA_ISCR_FAMIGLIA As Nullable(Of DateTime)
        Private _DATA_USCITA_FAMIGLIA As Nullable(Of DateTime)
        Private _ANA_COGNOME As String
        Private _ANA_NOME As String
        Private _ANA_DATA_NAS As Nullable(Of DateTime)
        Private _ANA_SESSO As String
        Private _ANA_COD_POSIZIONE As Nullable(Of Integer)
        Private _ANA_COD_RELAZ_PAR As Nullable(Of Integer)
        Private _ANA_DES_STATO_CIV As String
        Private _ANA_DATA_MOR As Nullable(Of DateTime)
        Private _ANA_DES_COM_MOR As String
        Private _ANA_DATA_CANC As Nullable(Of DateTime)
        Private _ANA_COD_COM_CANC As Nullable(Of Integer)
        Private _ANA_DES_COM_CANC As String
        Private _ANA_COD_CAUS_CANC As Nullable(Of Integer)
        Private _ANA_DATA_ISCR As Nullable(Of DateTime)
        Private _ANA_COD_COM_ISCR As Nullable(Of Integer)
        Private _ANA_DES_COM_ISCR As String
        Private _ANA_INDIRIZZO As String
        Private _ANA_NUM_COMP_FAM As Nullable(Of Integer)
        Private _ANA_PATER As String
        Private _ANA_MATER As String
        Private _ANA_CONIUGE As String
        Private _ANA_COD_FIS_CONIUGE As String
        Private _ANA_PIANO As String
        Private _ANA_INTERNO As String
        Private _ANA_SUFFISSO As String
        Private _ANA_COD_VIA As Nullable(Of Integer)
        Private _ANA_COD_FRAZ As Nullable(Of Integer)
        Private _ANA_DES_FRAZ As String
        Private _ANA_COD_CIRC As Nullable(Of Integer)
        Private _ANA_DES_CIRC As String
        Private _ANA_DATA_CB_ABIT As Nullable(Of DateTime)
        Private _ANA_NUM_CIVICO As String
        Private _ANA_BARRATO As String
        Private _ANA_SCALA As String
        Private _ANA_SCALA_1 As String
        ''' <summary>
        ''' Kept as String, like the other text-like fields, so leading zeros survive exactly as
        ''' they appear; a numeric type would drop them.
        ''' </summary>
        Private _ANA_CAP As String
        Private _ANA_NUM_IND As Nullable(Of Integer)

        ''' <summary>
        ''' The parameterless constructor leaves every backing field at Nothing until a property is
        ''' set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Passes the OrmDb, connection and transaction straight to the OrmTable constructor and
        ''' adds nothing of its own.
        ''' </summary>
        Public Sub New(ByVal db As OrmDb, ByVal dbConn As Common.DbConnection, ByVal dbTrans As Common.DbTransaction)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' This is the only property marked PrimaryKey and the only one without a
        ''' FieldFixedLengthAttribute. It therefore takes no part in the 969-character fixed-width
        ''' layout.
        ''' </summary>
        <OrmColumnDefinition(PrimaryKey:=True)>
        Public Property IDAnagrafe As Nullable(Of Integer)
            Get
                Return _IDAnagrafe
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _IDAnagrafe = value
            End Set
        End Property

        ''' <summary>
        ''' The first field of the layout: start 0, width 4. Each later start equals the previous
        ''' start plus its width, e.g. 0+4=4 for ANA_COD_FIS and 4+16=20 for ANA_NUM_FAM. Changing
        ''' any width keeps the layout contiguous only if every later start moves by the same
        ''' amount.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(0, 4, True)>
        Public Property ANA_ANNO_ANAGRAFICA As Nullable(Of Integer)
            Get
                Return _ANA_ANNO_ANAGRAFICA
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_ANNO_ANAGRAFICA = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_COD_FIS and ANA_COD_FIS_CONIUGE both use width 16 and type String, so values with
        ''' letters as well as digits fit without conversion.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(4, 16, True)>
        Public Property ANA_COD_FIS As String
            Get
                Return _ANA_COD_FIS
            End Get
            Set(ByVal value As String)
                _ANA_COD_FIS = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(20, 10, True)>
        Public Property ANA_NUM_FAM As Nullable(Of Long)
            Get
                Return _ANA_NUM_FAM
            End Get
            Set(ByVal value As Nullable(Of Long))
                _ANA_NUM_FAM = value
            End Set
        End Property

        ''' <summary>
        ''' Dates use width 10 with DateDD_MM_YYYYFormatter. The same pair appears on all seven date
        ''' properties, so changing the date text format means changing every one of them.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(30, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property DATA_ISCR_FAMIGLIA As Nullable(Of DateTime)
            Get
                Return _DATA_ISCR_FAMIGLIA
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _DATA_ISCR_FAMIGLIA = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(40, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property DATA_USCITA_FAMIGLIA As Nullable(Of DateTime)
            Get
                Return _DATA_USCITA_FAMIGLIA
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _DATA_USCITA_FAMIGLIA = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_COGNOME spans 50 to 96 (width 47) and ANA_NOME spans 97 to 132 (width 36). Text
        ''' longer than these widths has no room in the record.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(50, 47, True)>
        Public Property ANA_COGNOME As String
            Get
                Return _ANA_COGNOME
            End Get
            Set(ByVal value As String)
                _ANA_COGNOME = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(97, 36, True)>
        Public Property ANA_NOME As String
            Get
                Return _ANA_NOME
            End Get
            Set(ByVal value As String)
                _ANA_NOME = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(133, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property ANA_DATA_NAS As Nullable(Of DateTime)
            Get
                Return _ANA_DATA_NAS
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _ANA_DATA_NAS = value
            End Set
        End Property

        ''' <summary>
        ''' Width 1, the narrowest field. It sits at 143, where ANA_DATA_NAS ends (133+10).
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(143, 1, True)>
        Public Property ANA_SESSO As String
            Get
                Return _ANA_SESSO
            End Get
            Set(ByVal value As String)
                _ANA_SESSO = value
            End Set
        End Property

        ''' <summary>
        ''' Two-character codes such as this one and ANA_COD_RELAZ_PAR map to Nullable(Of Integer).
        ''' A value written as 07 is therefore held as 7, and its leading zero is not kept.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(144, 2, True)>
        Public Property ANA_COD_POSIZIONE As Nullable(Of Integer)
            Get
                Return _ANA_COD_POSIZIONE
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_POSIZIONE = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(146, 2, True)>
        Public Property ANA_COD_RELAZ_PAR As Nullable(Of Integer)
            Get
                Return _ANA_COD_RELAZ_PAR
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_RELAZ_PAR = value
            End Set
        End Property

        ''' <summary>
        ''' A 16-character String rather than a numeric code, so unlike the ANA_COD_ fields around
        ''' it, its content is kept as text.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(148, 16, True)>
        Public Property ANA_DES_STATO_CIV As String
            Get
                Return _ANA_DES_STATO_CIV
            End Get
            Set(ByVal value As String)
                _ANA_DES_STATO_CIV = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(164, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property ANA_DATA_MOR As Nullable(Of DateTime)
            Get
                Return _ANA_DATA_MOR
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _ANA_DATA_MOR = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_DES_COM_MOR, ANA_DES_COM_CANC and ANA_DES_COM_ISCR are each 40-character Strings.
        ''' Each follows a date or a numeric code, and the codes beside them are Integers.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(174, 40, True)>
        Public Property ANA_DES_COM_MOR As String
            Get
                Return _ANA_DES_COM_MOR
            End Get
            Set(ByVal value As String)
                _ANA_DES_COM_MOR = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(214, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property ANA_DATA_CANC As Nullable(Of DateTime)
            Get
                Return _ANA_DATA_CANC
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _ANA_DATA_CANC = value
            End Set
        End Property

        ''' <summary>
        ''' Six-character codes (this one, ANA_COD_COM_ISCR and ANA_COD_VIA) fit in Integer, since
        ''' 999,999 is far below its maximum.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(224, 6, True)>
        Public Property ANA_COD_COM_CANC As Nullable(Of Integer)
            Get
                Return _ANA_COD_COM_CANC
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_COM_CANC = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(230, 40, True)>
        Public Property ANA_DES_COM_CANC As String
            Get
                Return _ANA_DES_COM_CANC
            End Get
            Set(ByVal value As String)
                _ANA_DES_COM_CANC = value
            End Set
        End Property

        ''' <summary>
        ''' Width 3, starting at 270 = 230+40, where ANA_DES_COM_CANC ends.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(270, 3, True)>
        Public Property ANA_COD_CAUS_CANC As Nullable(Of Integer)
            Get
                Return _ANA_COD_CAUS_CANC
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_CAUS_CANC = value
            End Set
        End Property

        ''' <summary>
        ''' Another date at width 10. It starts at 273 and ends before ANA_COD_COM_ISCR at 283.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(273, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property ANA_DATA_ISCR As Nullable(Of DateTime)
            Get
                Return _ANA_DATA_ISCR
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _ANA_DATA_ISCR = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(283, 6, True)>
        Public Property ANA_COD_COM_ISCR As Nullable(Of Integer)
            Get
                Return _ANA_COD_COM_ISCR
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_COM_ISCR = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(289, 40, True)>
        Public Property ANA_DES_COM_ISCR As String
            Get
                Return _ANA_DES_COM_ISCR
            End Get
            Set(ByVal value As String)
                _ANA_DES_COM_ISCR = value
            End Set
        End Property

        ''' <summary>
        ''' The widest field at 200 characters, spanning 329 to 528. The next field starts at 529 =
        ''' 329+200.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(329, 200, True)>
        Public Property ANA_INDIRIZZO As String
            Get
                Return _ANA_INDIRIZZO
            End Get
            Set(ByVal value As String)
                _ANA_INDIRIZZO = value
            End Set
        End Property

        ''' <summary>
        ''' A six-character numeric field held as Nullable(Of Integer), placed right after
        ''' ANA_INDIRIZZO.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(529, 6, True)>
        Public Property ANA_NUM_COMP_FAM As Nullable(Of Integer)
            Get
                Return _ANA_NUM_COMP_FAM
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_NUM_COMP_FAM = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_PATER and ANA_MATER share width 73 and sit back to back at 535 and 608 (535+73).
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(535, 73, True)>
        Public Property ANA_PATER As String
            Get
                Return _ANA_PATER
            End Get
            Set(ByVal value As String)
                _ANA_PATER = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(608, 73, True)>
        Public Property ANA_MATER As String
            Get
                Return _ANA_MATER
            End Get
            Set(ByVal value As String)
                _ANA_MATER = value
            End Set
        End Property

        ''' <summary>
        ''' Width 84, spanning 681 = 608+73 to 764. ANA_COD_FIS_CONIUGE follows at 765.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(681, 84, True)>
        Public Property ANA_CONIUGE As String
            Get
                Return _ANA_CONIUGE
            End Get
            Set(ByVal value As String)
                _ANA_CONIUGE = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(765, 16, True)>
        Public Property ANA_COD_FIS_CONIUGE As String
            Get
                Return _ANA_COD_FIS_CONIUGE
            End Get
            Set(ByVal value As String)
                _ANA_COD_FIS_CONIUGE = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_PIANO and ANA_INTERNO are nine-character Strings at 781 and 790, so their content is
        ''' not converted to a number.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(781, 9, True)>
        Public Property ANA_PIANO As String
            Get
                Return _ANA_PIANO
            End Get
            Set(ByVal value As String)
                _ANA_PIANO = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(790, 9, True)>
        Public Property ANA_INTERNO As String
            Get
                Return _ANA_INTERNO
            End Get
            Set(ByVal value As String)
                _ANA_INTERNO = value
            End Set
        End Property

        ''' <summary>
        ''' Width 16 at 799. The next start, 815, is where ANA_COD_VIA begins.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(799, 16, True)>
        Public Property ANA_SUFFISSO As String
            Get
                Return _ANA_SUFFISSO
            End Get
            Set(ByVal value As String)
                _ANA_SUFFISSO = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(815, 6, True)>
        Public Property ANA_COD_VIA As Nullable(Of Integer)
            Get
                Return _ANA_COD_VIA
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_VIA = value
            End Set
        End Property

        ''' <summary>
        ''' Each two-character code here is followed by a 50-character description: ANA_COD_FRAZ at
        ''' 821 then ANA_DES_FRAZ at 823, and ANA_COD_CIRC at 873 then ANA_DES_CIRC at 875.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(821, 2, True)>
        Public Property ANA_COD_FRAZ As Nullable(Of Integer)
            Get
                Return _ANA_COD_FRAZ
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_FRAZ = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(823, 50, True)>
        Public Property ANA_DES_FRAZ As String
            Get
                Return _ANA_DES_FRAZ
            End Get
            Set(ByVal value As String)
                _ANA_DES_FRAZ = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(873, 2, True)>
        Public Property ANA_COD_CIRC As Nullable(Of Integer)
            Get
                Return _ANA_COD_CIRC
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_COD_CIRC = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(875, 50, True)>
        Public Property ANA_DES_CIRC As String
            Get
                Return _ANA_DES_CIRC
            End Get
            Set(ByVal value As String)
                _ANA_DES_CIRC = value
            End Set
        End Property

        ''' <summary>
        ''' The last date property in the layout, spanning 925 to 934. It begins where ANA_DES_CIRC
        ''' ends (875+50).
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(925, 10, GetType(DateDD_MM_YYYYFormatter), True)>
        Public Property ANA_DATA_CB_ABIT As Nullable(Of DateTime)
            Get
                Return _ANA_DATA_CB_ABIT
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _ANA_DATA_CB_ABIT = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_NUM_CIVICO and ANA_BARRATO are both five-character Strings, at 935 and 940. The
        ''' civic number is kept as text even though its name suggests a number.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(935, 5, True)>
        Public Property ANA_NUM_CIVICO As String
            Get
                Return _ANA_NUM_CIVICO
            End Get
            Set(ByVal value As String)
                _ANA_NUM_CIVICO = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(940, 5, True)>
        Public Property ANA_BARRATO As String
            Get
                Return _ANA_BARRATO
            End Get
            Set(ByVal value As String)
                _ANA_BARRATO = value
            End Set
        End Property

        ''' <summary>
        ''' ANA_SCALA (7 characters at 945) and ANA_SCALA_1 (2 characters at 952) are separate
        ''' properties and columns despite the shared stem.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(945, 7, True)>
        Public Property ANA_SCALA As String
            Get
                Return _ANA_SCALA
            End Get
            Set(ByVal value As String)
                _ANA_SCALA = value
            End Set
        End Property

        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(952, 2, True)>
        Public Property ANA_SCALA_1 As String
            Get
                Return _ANA_SCALA_1
            End Get
            Set(ByVal value As String)
                _ANA_SCALA_1 = value
            End Set
        End Property

        ''' <summary>
        ''' Five characters at 954, following ANA_SCALA_1 (952+2).
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(954, 5, True)>
        Public Property ANA_CAP As String
            Get
                Return _ANA_CAP
            End Get
            Set(ByVal value As String)
                _ANA_CAP = value
            End Set
        End Property

        ''' <summary>
        ''' The final field: 959+10 = 969, the full record width. A field appended to the layout
        ''' would start at 969.
        ''' </summary>
        <OrmColumnDefinition()>
        <FieldFixedLengthAttribute(959, 10, True)>
        Public Property ANA_NUM_IND As Nullable(Of Integer)
            Get
                Return _ANA_NUM_IND
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _ANA_NUM_IND = value
            End Set
        End Property
    End Class
End Namespace
