' Implements a SOAP 1.2 client for the nfeStatusServicoNF operation, with a blocking call and an
' event-based asynchronous call. The asynchronous path goes from nfeStatusServicoNFAsync into
' InvokeAsync, whose completion reaches OnnfeStatusServicoNFOperationCompleted. That method wraps
' the raw InvokeCompletedEventArgs in nfeStatusServicoNFCompletedEventArgs and raises
' nfeStatusServicoNFCompleted. The shadowed Url and UseDefaultCredentials properties share the
' useDefaultCredentialsSetExplicitly flag, so default credentials switched on automatically for a
' local endpoint are switched off again when the address moves elsewhere, unless the caller chose
' them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SPNFe4StatusServico
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Web.Services.WebServiceBindingAttribute(Name:="NFeStatusServico4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")>  _
	Public Class NFeStatusServico4
		Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
		
		''' <summary>
		''' The delegate is created on the first asynchronous call and reused for every later one.
		''' </summary>
		Private nfeStatusServicoNFOperationCompleted As System.Threading.SendOrPostCallback
		
		''' <summary>
		''' The flag is True once the caller sets credentials, or once the constructor finds a
		''' non-local address; it is False only while default credentials were turned on
		''' automatically.
		''' </summary>
		Private useDefaultCredentialsSetExplicitly As Boolean
		
		Public Sub New()
			MyBase.New
			Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
			' This assignment runs the shadowed Url setter, but the base address is not yet local
			' at this point, so that setter leaves credentials alone.
			Me.Url = Global.CaldaRio.My.MySettings.Default.CaldaRio_SPNFe4StatusServico_NFeStatusServico4
			If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
				' This goes through the shadowed setter, which marks the choice explicit, so the
				' next line must reset the flag to record that the choice was automatic.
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
				' For example, with the current address on localhost port 8080, the flag False and
				' a new remote address, default credentials are switched off; the base property is
				' used so that the flag stays False.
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
				' Any assignment by the caller, even False, marks the choice explicit, and after
				' that Url changes no longer touch credentials.
				MyBase.UseDefaultCredentials = value
				Me.useDefaultCredentialsSetExplicitly = true
			End Set
		End Property
		
		Public Event nfeStatusServicoNFCompleted As nfeStatusServicoNFCompletedEventHandler
		
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4/nfeStatusServicoNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
		Public Function nfeStatusServicoNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeStatusServico4")> System.Xml.XmlNode
			Dim results() As Object = Me.Invoke("nfeStatusServicoNF", New Object() {nfeDadosMsg})
			Return CType(results(0),System.Xml.XmlNode)
		End Function
		
		Public Overloads Sub nfeStatusServicoNFAsync(ByVal nfeDadosMsg As System.Xml.XmlNode)
			Me.nfeStatusServicoNFAsync(nfeDadosMsg, Nothing)
		End Sub
		
		Public Overloads Sub nfeStatusServicoNFAsync(ByVal nfeDadosMsg As System.Xml.XmlNode, ByVal userState As Object)
			If (Me.nfeStatusServicoNFOperationCompleted Is Nothing) Then
				Me.nfeStatusServicoNFOperationCompleted = AddressOf Me.OnnfeStatusServicoNFOperationCompleted
			End If
			' userState comes back in the completed event and identifies this call to CancelAsync;
			' the base class rejects a non-Nothing userState that a pending call is still using.
			Me.InvokeAsync("nfeStatusServicoNF", New Object() {nfeDadosMsg}, Me.nfeStatusServicoNFOperationCompleted, userState)
		End Sub
		
		Private Sub OnnfeStatusServicoNFOperationCompleted(ByVal arg As Object)
			' nfeStatusServicoNFCompletedEvent is the backing field VB creates for the event; when
			' no handler is attached, no wrapper is built.
			If (Not (Me.nfeStatusServicoNFCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The results, error, cancelled flag and user state are passed on unchanged; any
				' failure surfaces only when a handler reads Result.
				RaiseEvent nfeStatusServicoNFCompleted(Me, New nfeStatusServicoNFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		Public Shadows Sub CancelAsync(ByVal userState As Object)
			' This cancels the pending call that was started with the same userState.
			MyBase.CancelAsync(userState)
		End Sub
		
		Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
			If ((url Is Nothing)  _
						OrElse (url Is String.Empty)) Then
				Return false
			End If
			' A relative or malformed address throws UriFormatException here instead of returning
			' False.
			Dim wsUri As System.Uri = New System.Uri(url)
			' Only localhost on port 1024 or higher counts as local: localhost on port 8080 gives
			' True, the same host on default port 80 gives False, and any other host gives False
			' whatever its port.
			If ((wsUri.Port >= 1024)  _
						AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
				Return true
			End If
			Return false
		End Function
	End Class
	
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
		
		Public ReadOnly Property Result() As System.Xml.XmlNode
			Get
				' This throws, through the base class, when the call failed or was cancelled;
				' otherwise element 0 is cast to the reply node.
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Xml.XmlNode)
			End Get
		End Property
	End Class
	
End Namespace
