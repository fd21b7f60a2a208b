' Client proxy that calls the NumRisposte SOAP operation, which takes one string and returns one
' string, through SoapHttpClientProtocol. NumRisposte blocks until the reply arrives;
' NumRisposteAsync returns at once and later raises NumRisposteCompleted with a
' NumRisposteCompletedEventArgs whose Result reads the reply. The endpoint comes from application
' settings. The Url and UseDefaultCredentials wrappers share a flag, so credentials enabled
' automatically for a localhost service are dropped when the Url moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsChiediAllEsperto
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RichiediRisposteNonLetteSoap", [Namespace]:="http://www.pellazo.it/ChiediAllEsperto/")>  _
    Public Class RichiediRisposteNonLette
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and reused by later ones.
        ''' </summary>
        Private NumRisposteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials or the starting Url was not local; only
        ''' while it is False may the Url setter switch credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.GePra_wsChiediAllEsperto_RichiediRisposteNonLette
            ' A localhost endpoint on port 1024 or above gets default credentials automatically,
            ' marked as not explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: a Url on localhost port 8080 with automatic credentials, changed to a
                ' non-local host, has its credentials turned off before the new Url is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even of the current value, marks the choice as explicit.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event NumRisposteCompleted As NumRisposteCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pellazo.it/ChiediAllEsperto/NumRisposte", RequestNamespace:="http://www.pellazo.it/ChiediAllEsperto/", ResponseNamespace:="http://www.pellazo.it/ChiediAllEsperto/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NumRisposte(ByVal s As String) As String
            ' Invoke sends the request by operation name; element 0 of the returned array is the
            ' string reply.
            Dim results() As Object = Me.Invoke("NumRisposte", New Object() {s})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub NumRisposteAsync(ByVal s As String)
            Me.NumRisposteAsync(s, Nothing)
        End Sub
        
        Public Overloads Sub NumRisposteAsync(ByVal s As String, ByVal userState As Object)
            If (Me.NumRisposteOperationCompleted Is Nothing) Then
                Me.NumRisposteOperationCompleted = AddressOf Me.OnNumRisposteOperationCompleted
            End If
            ' Returns immediately; completion is delivered to OnNumRisposteOperationCompleted
            ' together with the userState passed here.
            Me.InvokeAsync("NumRisposte", New Object() {s}, Me.NumRisposteOperationCompleted, userState)
        End Sub
        
        Private Sub OnNumRisposteOperationCompleted(ByVal arg As Object)
            ' NumRisposteCompletedEvent is the backing delegate VB creates for the event; with no
            ' handler attached, the result is dropped.
            If (Not (Me.NumRisposteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NumRisposteCompleted(Me, New NumRisposteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels pending async calls that were started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a string that is not an absolute URI. Example:
            ' localhost on port 8080 gives True, while localhost on the default port 80 gives
            ' False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NumRisposteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws the call's error, or an exception if the call was cancelled, before the
                ' reply is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub NumRisposteCompletedEventHandler(ByVal sender As Object, ByVal e As NumRisposteCompletedEventArgs)
End Namespace
