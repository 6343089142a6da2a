Option Explicit On

''' <summary>
''' Prints or reprints stored NFC-e receipts; with pbSomenteComDocumento only those of sales with
''' a customer document. Shell for now: the job belongs to a later issue.
''' </summary>
Public Class frmImprimirCupom

    Public Property pbSomenteComDocumento As Boolean

    Private Sub frmImprimirCupom_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Reimpressão de NFC-e")
    End Sub

End Class
