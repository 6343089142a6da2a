' Defines the client side of the remote contract IServico: two message classes for the paged
' OpenClientPage call, and ServicoClient, which sends each operation through a ClientBase channel.
' Each Implements method of ServicoClient passes its arguments unchanged to MyBase.Channel, so the
' binding and endpoint come from whichever constructor built the client. Only OpenClientPage uses
' explicit message contracts. Its parameter overload packs its arguments into an
' OpenClientPageRequest, sends it through the interface method, and unpacks the result bytes and
' row count from the OpenClientPageResponse. Each interface operation implemented here has a
' Task-returning twin that uses the same channel.
Namespace DranolixServico
    
    ''' <summary>
    ''' The request body is wrapped in an element named OpenClientPage. The field names and their
    ''' Order values fix the child element names and their sequence on the wire, so renaming or
    ''' reordering them breaks compatibility with the service.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OpenClientPage", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class OpenClientPageRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public userName As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public bykey As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public byGuid As System.Guid
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public bySql As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public byTable As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public byDataBase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public byTimeOut As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public byPage As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public byRows As Long
        
        ''' <summary>
        ''' The row count travels in both directions: it is sent here, and the response carries its
        ''' own byRowCount back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public byRowCount As Long
        
        ''' <summary>
        ''' Every field keeps its type default (Nothing for strings, zero for numbers, Guid.Empty
        ''' for byGuid) until it is assigned, as the parameter overload of OpenClientPage does.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Me. is required on each assignment because every parameter shadows the field of the same
        ''' name.
        ''' </summary>
        Public Sub New(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer, ByVal byPage As Long, ByVal byRows As Long, ByVal byRowCount As Long)
            MyBase.New
            Me.userName = userName
            Me.password = password
            Me.bykey = bykey
            Me.byGuid = byGuid
            Me.bySql = bySql
            Me.byTable = byTable
            Me.byDataBase = byDataBase
            Me.byTimeOut = byTimeOut
            Me.byPage = byPage
            Me.byRows = byRows
            Me.byRowCount = byRowCount
        End Sub
    End Class
    
    ''' <summary>
    ''' The response body is unwrapped from an OpenClientPageResponse element, with the result bytes
    ''' first and the row count second, following their Order values.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OpenClientPageResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class OpenClientPageResponse
        
        ''' <summary>
        ''' The meaning of these bytes is not interpreted here. They are handed back as-is by the
        ''' parameter overload of OpenClientPage.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public OpenClientPageResult() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public byRowCount As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal OpenClientPageResult() As Byte, ByVal byRowCount As Long)
            MyBase.New
            Me.OpenClientPageResult = OpenClientPageResult
            Me.byRowCount = byRowCount
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase owns the channel and its lifetime. Each operation below reaches the service only
    ''' through MyBase.Channel, so the channel's state decides whether a call can be sent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServicoClient
        Inherits System.ServiceModel.ClientBase(Of CaldaRio.DranolixServico.IServico)
        Implements CaldaRio.DranolixServico.IServico
        
        ''' <summary>
        ''' Takes the endpoint for IServico from the application's configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the endpoint element with this name from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's configured binding but sends to remoteAddress instead of the
        ''' configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file, because the binding and address are both supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Marked Advanced so editors hide it by default, which steers callers toward the parameter
        ''' overload that builds the request for them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OpenClientPage(ByVal request As OpenClientPageRequest) As OpenClientPageResponse Implements IServico.OpenClientPage
            Return MyBase.Channel.OpenClientPage(request)
        End Function
        
        ''' <summary>
        ''' byRowCount is ByRef. The caller's value is sent to the service and then replaced by the
        ''' count the service returns.
        ''' </summary>
        Public Function OpenClientPage(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer, ByVal byPage As Long, ByVal byRows As Long, ByRef byRowCount As Long) As Byte()
            Dim inValue As OpenClientPageRequest = New OpenClientPageRequest()
            inValue.userName = userName
            inValue.password = password
            inValue.bykey = bykey
            inValue.byGuid = byGuid
            inValue.bySql = bySql
            inValue.byTable = byTable
            inValue.byDataBase = byDataBase
            inValue.byTimeOut = byTimeOut
            inValue.byPage = byPage
            inValue.byRows = byRows
            inValue.byRowCount = byRowCount
            ' The cast to IServico sends the call through the request-form overload, which
            ' forwards it to the channel.
            Dim retVal As OpenClientPageResponse = CType(Me,IServico).OpenClientPage(inValue)
            ' For example, if the caller passes 0 and the response carries 250, the caller's
            ' variable holds 250 when this method returns.
            byRowCount = retVal.byRowCount
            Return retVal.OpenClientPageResult
        End Function
        
        ''' <summary>
        ''' The async form only accepts a prebuilt request and returns the whole response, so the
        ''' caller reads byRowCount from the response rather than through a ByRef argument.
        ''' </summary>
        Public Function OpenClientPageAsync(ByVal request As OpenClientPageRequest) As System.Threading.Tasks.Task(Of OpenClientPageResponse) Implements IServico.OpenClientPageAsync
            Return MyBase.Channel.OpenClientPageAsync(request)
        End Function
        
        ''' <summary>
        ''' Same argument list as OpenClientPage but without paging: the service returns only bytes,
        ''' and no row count comes back.
        ''' </summary>
        Public Function OpenClient(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As Byte() Implements IServico.OpenClient
            Return MyBase.Channel.OpenClient(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Function
        
        Public Function OpenClientAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task(Of Byte()) Implements IServico.OpenClientAsync
            Return MyBase.Channel.OpenClientAsync(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Function
        
        ''' <summary>
        ''' Returns nothing. A failure on the service side surfaces as an exception thrown by the
        ''' channel call.
        ''' </summary>
        Public Sub ExecuteClient(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) Implements IServico.ExecuteClient
            MyBase.Channel.ExecuteClient(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Sub
        
        Public Function ExecuteClientAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task Implements IServico.ExecuteClientAsync
            Return MyBase.Channel.ExecuteClientAsync(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Function
        
        ''' <summary>
        ''' Same arguments as ExecuteClient, but the service sends back a Long.
        ''' </summary>
        Public Function ExecuteClientID(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As Long Implements IServico.ExecuteClientID
            Return MyBase.Channel.ExecuteClientID(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Function
        
        Public Function ExecuteClientIDAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task(Of Long) Implements IServico.ExecuteClientIDAsync
            Return MyBase.Channel.ExecuteClientIDAsync(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        End Function
        
        ''' <summary>
        ''' A shorter argument list than the client-side operations: only credentials, bySql and
        ''' byTabela are sent.
        ''' </summary>
        Public Function OpenServer(ByVal userName As String, ByVal password As String, ByVal bySql As String, ByVal byTabela As String) As Byte() Implements IServico.OpenServer
            Return MyBase.Channel.OpenServer(userName, password, bySql, byTabela)
        End Function
        
        Public Function OpenServerAsync(ByVal userName As String, ByVal password As String, ByVal bySql As String, ByVal byTabela As String) As System.Threading.Tasks.Task(Of Byte()) Implements IServico.OpenServerAsync
            Return MyBase.Channel.OpenServerAsync(userName, password, bySql, byTabela)
        End Function
        
        ''' <summary>
        ''' Sends data to the service rather than requesting it. byRetorno and byRowCount are passed
        ''' as given and checked nowhere in this method.
        ''' </summary>
        Public Sub PutServer(ByVal userName As String, ByVal password As String, ByVal byGuid As System.Guid, ByVal byKey As Integer, ByVal byRetorno() As Byte, ByVal byRowCount As Long) Implements IServico.PutServer
            MyBase.Channel.PutServer(userName, password, byGuid, byKey, byRetorno, byRowCount)
        End Sub
        
        ''' <summary>
        ''' The returned Task completes when the channel finishes the send. Awaiting it is the only
        ''' way to observe a failure.
        ''' </summary>
        Public Function PutServerAsync(ByVal userName As String, ByVal password As String, ByVal byGuid As System.Guid, ByVal byKey As Integer, ByVal byRetorno() As Byte, ByVal byRowCount As Long) As System.Threading.Tasks.Task Implements IServico.PutServerAsync
            Return MyBase.Channel.PutServerAsync(userName, password, byGuid, byKey, byRetorno, byRowCount)
        End Function
        
        ''' <summary>
        ''' Sends byComando along with the credentials and expects no result.
        ''' </summary>
        Public Sub ExecuteServer(ByVal userName As String, ByVal password As String, ByVal byComando As String) Implements IServico.ExecuteServer
            MyBase.Channel.ExecuteServer(userName, password, byComando)
        End Sub
        
        Public Function ExecuteServerAsync(ByVal userName As String, ByVal password As String, ByVal byComando As String) As System.Threading.Tasks.Task Implements IServico.ExecuteServerAsync
            Return MyBase.Channel.ExecuteServerAsync(userName, password, byComando)
        End Function
        
        ''' <summary>
        ''' Both path and bytes are passed unchanged. How path is resolved is up to the service, not
        ''' to this client.
        ''' </summary>
        Public Sub WriteAllBytes(ByVal userName As String, ByVal password As String, ByVal path As String, ByVal bytes() As Byte) Implements IServico.WriteAllBytes
            MyBase.Channel.WriteAllBytes(userName, password, path, bytes)
        End Sub
        
        Public Function WriteAllBytesAsync(ByVal userName As String, ByVal password As String, ByVal path As String, ByVal bytes() As Byte) As System.Threading.Tasks.Task Implements IServico.WriteAllBytesAsync
            Return MyBase.Channel.WriteAllBytesAsync(userName, password, path, bytes)
        End Function
        
        ''' <summary>
        ''' Returns whatever bytes the service sends back for path.
        ''' </summary>
        Public Function ReadAllBytes(ByVal userName As String, ByVal password As String, ByVal path As String) As Byte() Implements IServico.ReadAllBytes
            Return MyBase.Channel.ReadAllBytes(userName, password, path)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ReadAllBytes that goes through the same channel.
        ''' </summary>
        Public Function ReadAllBytesAsync(ByVal userName As String, ByVal password As String, ByVal path As String) As System.Threading.Tasks.Task(Of Byte()) Implements IServico.ReadAllBytesAsync
            Return MyBase.Channel.ReadAllBytesAsync(userName, password, path)
        End Function
    End Class
End Namespace
