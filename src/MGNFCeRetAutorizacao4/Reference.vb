' Declares the handler signature raised when an asynchronous nfeRetAutorizacaoLote call completes,
' taking the sender and the result arguments.
Option Strict On
Option Explicit On


Namespace MGNFCeRetAutorizacao4
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
	
End Namespace
