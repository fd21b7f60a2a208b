Option Strict Off
Option Explicit On

Partial Public Class dsRiepilogoAttivitaAnnualiSettore
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttivitaAnnualiDataTable
        Inherits Global.System.Data.TypedTableBase(Of AttivitaAnnualiRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDicOreTotale = New Global.System.Data.DataColumn("DicOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicOreTotale)
            Me.columnDicMTotale = New Global.System.Data.DataColumn("DicMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicMTotale)
            Me.columnDicOreMTotale = New Global.System.Data.DataColumn("DicOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicOreMTotale)
            Me.columnNovOreTotale = New Global.System.Data.DataColumn("NovOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovOreTotale)
            Me.columnNovMTotale = New Global.System.Data.DataColumn("NovMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovMTotale)
            Me.columnNovOreMTotale = New Global.System.Data.DataColumn("NovOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovOreMTotale)
            Me.columnOttOreTotale = New Global.System.Data.DataColumn("OttOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttOreTotale)
            Me.columnOttMTotale = New Global.System.Data.DataColumn("OttMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttMTotale)
            Me.columnOttOreMTotale = New Global.System.Data.DataColumn("OttOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttOreMTotale)
            Me.columnSetOreTotale = New Global.System.Data.DataColumn("SetOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetOreTotale)
            Me.columnSetMTotale = New Global.System.Data.DataColumn("SetMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetMTotale)
            Me.columnSetOreMTotale = New Global.System.Data.DataColumn("SetOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetOreMTotale)
            Me.columnAgoOreTotale = New Global.System.Data.DataColumn("AgoOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoOreTotale)
            Me.columnAgoMTotale = New Global.System.Data.DataColumn("AgoMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoMTotale)
            Me.columnAgoOreMTotale = New Global.System.Data.DataColumn("AgoOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoOreMTotale)
            Me.columnLugOreTotale = New Global.System.Data.DataColumn("LugOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugOreTotale)
            Me.columnLugMTotale = New Global.System.Data.DataColumn("LugMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugMTotale)
            Me.columnLugOreMTotale = New Global.System.Data.DataColumn("LugOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugOreMTotale)
            Me.columnGiuOreTotale = New Global.System.Data.DataColumn("GiuOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuOreTotale)
            Me.columnGiuMTotale = New Global.System.Data.DataColumn("GiuMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuMTotale)
            Me.columnGiuOreMTotale = New Global.System.Data.DataColumn("GiuOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuOreMTotale)
            Me.columnDescrizioneAttivita = New Global.System.Data.DataColumn("DescrizioneAttivita", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescrizioneAttivita)
            Me.columnGenOre = New Global.System.Data.DataColumn("GenOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenOre)
            Me.columnGenM = New Global.System.Data.DataColumn("GenM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenM)
            Me.columnGenOreM = New Global.System.Data.DataColumn("GenOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenOreM)
            Me.columnFebOre = New Global.System.Data.DataColumn("FebOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebOre)
            Me.columnFebM = New Global.System.Data.DataColumn("FebM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebM)
            Me.columnFebOreM = New Global.System.Data.DataColumn("FebOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebOreM)
            Me.columnMarOre = New Global.System.Data.DataColumn("MarOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarOre)
            Me.columnMarM = New Global.System.Data.DataColumn("MarM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarM)
            Me.columnMarOreM = New Global.System.Data.DataColumn("MarOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarOreM)
            Me.columnAprOre = New Global.System.Data.DataColumn("AprOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprOre)
            Me.columnAprM = New Global.System.Data.DataColumn("AprM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprM)
            Me.columnAprOreM = New Global.System.Data.DataColumn("AprOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprOreM)
            Me.columnMagOre = New Global.System.Data.DataColumn("MagOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagOre)
            Me.columnMagM = New Global.System.Data.DataColumn("MagM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagM)
            Me.columnMagOreM = New Global.System.Data.DataColumn("MagOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagOreM)
            Me.columnGiuOre = New Global.System.Data.DataColumn("GiuOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuOre)
            Me.columnGiuM = New Global.System.Data.DataColumn("GiuM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuM)
            Me.columnGiuOreM = New Global.System.Data.DataColumn("GiuOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGiuOreM)
            Me.columnLugOre = New Global.System.Data.DataColumn("LugOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugOre)
            Me.columnLugM = New Global.System.Data.DataColumn("LugM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugM)
            Me.columnLugOreM = New Global.System.Data.DataColumn("LugOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLugOreM)
            Me.columnAgoOre = New Global.System.Data.DataColumn("AgoOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoOre)
            Me.columnAgoM = New Global.System.Data.DataColumn("AgoM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoM)
            Me.columnAgoOreM = New Global.System.Data.DataColumn("AgoOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgoOreM)
            Me.columnSetOre = New Global.System.Data.DataColumn("SetOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetOre)
            Me.columnSetM = New Global.System.Data.DataColumn("SetM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetM)
            Me.columnSetOreM = New Global.System.Data.DataColumn("SetOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetOreM)
            Me.columnOttOre = New Global.System.Data.DataColumn("OttOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttOre)
            Me.columnOttM = New Global.System.Data.DataColumn("OttM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttM)
            Me.columnOttOreM = New Global.System.Data.DataColumn("OttOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOttOreM)
            Me.columnNovOre = New Global.System.Data.DataColumn("NovOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovOre)
            Me.columnNovM = New Global.System.Data.DataColumn("NovM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovM)
            Me.columnNovOreM = New Global.System.Data.DataColumn("NovOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNovOreM)
            Me.columnAprOreTotale = New Global.System.Data.DataColumn("AprOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprOreTotale)
            Me.columnAprMTotale = New Global.System.Data.DataColumn("AprMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprMTotale)
            Me.columnMagOreTotale = New Global.System.Data.DataColumn("MagOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagOreTotale)
            Me.columnMagMTotale = New Global.System.Data.DataColumn("MagMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagMTotale)
            Me.columnMagOreMTotale = New Global.System.Data.DataColumn("MagOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagOreMTotale)
            Me.columnAprOreMTotale = New Global.System.Data.DataColumn("AprOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAprOreMTotale)
            Me.columnMarOreTotale = New Global.System.Data.DataColumn("MarOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarOreTotale)
            Me.columnMarMTotale = New Global.System.Data.DataColumn("MarMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarMTotale)
            Me.columnMarOreMTotale = New Global.System.Data.DataColumn("MarOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMarOreMTotale)
            Me.columnFebOreTotale = New Global.System.Data.DataColumn("FebOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebOreTotale)
            Me.columnFebMTotale = New Global.System.Data.DataColumn("FebMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebMTotale)
            Me.columnFebOreMTotale = New Global.System.Data.DataColumn("FebOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFebOreMTotale)
            Me.columnDicOre = New Global.System.Data.DataColumn("DicOre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicOre)
            Me.columnDicM = New Global.System.Data.DataColumn("DicM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicM)
            Me.columnDicOreM = New Global.System.Data.DataColumn("DicOreM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDicOreM)
            Me.columnSettore = New Global.System.Data.DataColumn("Settore", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSettore)
            Me.columnidutente = New Global.System.Data.DataColumn("idutente", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidutente)
            Me.columndescrizioneutente = New Global.System.Data.DataColumn("descrizioneutente", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescrizioneutente)
            Me.columnidattivita = New Global.System.Data.DataColumn("idattivita", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnidattivita)
            Me.columnGenOreTotale = New Global.System.Data.DataColumn("GenOreTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenOreTotale)
            Me.columnGenMTotale = New Global.System.Data.DataColumn("GenMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenMTotale)
            Me.columnGenOreMTotale = New Global.System.Data.DataColumn("GenOreMTotale", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenOreMTotale)
            Me.columnDicOreTotale.Caption = "GenOreTotale"
            Me.columnDicMTotale.Caption = "GenMTotale"
            Me.columnDicOreMTotale.Caption = "GenOreMTotale"
            Me.columnNovOreTotale.Caption = "GenOreTotale"
            Me.columnNovMTotale.Caption = "GenMTotale"
            Me.columnNovOreMTotale.Caption = "GenOreMTotale"
            Me.columnOttOreTotale.Caption = "GenOreTotale"
            Me.columnOttMTotale.Caption = "GenMTotale"
            Me.columnOttOreMTotale.Caption = "GenOreMTotale"
            Me.columnSetOreTotale.Caption = "GenOreTotale"
            Me.columnSetMTotale.Caption = "GenMTotale"
            Me.columnSetOreMTotale.Caption = "GenOreMTotale"
            Me.columnAgoOreTotale.Caption = "GenOreTotale"
            Me.columnAgoMTotale.Caption = "GenMTotale"
            Me.columnAgoOreMTotale.Caption = "GenOreMTotale"
            Me.columnLugOreTotale.Caption = "GenOreTotale"
            Me.columnLugMTotale.Caption = "GenMTotale"
            Me.columnLugOreMTotale.Caption = "GenOreMTotale"
            Me.columnGiuOreTotale.Caption = "GenOreTotale"
            Me.columnGiuMTotale.Caption = "GenMTotale"
            Me.columnGiuOreMTotale.Caption = "GenOreMTotale"
            Me.columnAprOreTotale.Caption = "GenOreTotale"
            Me.columnAprMTotale.Caption = "GenMTotale"
            Me.columnMagOreTotale.Caption = "GenOreTotale"
            Me.columnMagMTotale.Caption = "GenMTotale"
            Me.columnMagOreMTotale.Caption = "GenOreMTotale"
            Me.columnAprOreMTotale.Caption = "GenOreMTotale"
            Me.columnMarOreTotale.Caption = "GenOreTotale"
            Me.columnMarMTotale.Caption = "GenMTotale"
            Me.columnMarOreMTotale.Caption = "GenOreMTotale"
            Me.columnFebOreTotale.Caption = "GenOreTotale"
            Me.columnFebMTotale.Caption = "GenMTotale"
            Me.columnFebOreMTotale.Caption = "GenOreMTotale"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewAttivitaAnnualiRow() As AttivitaAnnualiRow
            Return CType(Me.NewRow,AttivitaAnnualiRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AttivitaAnnualiRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AttivitaAnnualiRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AttivitaAnnualiRowChangedEvent) Is Nothing) Then
                RaiseEvent AttivitaAnnualiRowChanged(Me, New AttivitaAnnualiRowChangeEvent(CType(e.Row,AttivitaAnnualiRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AttivitaAnnualiRowChangingEvent) Is Nothing) Then
                RaiseEvent AttivitaAnnualiRowChanging(Me, New AttivitaAnnualiRowChangeEvent(CType(e.Row,AttivitaAnnualiRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AttivitaAnnualiRowDeletedEvent) Is Nothing) Then
                RaiseEvent AttivitaAnnualiRowDeleted(Me, New AttivitaAnnualiRowChangeEvent(CType(e.Row,AttivitaAnnualiRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AttivitaAnnualiRowDeletingEvent) Is Nothing) Then
                RaiseEvent AttivitaAnnualiRowDeleting(Me, New AttivitaAnnualiRowChangeEvent(CType(e.Row,AttivitaAnnualiRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveAttivitaAnnualiRow(ByVal row As AttivitaAnnualiRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsRiepilogoAttivitaAnnualiSettore = New dsRiepilogoAttivitaAnnualiSettore()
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
            attribute2.FixedValue = "AttivitaAnnualiDataTable"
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
    Partial Public Class AttivitaAnnualiRow
        Inherits Global.System.Data.DataRow
        
        Private tableAttivitaAnnuali As AttivitaAnnualiDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAttivitaAnnuali = CType(Me.Table,AttivitaAnnualiDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicOreTotale' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicMTotale' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicOreMTotale' nella tabella 'AttivitaAnnuali' è D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovOreTotale' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovMTotale' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovOreMTotale' nella tabella 'AttivitaAnnuali' è D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttOreTotale' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttOreTotaleColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
