Option Strict Off
Option Explicit On

Partial Public Class dsRiepilogoAttivitaAnnualiGenerali
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttivitaAnnualiDataTable
        Inherits Global.System.Data.TypedTableBase(Of AttivitaAnnualiRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LugOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LugMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LugOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLugOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AgoOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AgoMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AgoOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgoOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SetOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SetMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SetOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OttOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OttMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OttOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOttOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NovOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NovMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NovOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNovOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AprOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprOreTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AprMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MagOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagOreTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MagMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MagOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMagOreMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AprOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAprOreMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MarOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarOreTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MarMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MarOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMarOreMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FebOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebOreTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FebMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FebOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFebOreMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DicOreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicOre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DicMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DicOreMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDicOreM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SettoreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSettore
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idsettoreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidsettore
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property descrizionesettoreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndescrizionesettore
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property idattivitaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnidattivita
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GenOreTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenOreTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GenMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GenOreMTotaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenOreMTotale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AttivitaAnnualiRow
            Get
                Return CType(Me.Rows(index),AttivitaAnnualiRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event AttivitaAnnualiRowChanging As AttivitaAnnualiRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event AttivitaAnnualiRowChanged As AttivitaAnnualiRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event AttivitaAnnualiRowDeleting As AttivitaAnnualiRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event AttivitaAnnualiRowDeleted As AttivitaAnnualiRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddAttivitaAnnualiRow(ByVal row As AttivitaAnnualiRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddAttivitaAnnualiRow( _
                    ByVal DicOreTotale As String,  _
                    ByVal DicMTotale As String,  _
                    ByVal DicOreMTotale As String,  _
                    ByVal NovOreTotale As String,  _
                    ByVal NovMTotale As String,  _
                    ByVal NovOreMTotale As String,  _
                    ByVal OttOreTotale As String,  _
                    ByVal OttMTotale As String,  _
                    ByVal OttOreMTotale As String,  _
                    ByVal SetOreTotale As String,  _
                    ByVal SetMTotale As String,  _
                    ByVal SetOreMTotale As String,  _
                    ByVal AgoOreTotale As String,  _
                    ByVal AgoMTotale As String,  _
                    ByVal AgoOreMTotale As String,  _
                    ByVal LugOreTotale As String,  _
                    ByVal LugMTotale As String,  _
                    ByVal LugOreMTotale As String,  _
                    ByVal GiuOreTotale As String,  _
                    ByVal GiuMTotale As String,  _
                    ByVal GiuOreMTotale As String,  _
                    ByVal DescrizioneAttivita As String,  _
                    ByVal GenOre As String,  _
                    ByVal GenM As String,  _
                    ByVal GenOreM As Double,  _
                    ByVal FebOre As String,  _
                    ByVal FebM As String,  _
                    ByVal FebOreM As Double,  _
                    ByVal MarOre As String,  _
                    ByVal MarM As String,  _
                    ByVal MarOreM As Double,  _
                    ByVal AprOre As String,  _
                    ByVal AprM As String,  _
                    ByVal AprOreM As Double,  _
                    ByVal MagOre As String,  _
                    ByVal MagM As String,  _
                    ByVal MagOreM As Double,  _
                    ByVal GiuOre As String,  _
                    ByVal GiuM As String,  _
                    ByVal GiuOreM As Double,  _
                    ByVal LugOre As String,  _
                    ByVal LugM As String,  _
                    ByVal LugOreM As Double,  _
                    ByVal AgoOre As String,  _
                    ByVal AgoM As String,  _
                    ByVal AgoOreM As Double,  _
                    ByVal SetOre As String,  _
                    ByVal SetM As String,  _
                    ByVal SetOreM As Double,  _
                    ByVal OttOre As String,  _
                    ByVal OttM As String,  _
                    ByVal OttOreM As Double,  _
                    ByVal NovOre As String,  _
                    ByVal NovM As String,  _
                    ByVal NovOreM As Double,  _
                    ByVal AprOreTotale As String,  _
                    ByVal AprMTotale As String,  _
                    ByVal MagOreTotale As String,  _
                    ByVal MagMTotale As String,  _
                    ByVal MagOreMTotale As String,  _
                    ByVal AprOreMTotale As String,  _
                    ByVal MarOreTotale As String,  _
                    ByVal MarMTotale As String,  _
                    ByVal MarOreMTotale As String,  _
                    ByVal FebOreTotale As String,  _
                    ByVal FebMTotale As String,  _
                    ByVal FebOreMTotale As String,  _
                    ByVal DicOre As String,  _
                    ByVal DicM As String,  _
                    ByVal DicOreM As Double,  _
                    ByVal Settore As String,  _
                    ByVal idsettore As Long,  _
                    ByVal descrizionesettore As String,  _
                    ByVal idattivita As Long,  _
                    ByVal GenOreTotale As String,  _
                    ByVal GenMTotale As String,  _
                    ByVal GenOreMTotale As String) As AttivitaAnnualiRow
            Dim rowAttivitaAnnualiRow As AttivitaAnnualiRow = CType(Me.NewRow,AttivitaAnnualiRow)
            Dim columnValuesArray() As Object = New Object() {DicOreTotale, DicMTotale, DicOreMTotale, NovOreTotale, NovMTotale, NovOreMTotale, OttOreTotale, OttMTotale, OttOreMTotale, SetOreTotale, SetMTotale, SetOreMTotale, AgoOreTotale, AgoMTotale, AgoOreMTotale, LugOreTotale, LugMTotale, LugOreMTotale, GiuOreTotale, GiuMTotale, GiuOreMTotale, DescrizioneAttivita, GenOre, GenM, GenOreM, FebOre, FebM, FebOreM, MarOre, MarM, MarOreM, AprOre, AprM, AprOreM, MagOre, MagM, MagOreM, GiuOre, GiuM, GiuOreM, LugOre, LugM, LugOreM, AgoOre, AgoM, AgoOreM, SetOre, SetM, SetOreM, OttOre, OttM, OttOreM, NovOre, NovM, NovOreM, AprOreTotale, AprMTotale, MagOreTotale, MagMTotale, MagOreMTotale, AprOreMTotale, MarOreTotale, MarMTotale, MarOreMTotale, FebOreTotale, FebMTotale, FebOreMTotale, DicOre, DicM, DicOreM, Settore, idsettore, descrizionesettore, idattivita, GenOreTotale, GenMTotale, GenOreMTotale}
            rowAttivitaAnnualiRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAttivitaAnnualiRow)
            Return rowAttivitaAnnualiRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AttivitaAnnualiDataTable = CType(MyBase.Clone,AttivitaAnnualiDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AttivitaAnnualiDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDicOreTotale = MyBase.Columns("DicOreTotale")
            Me.columnDicMTotale = MyBase.Columns("DicMTotale")
            Me.columnDicOreMTotale = MyBase.Columns("DicOreMTotale")
            Me.columnNovOreTotale = MyBase.Columns("NovOreTotale")
            Me.columnNovMTotale = MyBase.Columns("NovMTotale")
            Me.columnNovOreMTotale = MyBase.Columns("NovOreMTotale")
            Me.columnOttOreTotale = MyBase.Columns("OttOreTotale")
            Me.columnOttMTotale = MyBase.Columns("OttMTotale")
            Me.columnOttOreMTotale = MyBase.Columns("OttOreMTotale")
            Me.columnSetOreTotale = MyBase.Columns("SetOreTotale")
            Me.columnSetMTotale = MyBase.Columns("SetMTotale")
            Me.columnSetOreMTotale = MyBase.Columns("SetOreMTotale")
            Me.columnAgoOreTotale = MyBase.Columns("AgoOreTotale")
            Me.columnAgoMTotale = MyBase.Columns("AgoMTotale")
            Me.columnAgoOreMTotale = MyBase.Columns("AgoOreMTotale")
            Me.columnLugOreTotale = MyBase.Columns("LugOreTotale")
            Me.columnLugMTotale = MyBase.Columns("LugMTotale")
            Me.columnLugOreMTotale = MyBase.Columns("LugOreMTotale")
            Me.columnGiuOreTotale = MyBase.Columns("GiuOreTotale")
            Me.columnGiuMTotale = MyBase.Columns("GiuMTotale")
            Me.columnGiuOreMTotale = MyBase.Columns("GiuOreMTotale")
            Me.columnDescrizioneAttivita = MyBase.Columns("DescrizioneAttivita")
            Me.columnGenOre = MyBase.Columns("GenOre")
            Me.columnGenM = MyBase.Columns("GenM")
            Me.columnGenOreM = MyBase.Columns("GenOreM")
            Me.columnFebOre = MyBase.Columns("FebOre")
            Me.columnFebM = MyBase.Columns("FebM")
            Me.columnFebOreM = MyBase.Columns("FebOreM")
            Me.columnMarOre = MyBase.Columns("MarOre")
            Me.columnMarM = MyBase.Columns("MarM")
            Me.columnMarOreM = MyBase.Columns("MarOreM")
            Me.columnAprOre = MyBase.Columns("AprOre")
            Me.columnAprM = MyBase.Columns("AprM")
            Me.columnAprOreM = MyBase.Columns("AprOreM")
            Me.columnMagOre = MyBase.Columns("MagOre")
            Me.columnMagM = MyBase.Columns("MagM")
            Me.columnMagOreM = MyBase.Columns("MagOreM")
            Me.columnGiuOre = MyBase.Columns("GiuOre")
            Me.columnGiuM = MyBase.Columns("GiuM")
            Me.columnGiuOreM = MyBase.Columns("GiuOreM")
            Me.columnLugOre = MyBase.Columns("LugOre")
            Me.columnLugM = MyBase.Columns("LugM")
            Me.columnLugOreM = MyBase.Columns("LugOreM")
            Me.columnAgoOre = MyBase.Columns("AgoOre")
            Me.columnAgoM = MyBase.Columns("AgoM")
            Me.columnAgoOreM = MyBase.Columns("AgoOreM")
            Me.columnSetOre = MyBase.Columns("SetOre")
            Me.columnSetM = MyBase.Columns("SetM")
            Me.columnSetOreM = MyBase.Columns("SetOreM")
            Me.columnOttOre = MyBase.Columns("OttOre")
            Me.columnOttM = MyBase.Columns("OttM")
            Me.columnOttOreM = MyBase.Columns("OttOreM")
            Me.columnNovOre = MyBase.Columns("NovOre")
            Me.columnNovM = MyBase.Columns("NovM")
            Me.columnNovOreM = MyBase.Columns("NovOreM")
            Me.columnAprOreTotale = MyBase.Columns("AprOreTotale")
            Me.columnAprMTotale = MyBase.Columns("AprMTotale")
            Me.columnMagOreTotale = MyBase.Columns("MagOreTotale")
            Me.columnMagMTotale = MyBase.Columns("MagMTotale")
            Me.columnMagOreMTotale = MyBase.Columns("MagOreMTotale")
            Me.columnAprOreMTotale = MyBase.Columns("AprOreMTotale")
            Me.columnMarOreTotale = MyBase.Columns("MarOreTotale")
            Me.columnMarMTotale = MyBase.Columns("MarMTotale")
            Me.columnMarOreMTotale = MyBase.Columns("MarOreMTotale")
            Me.columnFebOreTotale = MyBase.Columns("FebOreTotale")
            Me.columnFebMTotale = MyBase.Columns("FebMTotale")
            Me.columnFebOreMTotale = MyBase.Columns("FebOreMTotale")
            Me.columnDicOre = MyBase.Columns("DicOre")
            Me.columnDicM = MyBase.Columns("DicM")
            Me.columnDicOreM = MyBase.Columns("DicOreM")
            Me.columnSettore = MyBase.Columns("Settore")
            Me.columnidsettore = MyBase.Columns("idsettore")
            Me.columndescrizionesettore = MyBase.Columns("descrizionesettore")
            Me.columnidattivita = MyBase.Columns("idattivita")
            Me.columnGenOreTotale = MyBase.Columns("GenOreTotale")
            Me.columnGenMTotale = MyBase.Columns("GenMTotale")
            Me.columnGenOreMTotale = MyBase.Columns("GenOreMTotale")
        End Sub
        
    End Class
    
End Class
