' Declares the handler signature for the completed event of nfeStatusServicoNF calls made through
' the NFeStatusServico4 client.
Option Strict Off
Option Explicit On


Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SPNFe4StatusServico
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
	
End Namespace
