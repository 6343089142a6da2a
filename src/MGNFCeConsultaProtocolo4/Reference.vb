Option Strict On
Option Explicit On


Namespace MGNFCeConsultaProtocolo4
	
	''' <summary>
	''' Distinct from same-named lookup delegates in other namespaces. The types do not interchange.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
	
End Namespace
