' Builds an in-memory declaration model of four related tables (Contribuente, Dichiarante,
' Contitolari, Immobili) and gives typed access to them. The DataSet constructor runs InitClass
' between BeginInit and EndInit; InitClass names the set, creates each table object and adds it to
' Tables, and stores the same object in a private field. The Contribuente, Dichiarante,
' Contitolari and Immobili properties then return those fields, so typed access and Tables(name)
' reach one shared instance. Per-table code sets names and exposes columns. Row events carry a
' typed row and a DataRowAction, and each pairs with a delegate of matching signature. Option
' Strict Off lets this file use implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On

' The members of the typed DataSet that its six generated pieces (dsDichiarazione*.Designer.vb)
' lack: the DataSet itself (constructor, the four tables), what the Contribuente table lacks
' before its first event, the Dichiarante row's constructor, the row-change events and handlers.
Partial Public Class dsDichiarazione
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the Contribuente table and is Nothing until InitClass assigns it; the Contribuente
    ''' property returns this field as it stands.
    ''' </summary>
    Private tableContribuente As ContribuenteDataTable

    Private tableDichiarante As DichiaranteDataTable

    Private tableContitolari As ContitolariDataTable

    Private tableImmobili As ImmobiliDataTable

        ''' <summary>
        ''' Each table property returns Nothing until InitClass has run, so InitClass runs here,
        ''' inside the BeginInit/EndInit pair that ISupportInitialize gives a DataSet for setting
        ''' itself up in one batch.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

        ''' <summary>
        ''' Returns the same object that InitClass put in Tables, so a row added here is also
        ''' visible through Tables("Contribuente"), and the reverse.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public ReadOnly Property Contribuente() As ContribuenteDataTable
        Get
            Return Me.tableContribuente
        End Get
    End Property

        ''' <summary>
        ''' Same instance as the second entry InitClass adds to Tables.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public ReadOnly Property Dichiarante() As DichiaranteDataTable
        Get
            Return Me.tableDichiarante
        End Get
    End Property

        ''' <summary>
        ''' Same instance as the third entry InitClass adds to Tables.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public ReadOnly Property Contitolari() As ContitolariDataTable
        Get
            Return Me.tableContitolari
        End Get
    End Property

        ''' <summary>
        ''' Same instance as the fourth and last entry InitClass adds to Tables.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public ReadOnly Property Immobili() As ImmobiliDataTable
        Get
            Return Me.tableImmobili
        End Get
    End Property

        ''' <summary>
        ''' The order of the Add calls fixes each table's index in Tables: Contribuente is
        ''' Tables(0), Dichiarante Tables(1), Contitolari Tables(2) and Immobili Tables(3), so code
        ''' that reads tables by index depends on this order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsDichiarazione"
        Me.Prefix = ""
        ' DataSetName, Prefix and Namespace shape the XML written or read by WriteXml and ReadXml;
        ' an empty Prefix writes the elements without a namespace prefix.
        Me.Namespace = "http://tempuri.org/dsDichiarazione.xsd"
        ' With EnforceConstraints on, a change that breaks a unique or foreign-key constraint
        ' raises ConstraintException when it is made, instead of leaving invalid data in the set.
        Me.EnforceConstraints = True
        Me.tableContribuente = New ContribuenteDataTable()
        MyBase.Tables.Add(Me.tableContribuente)
        Me.tableDichiarante = New DichiaranteDataTable()
        MyBase.Tables.Add(Me.tableDichiarante)
        Me.tableContitolari = New ContitolariDataTable()
        MyBase.Tables.Add(Me.tableContitolari)
        Me.tableImmobili = New ImmobiliDataTable()
        MyBase.Tables.Add(Me.tableImmobili)
    End Sub

    ''' <summary>
    ''' A handler for the Contribuente row events takes the sender and a ContribuenteRowChangeEvent,
    ''' which gives it the affected row already typed.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub ContribuenteRowChangeEventHandler(ByVal sender As Object, ByVal e As ContribuenteRowChangeEvent)

    ''' <summary>
    ''' Same signature pattern for Dichiarante rows, typed to DichiaranteRowChangeEvent.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub DichiaranteRowChangeEventHandler(ByVal sender As Object, ByVal e As DichiaranteRowChangeEvent)

    ''' <summary>
    ''' Same signature pattern for Contitolari rows.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub ContitolariRowChangeEventHandler(ByVal sender As Object, ByVal e As ContitolariRowChangeEvent)

    ''' <summary>
    ''' Same signature pattern for Immobili rows.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub ImmobiliRowChangeEventHandler(ByVal sender As Object, ByVal e As ImmobiliRowChangeEvent)

    Partial Public Class ContribuenteDataTable

        ''' <summary>
        ''' TableName is set before InitClass, so the table already carries the name "Contribuente"
        ''' when the DataSet adds it; Tables("Contribuente") and the XML element name both come from
        ''' it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Contribuente"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Returns the column object stored in the field, so a caller can work with it directly in
        ''' expressions, sorting or binding without looking the column up by its string name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CodiceFiscaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodiceFiscale
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TelefonoPrefissoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelefonoPrefisso
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TelefonoNumeroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelefonoNumero
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EMailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEMail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CognomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCognome
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNome
            End Get
        End Property

        ''' <summary>
        ''' Together with NascitaMeseColumn and NascitaAnnoColumn, this exposes the birth date as
        ''' three separate columns rather than one date value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NascitaGiornoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNascitaGiorno
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NascitaMeseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNascitaMese
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NascitaAnnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNascitaAnno
            End Get
        End Property

        ''' <summary>
        ''' MaschioColumn and FemminaColumn are two separate columns; nothing shown here keeps their
        ''' values consistent with each other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MaschioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaschio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FemminaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFemmina
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ComuneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComune
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ProvinciaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvincia
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DomicilioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDomicilio
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CAPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCAP
            End Get
        End Property

        ''' <summary>
        ''' Paired with ProvinciaResidenzaColumn, kept apart from the Comune and Provincia columns
        ''' above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ComuneResidenzaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComuneResidenza
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ProvinciaResidenzaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvinciaResidenza
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, so it is 0 for an empty table and grows by one for each row added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows and casts the result to ContribuenteRow: an index outside 0 to Count - 1
        ''' raises IndexOutOfRangeException from the DataRowCollection, and the cast succeeds only
        ''' for rows that are ContribuenteRow instances.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ContribuenteRow
            Get
                Return CType(Me.Rows(index),ContribuenteRow)
            End Get
        End Property

        ''' <summary>
        ''' Subscribers get a ContribuenteRowChangeEvent whose Row and Action describe the row being
        ''' changed.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ContribuenteRowChanging As ContribuenteRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ContribuenteRowChanged As ContribuenteRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ContribuenteRowDeleting As ContribuenteRowChangeEventHandler
    End Class

    Partial Public Class DichiaranteRow

        ''' <summary>
        ''' Friend because a DataRowBuilder comes only from the owning table when it builds a row.
        ''' The constructor stores Me.Table, cast once to DichiaranteDataTable, in a field so later
        ''' typed access needs no recast; the cast fails if the row belongs to a table of another
        ''' type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDichiarante = CType(Me.Table,DichiaranteDataTable)
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class ContribuenteRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set only in the constructor and exposed read-only through Row, so it stays fixed for the
        ''' life of the event object.
        ''' </summary>
        Private eventRow As ContribuenteRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores row and action as given; nothing is checked, so a Nothing row is kept and later
        ''' returned by Row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As ContribuenteRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the row given to the constructor, already typed, so handlers need no cast from
        ''' DataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As ContribuenteRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Reports what happened to the row as the raiser passed it, for example DataRowAction.Add
        ''' for a new row or DataRowAction.Delete for a removal.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class DichiaranteRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Fixed after construction, like eventAction below.
        ''' </summary>
        Private eventRow As DichiaranteRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores the Dichiarante row and action unchanged for the handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As DichiaranteRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As DichiaranteRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The same DataRowAction value that was passed to the constructor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class ContitolariRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set once in the constructor; Row returns it typed as ContitolariRow.
        ''' </summary>
        Private eventRow As ContitolariRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores the Contitolari row and action exactly as given, without validation.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As ContitolariRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As ContitolariRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Lets one handler tell apart an add, a change or a delete on a Contitolari row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class ImmobiliRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set once in the constructor; Row returns it typed as ImmobiliRow.
        ''' </summary>
        Private eventRow As ImmobiliRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores the Immobili row and action exactly as given, without validation.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As ImmobiliRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As ImmobiliRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action recorded when the event object was built; it never changes afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
