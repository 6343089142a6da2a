Option Strict On
Option Explicit On


Namespace NFe4StatusServico
	
	''' <summary>
	''' Distinct from the SPNFe4StatusServico delegate. Its event-args type is separate.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
	
End Namespace
