Option Strict Off
Option Explicit On

Partial Public Class dsDichiarazione
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ImmobiliDataTable
        Inherits Global.System.Data.TypedTableBase(Of ImmobiliRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ImmobiliRowDeleting As ImmobiliRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ImmobiliRowDeleted As ImmobiliRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddImmobiliRow(ByVal row As ImmobiliRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddImmobiliRow( _
                    ByVal Indirizzo As String,  _
                    ByVal Sezione As String,  _
                    ByVal Foglio As String,  _
                    ByVal Particella As String,  _
                    ByVal Subalterno As String,  _
                    ByVal Categoria As String,  _
                    ByVal Classe As String,  _
                    ByVal Protocollo As String,  _
                    ByVal Anno As String,  _
                    ByVal ImmobileStorico As String,  _
                    ByVal Valore As Double,  _
                    ByVal Possesso As String,  _
                    ByVal MesiPossessoParte1 As String,  _
                    ByVal MesiPossessoParte2 As String,  _
                    ByVal MesiEsclusioneParte1 As String,  _
                    ByVal MesiEsclusioneParte2 As String,  _
                    ByVal MesiRiduzioneParte1 As String,  _
                    ByVal MesiRiduzioneParte2 As String,  _
                    ByVal DetrazioneAbitazionePrincipale As Double,  _
                    ByVal FlagPosseduto As String,  _
                    ByVal FlagEscluso As String,  _
                    ByVal FlagRiduzione As String,  _
                    ByVal FlagAbitazionePrincipale As String,  _
                    ByVal FlagAcquisto As String,  _
                    ByVal FlagCessione As String,  _
                    ByVal NumeroOrdine As String,  _
                    ByVal Caratteristiche As String,  _
                    ByVal Annotazioni As String,  _
                    ByVal EstremiTitolo As String) As ImmobiliRow
            Dim rowImmobiliRow As ImmobiliRow = CType(Me.NewRow,ImmobiliRow)
            Dim columnValuesArray() As Object = New Object() {Indirizzo, Sezione, Foglio, Particella, Subalterno, Categoria, Classe, Protocollo, Anno, ImmobileStorico, Valore, Possesso, MesiPossessoParte1, MesiPossessoParte2, MesiEsclusioneParte1, MesiEsclusioneParte2, MesiRiduzioneParte1, MesiRiduzioneParte2, DetrazioneAbitazionePrincipale, FlagPosseduto, FlagEscluso, FlagRiduzione, FlagAbitazionePrincipale, FlagAcquisto, FlagCessione, NumeroOrdine, Caratteristiche, Annotazioni, EstremiTitolo}
            rowImmobiliRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowImmobiliRow)
            Return rowImmobiliRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ImmobiliDataTable = CType(MyBase.Clone,ImmobiliDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ImmobiliDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnIndirizzo = MyBase.Columns("Indirizzo")
            Me.columnSezione = MyBase.Columns("Sezione")
            Me.columnFoglio = MyBase.Columns("Foglio")
            Me.columnParticella = MyBase.Columns("Particella")
            Me.columnSubalterno = MyBase.Columns("Subalterno")
            Me.columnCategoria = MyBase.Columns("Categoria")
            Me.columnClasse = MyBase.Columns("Classe")
            Me.columnProtocollo = MyBase.Columns("Protocollo")
            Me.columnAnno = MyBase.Columns("Anno")
            Me.columnImmobileStorico = MyBase.Columns("ImmobileStorico")
            Me.columnValore = MyBase.Columns("Valore")
            Me.columnPossesso = MyBase.Columns("Possesso")
            Me.columnMesiPossessoParte1 = MyBase.Columns("MesiPossessoParte1")
            Me.columnMesiPossessoParte2 = MyBase.Columns("MesiPossessoParte2")
            Me.columnMesiEsclusioneParte1 = MyBase.Columns("MesiEsclusioneParte1")
            Me.columnMesiEsclusioneParte2 = MyBase.Columns("MesiEsclusioneParte2")
            Me.columnMesiRiduzioneParte1 = MyBase.Columns("MesiRiduzioneParte1")
            Me.columnMesiRiduzioneParte2 = MyBase.Columns("MesiRiduzioneParte2")
            Me.columnDetrazioneAbitazionePrincipale = MyBase.Columns("DetrazioneAbitazionePrincipale")
            Me.columnFlagPosseduto = MyBase.Columns("FlagPosseduto")
            Me.columnFlagEscluso = MyBase.Columns("FlagEscluso")
            Me.columnFlagRiduzione = MyBase.Columns("FlagRiduzione")
            Me.columnFlagAbitazionePrincipale = MyBase.Columns("FlagAbitazionePrincipale")
            Me.columnFlagAcquisto = MyBase.Columns("FlagAcquisto")
            Me.columnFlagCessione = MyBase.Columns("FlagCessione")
            Me.columnNumeroOrdine = MyBase.Columns("NumeroOrdine")
            Me.columnCaratteristiche = MyBase.Columns("Caratteristiche")
            Me.columnAnnotazioni = MyBase.Columns("Annotazioni")
            Me.columnEstremiTitolo = MyBase.Columns("EstremiTitolo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnIndirizzo = New Global.System.Data.DataColumn("Indirizzo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndirizzo)
            Me.columnSezione = New Global.System.Data.DataColumn("Sezione", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSezione)
            Me.columnFoglio = New Global.System.Data.DataColumn("Foglio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFoglio)
            Me.columnParticella = New Global.System.Data.DataColumn("Particella", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticella)
            Me.columnSubalterno = New Global.System.Data.DataColumn("Subalterno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubalterno)
            Me.columnCategoria = New Global.System.Data.DataColumn("Categoria", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategoria)
            Me.columnClasse = New Global.System.Data.DataColumn("Classe", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClasse)
            Me.columnProtocollo = New Global.System.Data.DataColumn("Protocollo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProtocollo)
            Me.columnAnno = New Global.System.Data.DataColumn("Anno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnno)
            Me.columnImmobileStorico = New Global.System.Data.DataColumn("ImmobileStorico", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImmobileStorico)
            Me.columnValore = New Global.System.Data.DataColumn("Valore", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValore)
            Me.columnPossesso = New Global.System.Data.DataColumn("Possesso", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPossesso)
            Me.columnMesiPossessoParte1 = New Global.System.Data.DataColumn("MesiPossessoParte1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiPossessoParte1)
            Me.columnMesiPossessoParte2 = New Global.System.Data.DataColumn("MesiPossessoParte2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiPossessoParte2)
            Me.columnMesiEsclusioneParte1 = New Global.System.Data.DataColumn("MesiEsclusioneParte1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiEsclusioneParte1)
            Me.columnMesiEsclusioneParte2 = New Global.System.Data.DataColumn("MesiEsclusioneParte2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiEsclusioneParte2)
            Me.columnMesiRiduzioneParte1 = New Global.System.Data.DataColumn("MesiRiduzioneParte1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiRiduzioneParte1)
            Me.columnMesiRiduzioneParte2 = New Global.System.Data.DataColumn("MesiRiduzioneParte2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesiRiduzioneParte2)
            Me.columnDetrazioneAbitazionePrincipale = New Global.System.Data.DataColumn("DetrazioneAbitazionePrincipale", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDetrazioneAbitazionePrincipale)
            Me.columnFlagPosseduto = New Global.System.Data.DataColumn("FlagPosseduto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagPosseduto)
            Me.columnFlagEscluso = New Global.System.Data.DataColumn("FlagEscluso", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagEscluso)
            Me.columnFlagRiduzione = New Global.System.Data.DataColumn("FlagRiduzione", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagRiduzione)
            Me.columnFlagAbitazionePrincipale = New Global.System.Data.DataColumn("FlagAbitazionePrincipale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagAbitazionePrincipale)
            Me.columnFlagAcquisto = New Global.System.Data.DataColumn("FlagAcquisto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagAcquisto)
            Me.columnFlagCessione = New Global.System.Data.DataColumn("FlagCessione", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlagCessione)
            Me.columnNumeroOrdine = New Global.System.Data.DataColumn("NumeroOrdine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumeroOrdine)
            Me.columnCaratteristiche = New Global.System.Data.DataColumn("Caratteristiche", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaratteristiche)
            Me.columnAnnotazioni = New Global.System.Data.DataColumn("Annotazioni", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnnotazioni)
            Me.columnEstremiTitolo = New Global.System.Data.DataColumn("EstremiTitolo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEstremiTitolo)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewImmobiliRow() As ImmobiliRow
            Return CType(Me.NewRow,ImmobiliRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ImmobiliRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ImmobiliRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ImmobiliRowChanged(Me, New ImmobiliRowChangeEvent(CType(e.Row,ImmobiliRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ImmobiliRowChanging(Me, New ImmobiliRowChangeEvent(CType(e.Row,ImmobiliRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ImmobiliRowDeleted(Me, New ImmobiliRowChangeEvent(CType(e.Row,ImmobiliRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ImmobiliRowDeleting(Me, New ImmobiliRowChangeEvent(CType(e.Row,ImmobiliRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveImmobiliRow(ByVal row As ImmobiliRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsDichiarazione = New dsDichiarazione()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ImmobiliDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ContribuenteRow
        Inherits Global.System.Data.DataRow
        
        Private tableContribuente As ContribuenteDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableContribuente = CType(Me.Table,ContribuenteDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CodiceFiscale() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.CodiceFiscaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'CodiceFiscale' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.CodiceFiscaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TelefonoPrefisso() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.TelefonoPrefissoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'TelefonoPrefisso' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.TelefonoPrefissoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TelefonoNumero() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.TelefonoNumeroColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'TelefonoNumero' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.TelefonoNumeroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EMail() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.EMailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'EMail' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.EMailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cognome() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.CognomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Cognome' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.CognomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nome() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.NomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Nome' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.NomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NascitaGiorno() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.NascitaGiornoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NascitaGiorno' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.NascitaGiornoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NascitaMese() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.NascitaMeseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NascitaMese' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.NascitaMeseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NascitaAnno() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.NascitaAnnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NascitaAnno' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.NascitaAnnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Maschio() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.MaschioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Maschio' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.MaschioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Femmina() As String
            Get
                Try 
                    Return CType(Me(Me.tableContribuente.FemminaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Femmina' nella tabella 'Contribuente' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableContribuente.FemminaColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
