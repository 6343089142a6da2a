Option Explicit On

''' <summary>
''' Settles the marked instalments of the customer statement (frmExtratoCliente). Shell for now:
''' the job belongs to a later issue.
''' </summary>
Public Class frmLiquidacao

    ''' <summary>Payment date as dd/MM/yyyy, from the server clock.</summary>
    Public Property pbDataPgto As String = ""
    Public Property pbValorAPagar As Decimal
    ''' <summary>The only caller sets 0.</summary>
    Public Property pbPgtoAteValor As Decimal

    Private Sub frmLiquidacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Liquidação de títulos")
    End Sub

End Class
