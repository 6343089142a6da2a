' Declares the handler signature for completion of an asynchronous nfeStatusServicoNF call, taking
' the sender and the event arguments.
Option Strict On
Option Explicit On


Namespace MGNFCeStatusServico4
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
	
End Namespace
