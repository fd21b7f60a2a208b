Option Strict Off
Option Explicit On

' Dataset-level members of the typed DataSet (the other pieces hold the table and row code).
Partial Public Class dsRiepilogoAttivitaAnnualiSettore

    Private tableAttivitaAnnuali As AttivitaAnnualiDataTable

    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    Public ReadOnly Property AttivitaAnnuali() As AttivitaAnnualiDataTable
        Get
            Return Me.tableAttivitaAnnuali
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "dsRiepilogoAttivitaAnnualiSettore"
        Me.Namespace = "http://tempuri.org/dsRiepilogoAttivitaAnnualiSettore.xsd"
        Me.EnforceConstraints = True
        Me.tableAttivitaAnnuali = New AttivitaAnnualiDataTable()
        MyBase.Tables.Add(Me.tableAttivitaAnnuali)
    End Sub

    Public Delegate Sub AttivitaAnnualiRowChangeEventHandler(ByVal sender As Object, ByVal e As AttivitaAnnualiRowChangeEvent)

    Partial Public Class AttivitaAnnualiDataTable
        Private columnDicOreTotale As Global.System.Data.DataColumn
        Private columnDicMTotale As Global.System.Data.DataColumn
        Private columnDicOreMTotale As Global.System.Data.DataColumn
        Private columnNovOreTotale As Global.System.Data.DataColumn
        Private columnNovMTotale As Global.System.Data.DataColumn
        Private columnNovOreMTotale As Global.System.Data.DataColumn
        Private columnOttOreTotale As Global.System.Data.DataColumn
        Private columnOttMTotale As Global.System.Data.DataColumn
        Private columnOttOreMTotale As Global.System.Data.DataColumn
        Private columnSetOreTotale As Global.System.Data.DataColumn
        Private columnSetMTotale As Global.System.Data.DataColumn
        Private columnSetOreMTotale As Global.System.Data.DataColumn
        Private columnAgoOreTotale As Global.System.Data.DataColumn
        Private columnAgoMTotale As Global.System.Data.DataColumn
        Private columnAgoOreMTotale As Global.System.Data.DataColumn
        Private columnLugOreTotale As Global.System.Data.DataColumn
        Private columnLugMTotale As Global.System.Data.DataColumn
        Private columnLugOreMTotale As Global.System.Data.DataColumn
        Private columnGiuOreTotale As Global.System.Data.DataColumn
        Private columnGiuMTotale As Global.System.Data.DataColumn
        Private columnGiuOreMTotale As Global.System.Data.DataColumn
        Private columnDescrizioneAttivita As Global.System.Data.DataColumn
        Private columnGenOre As Global.System.Data.DataColumn
        Private columnGenM As Global.System.Data.DataColumn
        Private columnGenOreM As Global.System.Data.DataColumn
        Private columnFebOre As Global.System.Data.DataColumn
        Private columnFebM As Global.System.Data.DataColumn
        Private columnFebOreM As Global.System.Data.DataColumn
        Private columnMarOre As Global.System.Data.DataColumn
        Private columnMarM As Global.System.Data.DataColumn
        Private columnMarOreM As Global.System.Data.DataColumn
        Private columnAprOre As Global.System.Data.DataColumn
        Private columnAprM As Global.System.Data.DataColumn
        Private columnAprOreM As Global.System.Data.DataColumn
        Private columnMagOre As Global.System.Data.DataColumn
        Private columnMagM As Global.System.Data.DataColumn
        Private columnMagOreM As Global.System.Data.DataColumn
        Private columnGiuOre As Global.System.Data.DataColumn
        Private columnGiuM As Global.System.Data.DataColumn
        Private columnGiuOreM As Global.System.Data.DataColumn
        Private columnLugOre As Global.System.Data.DataColumn
        Private columnLugM As Global.System.Data.DataColumn
        Private columnLugOreM As Global.System.Data.DataColumn
        Private columnAgoOre As Global.System.Data.DataColumn
        Private columnAgoM As Global.System.Data.DataColumn
        Private columnAgoOreM As Global.System.Data.DataColumn
        Private columnSetOre As Global.System.Data.DataColumn
        Private columnSetM As Global.System.Data.DataColumn
        Private columnSetOreM As Global.System.Data.DataColumn
        Private columnOttOre As Global.System.Data.DataColumn
        Private columnOttM As Global.System.Data.DataColumn
        Private columnOttOreM As Global.System.Data.DataColumn
        Private columnNovOre As Global.System.Data.DataColumn
        Private columnNovM As Global.System.Data.DataColumn
        Private columnNovOreM As Global.System.Data.DataColumn
        Private columnAprOreTotale As Global.System.Data.DataColumn
        Private columnAprMTotale As Global.System.Data.DataColumn
        Private columnMagOreTotale As Global.System.Data.DataColumn
        Private columnMagMTotale As Global.System.Data.DataColumn
        Private columnMagOreMTotale As Global.System.Data.DataColumn
        Private columnAprOreMTotale As Global.System.Data.DataColumn
        Private columnMarOreTotale As Global.System.Data.DataColumn
        Private columnMarMTotale As Global.System.Data.DataColumn
        Private columnMarOreMTotale As Global.System.Data.DataColumn
        Private columnFebOreTotale As Global.System.Data.DataColumn
        Private columnFebMTotale As Global.System.Data.DataColumn
        Private columnFebOreMTotale As Global.System.Data.DataColumn
        Private columnDicOre As Global.System.Data.DataColumn
        Private columnDicM As Global.System.Data.DataColumn
        Private columnDicOreM As Global.System.Data.DataColumn
        Private columnSettore As Global.System.Data.DataColumn
        Private columnidutente As Global.System.Data.DataColumn
        Private columndescrizioneutente As Global.System.Data.DataColumn
        Private columnidattivita As Global.System.Data.DataColumn
        Private columnGenOreTotale As Global.System.Data.DataColumn
        Private columnGenMTotale As Global.System.Data.DataColumn
        Private columnGenOreMTotale As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "AttivitaAnnuali"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property DicOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicOreTotale
            End Get
        End Property

        Public ReadOnly Property DicMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicMTotale
            End Get
        End Property

        Public ReadOnly Property DicOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicOreMTotale
            End Get
        End Property

        Public ReadOnly Property NovOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovOreTotale
            End Get
        End Property

        Public ReadOnly Property NovMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovMTotale
            End Get
        End Property

        Public ReadOnly Property NovOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovOreMTotale
            End Get
        End Property

        Public ReadOnly Property OttOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttOreTotale
            End Get
        End Property

        Public ReadOnly Property OttMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttMTotale
            End Get
        End Property

        Public ReadOnly Property OttOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttOreMTotale
            End Get
        End Property

        Public ReadOnly Property SetOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetOreTotale
            End Get
        End Property

        Public ReadOnly Property SetMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetMTotale
            End Get
        End Property

        Public ReadOnly Property SetOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetOreMTotale
            End Get
        End Property

        Public ReadOnly Property AgoOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoOreTotale
            End Get
        End Property

        Public ReadOnly Property AgoMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoMTotale
            End Get
        End Property

        Public ReadOnly Property AgoOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoOreMTotale
            End Get
        End Property

        Public ReadOnly Property LugOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugOreTotale
            End Get
        End Property

        Public ReadOnly Property LugMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugMTotale
            End Get
        End Property

        Public ReadOnly Property LugOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugOreMTotale
            End Get
        End Property

        Public ReadOnly Property GiuOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuOreTotale
            End Get
        End Property

        Public ReadOnly Property GiuMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuMTotale
            End Get
        End Property

        Public ReadOnly Property GiuOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuOreMTotale
            End Get
        End Property

        Public ReadOnly Property DescrizioneAttivitaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescrizioneAttivita
            End Get
        End Property

        Public ReadOnly Property GenOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenOre
            End Get
        End Property

        Public ReadOnly Property GenMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenM
            End Get
        End Property

        Public ReadOnly Property GenOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenOreM
            End Get
        End Property

        Public ReadOnly Property FebOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebOre
            End Get
        End Property

        Public ReadOnly Property FebMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebM
            End Get
        End Property

        Public ReadOnly Property FebOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebOreM
            End Get
        End Property

        Public ReadOnly Property MarOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarOre
            End Get
        End Property

        Public ReadOnly Property MarMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarM
            End Get
        End Property

        Public ReadOnly Property MarOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarOreM
            End Get
        End Property

        Public ReadOnly Property AprOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprOre
            End Get
        End Property

        Public ReadOnly Property AprMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprM
            End Get
        End Property

        Public ReadOnly Property AprOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprOreM
            End Get
        End Property

        Public ReadOnly Property MagOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagOre
            End Get
        End Property

        Public ReadOnly Property MagMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagM
            End Get
        End Property

        Public ReadOnly Property MagOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagOreM
            End Get
        End Property

        Public ReadOnly Property GiuOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuOre
            End Get
        End Property

        Public ReadOnly Property GiuMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuM
            End Get
        End Property

        Public ReadOnly Property GiuOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGiuOreM
            End Get
        End Property
    End Class

    Public Class AttivitaAnnualiRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As AttivitaAnnualiRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As AttivitaAnnualiRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As AttivitaAnnualiRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
