Option Strict On
Option Explicit On


Namespace NFe4RecepcaoEvento
	
	''' <summary>
	''' Handler signature for completion of the asynchronous event call.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
	
End Namespace
