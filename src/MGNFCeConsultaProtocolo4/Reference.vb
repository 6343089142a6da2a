' Declares the handler signature and the event arguments for the completion of the asynchronous
' nfeConsultaNF call; Result yields the reply XML node taken from the first slot of the SOAP
' result array.
Option Strict On
Option Explicit On


Namespace MGNFCeConsultaProtocolo4
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
	
	''' <summary>
	''' Outcome of nfeConsultaNFAsync: Result is the reply XML, valid only when the call neither failed nor was cancelled.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class nfeConsultaNFCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As System.Xml.XmlNode
			Get
				' The base class throws here instead of returning when Error is set or Cancelled
				' is True, so a handler should check those first.
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Xml.XmlNode)
			End Get
		End Property
	End Class
	
End Namespace
