' Declares the handler signature and the event arguments used when an asynchronous
' nfeRetAutorizacaoLote call finishes; Result returns the reply XML node held at index 0 of the
' SOAP result array.
Option Strict On
Option Explicit On


Namespace NFe4RetAutorizacao
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
	Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
	
	''' <summary>
	''' Outcome of nfeRetAutorizacaoLoteAsync: Result is the reply XML, valid only when the call neither failed nor was cancelled.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class nfeRetAutorizacaoLoteCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As System.Xml.XmlNode
			Get
				' This throws rather than returning when the call failed or was cancelled, so a
				' handler should test Error and Cancelled before reading Result.
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Xml.XmlNode)
			End Get
		End Property
	End Class
	
End Namespace
