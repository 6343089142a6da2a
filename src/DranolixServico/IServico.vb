' Defines the WCF service contract a client uses to reach a remote service. Every operation
' appears twice: once as a blocking method and once as a Task-returning method with the same
' Action and ReplyAction, so both map to one SOAP operation and a caller can use either. All
' operations except OpenClientPage take userName and password as their first two arguments;
' OpenClientPage instead wraps its arguments in a request message type and returns a response
' message type. OpenClient, ExecuteClient and ExecuteClientID share one parameter list and differ
' only in returning a byte array, nothing, or a Long. The other operations carry a bySql or
' byComando string, byte arrays, or a path with its bytes.
Option Strict On
Option Explicit On


Namespace DranolixServico
	
	''' <summary>
	''' ConfigurationName is the contract name that a client endpoint in configuration must give; if
	''' it is renamed here and not there, WCF cannot find the endpoint.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="DranolixServico.IServico")>  _
	Public Interface IServico
		
		''' <summary>
		''' Action and ReplyAction are the SOAP action URIs the service matches on, under the
		''' default namespace; they must be kept exactly as they are or calls no longer reach their
		''' operation.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenClientPage", ReplyAction:="http://tempuri.org/IServico/OpenClientPageResponse")>  _
		Function OpenClientPage(ByVal request As CaldaRio.DranolixServico.OpenClientPageRequest) As CaldaRio.DranolixServico.OpenClientPageResponse
		
		''' <summary>
		''' This has the same Action as OpenClientPage, so WCF treats it as the task form of that
		''' one operation, not as a second operation; its parameters must stay in step with the
		''' blocking form.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenClientPage", ReplyAction:="http://tempuri.org/IServico/OpenClientPageResponse")>  _
		Function OpenClientPageAsync(ByVal request As CaldaRio.DranolixServico.OpenClientPageRequest) As System.Threading.Tasks.Task(Of CaldaRio.DranolixServico.OpenClientPageResponse)
		
		''' <summary>
		''' The reply is a raw byte array; nothing in the contract describes its layout, so the
		''' caller decodes it.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenClient", ReplyAction:="http://tempuri.org/IServico/OpenClientResponse")>  _
		Function OpenClient(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As Byte()
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenClient", ReplyAction:="http://tempuri.org/IServico/OpenClientResponse")>  _
		Function OpenClientAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task(Of Byte())
		
		''' <summary>
		''' This is a Sub with a ReplyAction, not a one-way operation, so the caller still waits for
		''' the reply message, and faults from the service still surface as exceptions.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteClient", ReplyAction:="http://tempuri.org/IServico/ExecuteClientResponse")>  _
		Sub ExecuteClient(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer)
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteClient", ReplyAction:="http://tempuri.org/IServico/ExecuteClientResponse")>  _
		Function ExecuteClientAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task
		
		''' <summary>
		''' The parameters are identical to ExecuteClient, but the reply carries a Long.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteClientID", ReplyAction:="http://tempuri.org/IServico/ExecuteClientIDResponse")>  _
		Function ExecuteClientID(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As Long
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteClientID", ReplyAction:="http://tempuri.org/IServico/ExecuteClientIDResponse")>  _
		Function ExecuteClientIDAsync(ByVal userName As String, ByVal password As String, ByVal bykey As Integer, ByVal byGuid As System.Guid, ByVal bySql As String, ByVal byTable As String, ByVal byDataBase As String, ByVal byTimeOut As Integer) As System.Threading.Tasks.Task(Of Long)
		
		''' <summary>
		''' The table parameter is named byTabela here, not byTable as in the OpenClient family, and
		''' there is no key, Guid, database or timeout.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenServer", ReplyAction:="http://tempuri.org/IServico/OpenServerResponse")>  _
		Function OpenServer(ByVal userName As String, ByVal password As String, ByVal bySql As String, ByVal byTabela As String) As Byte()
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/OpenServer", ReplyAction:="http://tempuri.org/IServico/OpenServerResponse")>  _
		Function OpenServerAsync(ByVal userName As String, ByVal password As String, ByVal bySql As String, ByVal byTabela As String) As System.Threading.Tasks.Task(Of Byte())
		
		''' <summary>
		''' PutServer takes byGuid before byKey, the reverse of the OpenClient family, so positional
		''' calls must follow each signature; byRetorno and byRowCount travel together in one
		''' request.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/PutServer", ReplyAction:="http://tempuri.org/IServico/PutServerResponse")>  _
		Sub PutServer(ByVal userName As String, ByVal password As String, ByVal byGuid As System.Guid, ByVal byKey As Integer, ByVal byRetorno() As Byte, ByVal byRowCount As Long)
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/PutServer", ReplyAction:="http://tempuri.org/IServico/PutServerResponse")>  _
		Function PutServerAsync(ByVal userName As String, ByVal password As String, ByVal byGuid As System.Guid, ByVal byKey As Integer, ByVal byRetorno() As Byte, ByVal byRowCount As Long) As System.Threading.Tasks.Task
		
		''' <summary>
		''' Apart from the credentials, the only argument is the byComando string.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteServer", ReplyAction:="http://tempuri.org/IServico/ExecuteServerResponse")>  _
		Sub ExecuteServer(ByVal userName As String, ByVal password As String, ByVal byComando As String)
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ExecuteServer", ReplyAction:="http://tempuri.org/IServico/ExecuteServerResponse")>  _
		Function ExecuteServerAsync(ByVal userName As String, ByVal password As String, ByVal byComando As String) As System.Threading.Tasks.Task
		
		''' <summary>
		''' The whole byte array goes in one message together with the path; the reply carries no
		''' value.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/WriteAllBytes", ReplyAction:="http://tempuri.org/IServico/WriteAllBytesResponse")>  _
		Sub WriteAllBytes(ByVal userName As String, ByVal password As String, ByVal path As String, ByVal bytes() As Byte)
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/WriteAllBytes", ReplyAction:="http://tempuri.org/IServico/WriteAllBytesResponse")>  _
		Function WriteAllBytesAsync(ByVal userName As String, ByVal password As String, ByVal path As String, ByVal bytes() As Byte) As System.Threading.Tasks.Task
		
		''' <summary>
		''' The reply returns the bytes as a single array for the given path.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ReadAllBytes", ReplyAction:="http://tempuri.org/IServico/ReadAllBytesResponse")>  _
		Function ReadAllBytes(ByVal userName As String, ByVal password As String, ByVal path As String) As Byte()
		
		<System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServico/ReadAllBytes", ReplyAction:="http://tempuri.org/IServico/ReadAllBytesResponse")>  _
		Function ReadAllBytesAsync(ByVal userName As String, ByVal password As String, ByVal path As String) As System.Threading.Tasks.Task(Of Byte())
	End Interface
	
End Namespace
