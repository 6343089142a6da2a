Option Strict On
Option Explicit On


Namespace SPNFe4ConsultaProtocolo
	
	''' <summary>
	''' Handler signature for completion of the asynchronous invoice lookup.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
	
End Namespace
