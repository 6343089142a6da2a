' Three SOAP 1.2 client proxies, one per namespace, each expose a single document-literal
' operation: it sends an nfeDadosMsg wrapper holding raw XML nodes and returns an nfeResultMsg
' wrapper of raw XML nodes. Each constructor reads its endpoint from application settings. The Url
' and UseDefaultCredentials properties share a private flag, so that default credentials switched
' on automatically for a localhost endpoint are switched off again when the URL moves elsewhere,
' unless the caller set them. Synchronous calls go through Invoke and cast the first result.
' Asynchronous calls go through InvokeAsync with a cached callback that raises a Completed event
' carrying typed event args.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MGNFCeRecepcaoEvento4
    
    ''' <summary>
    ''' Client for the event-reception operation. The binding attribute ties the method below to the
    ''' named SOAP binding and namespace, so the request envelope and SOAPAction match the service
    ''' description.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeRecepcaoEvento4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class NFeRecepcaoEvento4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback handed to InvokeAsync. It is created on the first asynchronous call
        ''' and then reused, so every asynchronous call reaches the same handler.
        ''' </summary>
        Private nfeRecepcaoEventoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only after the constructor enabled default credentials by itself because the
        ''' endpoint was local. It is true once the caller assigns UseDefaultCredentials or the
        ''' endpoint was not local. The Url setter reads it to decide whether it may undo the
        ''' automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Every request from this instance uses SOAP 1.2 envelopes and content type. This must
            ' be set before the first call.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' The assignment goes through the shadowed Url setter below, so the configured
            ' endpoint passes the same credential rule as any later change.
            Me.Url = My.MySettings.Default.CaldaRio_MGNFCeRecepcaoEvento4_NFeRecepcaoEvento4
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the assignment above, because the shadowed
                ' UseDefaultCredentials setter sets the flag to true. Resetting it marks the
                ' choice as automatic, so the Url setter may later revert it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as an explicit decision, so later Url changes never
                ' touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can withdraw automatically granted
        ''' credentials. Because Shadows hides by name rather than overriding, code that holds the
        ''' instance typed as the base class sets the base property directly and skips this rule.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the old URL is localhost:8080 with automatic credentials (flag false)
                ' and the new URL is a remote host, so all three tests hold and credentials go off
                ' before the switch. Localhost to localhost keeps them. Any explicit setting keeps
                ' them. AndAlso short-circuits, so the new value is parsed only when the first two
                ' tests pass. A value that is not an absolute URI then throws before MyBase.Url
                ' changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays false. Moving back to a
                    ' localhost URL later does not turn credentials on again; only the constructor
                    ' does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, counts as the caller's decision and stops the
        ''' Url setter from changing credentials afterwards.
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
        
        ''' <summary>
        ''' Raised once for each asynchronous call that completes, through the callback that
        ''' InvokeAsync posts back.
        ''' </summary>
        Public Event nfeRecepcaoEventoCompleted As nfeRecepcaoEventoCompletedEventHandler
        
        ''' <summary>
        ''' The action URI is sent as the SOAP action. Literal with Bare puts the nfeDadosMsg
        ''' element itself in the body, with no operation wrapper element. The reply's nfeResultMsg
        ''' element is read back the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4/nfeRecepcaoEvento", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeRecepcaoEvento(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> nfeResultMsg
            ' Invoke locates this method by the name string, serializes the argument, posts the
            ' request and blocks until the reply arrives. A SOAP fault comes back as an exception,
            ' not as a result. The return value sits at index 0.
            Dim results() As Object = Me.Invoke("nfeRecepcaoEvento", New Object() {nfeDadosMsg})
            Return CType(results(0),nfeResultMsg)
        End Function
        
        ''' <summary>
        ''' No user state is passed, so handlers see Nothing in UserState and cannot tell such calls
        ''' apart by it.
        ''' </summary>
        Public Overloads Sub nfeRecepcaoEventoAsync(ByVal nfeDadosMsg As nfeDadosMsg)
            Me.nfeRecepcaoEventoAsync(nfeDadosMsg, Nothing)
        End Sub
        
        Public Overloads Sub nfeRecepcaoEventoAsync(ByVal nfeDadosMsg As nfeDadosMsg, ByVal userState As Object)
            ' The delegate is created once and kept in the field, so repeated calls reuse the same
            ' callback.
            If (Me.nfeRecepcaoEventoOperationCompleted Is Nothing) Then
                Me.nfeRecepcaoEventoOperationCompleted = AddressOf Me.OnnfeRecepcaoEventoOperationCompleted
            End If
            ' Returns at once; the outcome arrives later in OnnfeRecepcaoEventoOperationCompleted.
            ' The userState is carried through to the event args and is also the key CancelAsync
            ' uses.
            Me.InvokeAsync("nfeRecepcaoEvento", New Object() {nfeDadosMsg}, Me.nfeRecepcaoEventoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class hands over an InvokeCompletedEventArgs typed as Object. This handler
        ''' rewraps it in the operation-specific args type.
        ''' </summary>
        Private Sub OnnfeRecepcaoEventoOperationCompleted(ByVal arg As Object)
            ' nfeRecepcaoEventoCompletedEvent is the backing delegate field that VB declares for
            ' the event. With no subscriber, the outcome is discarded, including any error.
            If (Not (Me.nfeRecepcaoEventoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. The error is
                ' raised only when the handler reads Result.
                RaiseEvent nfeRecepcaoEventoCompleted(Me, New nfeRecepcaoEventoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call started with the same
        ''' userState. That call then completes with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns true only for an absolute URL whose host text equals localhost in any letter
        ''' case and whose port is 1024 or more. Nothing and empty input return false before
        ''' parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws for a relative or malformed string, so a bad URL raises an exception
            ' here instead of returning false.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request wrapper whose whole content is whatever nodes the caller places in Any. The
    ''' anonymous type in the service namespace means only the element name from the operation
    ''' signature appears on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class nfeDadosMsg
        
        Private anyField() As System.Xml.XmlNode
        
        ''' <summary>
        ''' XmlAnyElement accepts child elements of any name and XmlText adds text nodes, so mixed
        ''' content goes out and comes back without a fixed schema.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response wrapper. The deserializer fills Any with the child elements and text of the reply
    ''' element and leaves them unparsed for the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class nfeResultMsg
        
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for the asynchronous event-reception call. Result exposes the typed reply only
    ''' when the call succeeded.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeRecepcaoEventoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from the invocation; the reply object is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nfeResultMsg
            Get
                ' Throws InvalidOperationException if the call was cancelled, or
                ' TargetInvocationException wrapping Error if it failed, so results(0) is read
                ' only after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),nfeResultMsg)
            End Get
        End Property
    End Class
End Namespace

Namespace MGNFCeRetAutorizacao4
    
    ''' <summary>
    ''' Client for the batch authorization-result operation. It follows the same construction,
    ''' credential and call pattern as the event-reception client, with its own binding, settings
    ''' key and event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeRetAutorizacao4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4")>  _
    Public Class NFeRetAutorizacao4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private nfeRetAutorizacaoLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Uses its own settings entry, so each service can point at a different host while
            ' sharing the localhost credential rule.
            Me.Url = My.MySettings.Default.CaldaRio_MGNFCeRetAutorizacao4_NFeRetAutorizacao4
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
                ' Same rule as the event-reception client: only an automatic localhost grant is
                ' withdrawn, and only when the new URL is not local.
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
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised for each completed nfeRetAutorizacaoLoteAsync call that has a subscriber.
        ''' </summary>
        Public Event nfeRetAutorizacaoLoteCompleted As nfeRetAutorizacaoLoteCompletedEventHandler
        
        ''' <summary>
        ''' The action URI and Bare style match this binding; a different action name would route
        ''' the request to another operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4/nfeRetAutorizacaoLote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeRetAutorizacaoLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4")> nfeResultMsg
            ' Blocking call; the operation name string must match this method's name for Invoke to
            ' find the attributes above.
            Dim results() As Object = Me.Invoke("nfeRetAutorizacaoLote", New Object() {nfeDadosMsg})
            Return CType(results(0),nfeResultMsg)
        End Function
        
        Public Overloads Sub nfeRetAutorizacaoLoteAsync(ByVal nfeDadosMsg As nfeDadosMsg)
            Me.nfeRetAutorizacaoLoteAsync(nfeDadosMsg, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is cached in the field on first use. userState comes back in the event args
        ''' and is the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub nfeRetAutorizacaoLoteAsync(ByVal nfeDadosMsg As nfeDadosMsg, ByVal userState As Object)
            If (Me.nfeRetAutorizacaoLoteOperationCompleted Is Nothing) Then
                Me.nfeRetAutorizacaoLoteOperationCompleted = AddressOf Me.OnnfeRetAutorizacaoLoteOperationCompleted
            End If
            Me.InvokeAsync("nfeRetAutorizacaoLote", New Object() {nfeDadosMsg}, Me.nfeRetAutorizacaoLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnnfeRetAutorizacaoLoteOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field; without a handler the outcome, including any
            ' error, is discarded.
            If (Not (Me.nfeRetAutorizacaoLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent nfeRetAutorizacaoLoteCompleted(Me, New nfeRetAutorizacaoLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for an absolute localhost URL on port 1024 or higher. An unparsable non-empty
        ''' string throws from New Uri.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Default-port URLs fail the port test, and numeric loopback addresses fail the host
            ' text comparison.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request wrapper for the batch-result query; the caller builds the entire inner XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4")>  _
    Public Class nfeDadosMsg
        
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response wrapper; the raw nodes in Any must be parsed by the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRetAutorizacao4")>  _
    Public Class nfeResultMsg
        
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args. Result re-throws the stored error or reports cancellation before
    ''' casting element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeRetAutorizacaoLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nfeResultMsg
            Get
                ' Prevents reading results(0) from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),nfeResultMsg)
            End Get
        End Property
    End Class
End Namespace

Namespace MGNFCeStatusServico4
    
    ''' <summary>
    ''' Client for the service-status operation, built on the same pattern as the other two clients.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeStatusServico4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")>  _
    Public Class NFeStatusServico4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private nfeStatusServicoNFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Endpoint taken from this service's settings entry through the shadowed setter.
            Me.Url = My.MySettings.Default.CaldaRio_MGNFCeStatusServico4_NFeStatusServico4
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
                ' Turns off automatic localhost credentials when moving to a non-local host,
                ' unless the caller set them.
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
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised for each completed nfeStatusServicoNFAsync call that has a subscriber.
        ''' </summary>
        Public Event nfeStatusServicoNFCompleted As nfeStatusServicoNFCompletedEventHandler
        
        ''' <summary>
        ''' Document-literal, bare: the nfeDadosMsg element is the body content and the reply's
        ''' nfeResultMsg element is the return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4/nfeStatusServicoNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeStatusServicoNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")> nfeResultMsg
            ' Blocks until the reply arrives; a SOAP fault surfaces as an exception, and element 0
            ' holds the reply.
            Dim results() As Object = Me.Invoke("nfeStatusServicoNF", New Object() {nfeDadosMsg})
            Return CType(results(0),nfeResultMsg)
        End Function
        
        Public Overloads Sub nfeStatusServicoNFAsync(ByVal nfeDadosMsg As nfeDadosMsg)
            Me.nfeStatusServicoNFAsync(nfeDadosMsg, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created once per instance; userState travels to the event args and keys
        ''' cancellation.
        ''' </summary>
        Public Overloads Sub nfeStatusServicoNFAsync(ByVal nfeDadosMsg As nfeDadosMsg, ByVal userState As Object)
            If (Me.nfeStatusServicoNFOperationCompleted Is Nothing) Then
                Me.nfeStatusServicoNFOperationCompleted = AddressOf Me.OnnfeStatusServicoNFOperationCompleted
            End If
            Me.InvokeAsync("nfeStatusServicoNF", New Object() {nfeDadosMsg}, Me.nfeStatusServicoNFOperationCompleted, userState)
        End Sub
        
        Private Sub OnnfeStatusServicoNFOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completion is ignored.
            If (Not (Me.nfeStatusServicoNFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent nfeStatusServicoNFCompleted(Me, New nfeStatusServicoNFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Same local-endpoint test as the other clients: absolute URL, host localhost in any case,
        ''' port at least 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Status request wrapper carrying caller-built XML nodes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")>  _
    Public Class nfeDadosMsg
        
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Status reply wrapper; the nodes are returned unparsed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9340.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")>  _
    Public Class nfeResultMsg
        
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion args for the status call, giving typed access to the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeStatusServicoNFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nfeResultMsg
            Get
                ' Throws for a cancelled or failed call before the cast, so Result never returns a
                ' reply from an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),nfeResultMsg)
            End Get
        End Property
    End Class
End Namespace
