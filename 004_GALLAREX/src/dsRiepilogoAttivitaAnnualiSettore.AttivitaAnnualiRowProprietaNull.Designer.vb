Option Strict Off
Option Explicit On

Partial Public Class dsRiepilogoAttivitaAnnualiSettore
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttivitaAnnualiRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AgoOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AgoOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AgoOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AgoOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SetOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SetOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'SetOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SetOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OttOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.OttOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'OttOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.OttOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NovOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.NovOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'NovOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.NovOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MagOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MagOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MagOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MagOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AprOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.AprOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'AprOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.AprOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MarOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.MarOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'MarOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.MarOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FebOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.FebOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'FebOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.FebOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicOre() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicOreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicOre' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicOreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicM() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DicOreM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.DicOreMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DicOreM' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.DicOreMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Settore() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.SettoreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Settore' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.SettoreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idutente() As Long
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.idutenteColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'idutente' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.idutenteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property descrizioneutente() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.descrizioneutenteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'descrizioneutente' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.descrizioneutenteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property idattivita() As Long
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.idattivitaColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'idattivita' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.idattivitaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenOreTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenOreTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenOreTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenOreTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenOreMTotale() As String
            Get
                Try 
                    Return CType(Me(Me.tableAttivitaAnnuali.GenOreMTotaleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'GenOreMTotale' nella tabella 'AttivitaAnnuali' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAttivitaAnnuali.GenOreMTotaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDicOreTotaleNull() As Boolean
            Return Me.IsNull(Me.tableAttivitaAnnuali.DicOreTotaleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDicOreTotaleNull()
            Me(Me.tableAttivitaAnnuali.DicOreTotaleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDicMTotaleNull() As Boolean
            Return Me.IsNull(Me.tableAttivitaAnnuali.DicMTotaleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDicMTotaleNull()
            Me(Me.tableAttivitaAnnuali.DicMTotaleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDicOreMTotaleNull() As Boolean
            Return Me.IsNull(Me.tableAttivitaAnnuali.DicOreMTotaleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDicOreMTotaleNull()
            Me(Me.tableAttivitaAnnuali.DicOreMTotaleColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
