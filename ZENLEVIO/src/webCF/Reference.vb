' Wraps a remote SOAP service with four string-in, string-out operations: one that sends name,
' surname, birthplace, birth date and sex and returns a code, one that maps a municipality name to
' a code, one that maps a code back to a name, and one that checks a code. Each operation has a
' blocking function built on Invoke and two Async overloads built on InvokeAsync. The async path
' goes from InvokeAsync to a per-operation callback, which wraps the framework's
' InvokeCompletedEventArgs in an operation-specific EventArgs class and raises the matching
' Completed event. Those EventArgs classes expose the returned string through Result, which
' rethrows any error or cancellation first. The shadowed Url and UseDefaultCredentials properties
' share a flag so that default credentials switched on for a local endpoint are dropped when the
' endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace webCF
    
    ''' <summary>
    ''' The binding attribute ties every SoapDocumentMethod below to one service contract, so
    ''' request and response elements are read and written in that namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CodiceFiscaleSoap", [Namespace]:="http://webservices.dotnethell.it/CodiceFiscale")>  _
    Public Class CodiceFiscale
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the callback for async completions; it stays Nothing until the first Async call
        ''' creates it, and later calls reuse it.
        ''' </summary>
        Private CalcolaCodiceFiscaleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodiceComuneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NomeComuneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ControllaCodiceFiscaleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor itself turned default credentials on for a local
        ''' endpoint; any assignment to UseDefaultCredentials through this class sets it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter while the flag is still False,
            ' so the setter clears credentials only if the base Url already pointed at a local
            ' endpoint.
            Me.Url = My.MySettings.Default.FP_webCF_CodiceFiscale
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is marked as explicit, so later Url changes
                ' never touch the credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for callers typed as this class; code holding a
        ''' base-class reference sets MyBase.Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: old endpoint local, credentials not chosen by
                ' the caller, new endpoint not local. Example: moving from localhost:8080 to a
                ' remote host resets credentials; moving between two local ports does not.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing the base property directly keeps the flag False, so a later move
                    ' back to a local endpoint is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any caller assignment here, True or False, marks the choice as explicit, and the Url
        ''' setter never overrides it afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CalcolaCodiceFiscaleCompleted As CalcolaCodiceFiscaleCompletedEventHandler
        
        '''<remarks/>
        Public Event CodiceComuneCompleted As CodiceComuneCompletedEventHandler
        
        '''<remarks/>
        Public Event NomeComuneCompleted As NomeComuneCompletedEventHandler
        
        '''<remarks/>
        Public Event ControllaCodiceFiscaleCompleted As ControllaCodiceFiscaleCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.dotnethell.it/CodiceFiscale/CalcolaCodiceFiscale", RequestNamespace:="http://webservices.dotnethell.it/CodiceFiscale", ResponseNamespace:="http://webservices.dotnethell.it/CodiceFiscale", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalcolaCodiceFiscale(ByVal Nome As String, ByVal Cognome As String, ByVal ComuneNascita As String, ByVal DataNascita As String, ByVal Sesso As String) As String
            ' The argument array order must match the parameter order the service expects; with
            ' the wrapped style the single return value comes back as element 0.
            Dim results() As Object = Me.Invoke("CalcolaCodiceFiscale", New Object() {Nome, Cognome, ComuneNascita, DataNascita, Sesso})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CalcolaCodiceFiscaleAsync(ByVal Nome As String, ByVal Cognome As String, ByVal ComuneNascita As String, ByVal DataNascita As String, ByVal Sesso As String)
            ' Passes Nothing as userState, so the call cannot be told apart from other
            ' Nothing-state calls by CancelAsync.
            Me.CalcolaCodiceFiscaleAsync(Nome, Cognome, ComuneNascita, DataNascita, Sesso, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CalcolaCodiceFiscaleAsync(ByVal Nome As String, ByVal Cognome As String, ByVal ComuneNascita As String, ByVal DataNascita As String, ByVal Sesso As String, ByVal userState As Object)
            ' The callback is created once per instance and shared by every later async call of
            ' this operation.
            If (Me.CalcolaCodiceFiscaleOperationCompleted Is Nothing) Then
                Me.CalcolaCodiceFiscaleOperationCompleted = AddressOf Me.OnCalcolaCodiceFiscaleOperationCompleted
            End If
            ' InvokeAsync returns at once and later calls the callback with an
            ' InvokeCompletedEventArgs holding the results, error, cancelled flag and userState.
            Me.InvokeAsync("CalcolaCodiceFiscale", New Object() {Nome, Cognome, ComuneNascita, DataNascita, Sesso}, Me.CalcolaCodiceFiscaleOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalcolaCodiceFiscaleOperationCompleted(ByVal arg As Object)
            ' The implicit event field is Nothing when no handler is attached; in that case the
            ' result, including any error, is dropped without notice.
            If (Not (Me.CalcolaCodiceFiscaleCompletedEvent) Is Nothing) Then
                ' The cast holds because only InvokeAsync calls this callback, and it always
                ' passes InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalcolaCodiceFiscaleCompleted(Me, New CalcolaCodiceFiscaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.dotnethell.it/CodiceFiscale/CodiceComune", RequestNamespace:="http://webservices.dotnethell.it/CodiceFiscale", ResponseNamespace:="http://webservices.dotnethell.it/CodiceFiscale", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CodiceComune(ByVal NomeComune As String) As String
            ' Sends one municipality name and returns the string in element 0 of the response.
            Dim results() As Object = Me.Invoke("CodiceComune", New Object() {NomeComune})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CodiceComuneAsync(ByVal NomeComune As String)
            ' Same as the two-argument overload with a Nothing userState.
            Me.CodiceComuneAsync(NomeComune, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CodiceComuneAsync(ByVal NomeComune As String, ByVal userState As Object)
            ' Lazily created callback, as for the other operations.
            If (Me.CodiceComuneOperationCompleted Is Nothing) Then
                Me.CodiceComuneOperationCompleted = AddressOf Me.OnCodiceComuneOperationCompleted
            End If
            ' Completion is reported through OnCodiceComuneOperationCompleted.
            Me.InvokeAsync("CodiceComune", New Object() {NomeComune}, Me.CodiceComuneOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodiceComuneOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.CodiceComuneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CodiceComuneCompleted(Me, New CodiceComuneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.dotnethell.it/CodiceFiscale/NomeComune", RequestNamespace:="http://webservices.dotnethell.it/CodiceFiscale", ResponseNamespace:="http://webservices.dotnethell.it/CodiceFiscale", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NomeComune(<System.Xml.Serialization.XmlElementAttribute("CodiceComune")> ByVal CodiceComune1 As String) As String
            ' The value is sent under the CodiceComune element set by the parameter attribute.
            Dim results() As Object = Me.Invoke("NomeComune", New Object() {CodiceComune1})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub NomeComuneAsync(ByVal CodiceComune1 As String)
            ' Defaults userState to Nothing.
            Me.NomeComuneAsync(CodiceComune1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub NomeComuneAsync(ByVal CodiceComune1 As String, ByVal userState As Object)
            ' Created on first use and shared afterwards.
            If (Me.NomeComuneOperationCompleted Is Nothing) Then
                Me.NomeComuneOperationCompleted = AddressOf Me.OnNomeComuneOperationCompleted
            End If
            ' Completion goes to OnNomeComuneOperationCompleted.
            Me.InvokeAsync("NomeComune", New Object() {CodiceComune1}, Me.NomeComuneOperationCompleted, userState)
        End Sub
        
        Private Sub OnNomeComuneOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.NomeComuneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NomeComuneCompleted(Me, New NomeComuneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.dotnethell.it/CodiceFiscale/ControllaCodiceFiscale", RequestNamespace:="http://webservices.dotnethell.it/CodiceFiscale", ResponseNamespace:="http://webservices.dotnethell.it/CodiceFiscale", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ControllaCodiceFiscale(ByVal CodiceFiscale As String) As String
            ' Sends the code to check and returns the service's answer as a string, unparsed.
            Dim results() As Object = Me.Invoke("ControllaCodiceFiscale", New Object() {CodiceFiscale})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ControllaCodiceFiscaleAsync(ByVal CodiceFiscale As String)
            ' Defaults userState to Nothing.
            Me.ControllaCodiceFiscaleAsync(CodiceFiscale, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ControllaCodiceFiscaleAsync(ByVal CodiceFiscale As String, ByVal userState As Object)
            ' Created on first use and shared afterwards.
            If (Me.ControllaCodiceFiscaleOperationCompleted Is Nothing) Then
                Me.ControllaCodiceFiscaleOperationCompleted = AddressOf Me.OnControllaCodiceFiscaleOperationCompleted
            End If
            ' Completion goes to OnControllaCodiceFiscaleOperationCompleted.
            Me.InvokeAsync("ControllaCodiceFiscale", New Object() {CodiceFiscale}, Me.ControllaCodiceFiscaleOperationCompleted, userState)
        End Sub
        
        Private Sub OnControllaCodiceFiscaleOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.ControllaCodiceFiscaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ControllaCodiceFiscaleCompleted(Me, New ControllaCodiceFiscaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with the same userState; its Completed event then
            ' reports Cancelled as True, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local: true only for host localhost (any letter
        ''' case) on port 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null or empty input counts as not local, so the constructor and Url setter can call
            ' this before any address is set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri needs an absolute address; a relative or malformed string throws
            ' UriFormatException here, and so from the Url setter as well.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalcolaCodiceFiscaleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Results array taken from InvokeCompletedEventArgs; it is read only through
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the client class in this assembly creates these, passing the outcome of
        ''' one async call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws the stored error wrapped in TargetInvocationException, or
                ' InvalidOperationException if the call was cancelled, before the results array is
                ' read.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the operation's single return value, matching the synchronous
                ' function.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodiceComuneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array of one CodiceComune call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the error or cancellation before reading element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NomeComuneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array of one NomeComune call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation; otherwise the returned name is in element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ControllaCodiceFiscaleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array of one ControllaCodiceFiscale call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before exposing the returned string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CalcolaCodiceFiscaleCompletedEventHandler(ByVal sender As Object, ByVal e As CalcolaCodiceFiscaleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CodiceComuneCompletedEventHandler(ByVal sender As Object, ByVal e As CodiceComuneCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub NomeComuneCompletedEventHandler(ByVal sender As Object, ByVal e As NomeComuneCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ControllaCodiceFiscaleCompletedEventHandler(ByVal sender As Object, ByVal e As ControllaCodiceFiscaleCompletedEventArgs)
    
End Namespace
