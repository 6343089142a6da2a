' Provides a SOAP 1.2 client for the nfeInutilizacaoNF operation, plus the handler signature and
' event-args type for its asynchronous completion. The caller builds the request as an XmlNode and
' calls nfeInutilizacaoNF, which returns the reply element nfeResultMsg as another XmlNode. The
' endpoint address comes from application settings when the client is created.
Option Strict On
Option Explicit On


Namespace MGNFCeInutilizacao4
	
	''' <summary>
	''' Client of the number-voiding service (nfeInutilizacaoNF), built like the status client; the request and
	''' the reply are raw XML nodes.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Web.Services.WebServiceBindingAttribute(Name:="NFeInutilizacao4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")>  _
	Public Class NFeInutilizacao4
		Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
		
		Public Sub New()
			MyBase.New
			' SOAP 1.2 envelopes are sent; this must match the Soap12 binding of the service.
			Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
			' The address is copied from settings once, at construction, so a later change to the
			' setting does not affect an existing instance.
			Me.Url = My.MySettings.Default.CaldaRio_MGNFCeInutilizacao4_NFeInutilizacao4
		End Sub
		
		''' <summary>
		''' Bare parameter style with literal use sends nfeDadosMsg as the body element itself, in
		''' the service namespace, with no wrapper element around it.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4/nfeInutilizacaoNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
		Public Function nfeInutilizacaoNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")> System.Xml.XmlNode
			' Invoke finds this method by the name given, reads its SOAP attributes to build the
			' message, and blocks until the reply arrives; a fault or transport error is thrown as
			' an exception.
			Dim results() As Object = Me.Invoke("nfeInutilizacaoNF", New Object() {nfeDadosMsg})
			' The nfeResultMsg element comes back as the first entry of the result array.
			Return CType(results(0),System.Xml.XmlNode)
		End Function
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
	
	''' <summary>
	''' Outcome of nfeInutilizacaoNFAsync: Result is the reply XML, valid only when the call neither failed nor was cancelled.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class nfeInutilizacaoNFCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As System.Xml.XmlNode
			Get
				' A failed or cancelled call throws here, so element 0 is read only after success.
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Xml.XmlNode)
			End Get
		End Property
	End Class
	
End Namespace
