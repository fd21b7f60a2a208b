Partial Public Class dsRiepilogoAttivitaAnnualiSettore
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttivitaAnnualiRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DescrizioneAttivita() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DescrizioneAttivitaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DescrizioneAttivita' nella tabella 'AttivitaAnnuali' è DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DescrizioneAttivitaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GiuOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GiuOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GiuOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GiuOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LugOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.LugOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'LugOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.LugOreMColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
