Option Strict On
Option Explicit On


Namespace MGNFCeInutilizacao4
	
	''' <summary>
	''' Handler signature for completion of the asynchronous voiding call.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
	
End Namespace
