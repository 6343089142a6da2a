Option Explicit On

''' <summary>
''' The self-checkout payment panel, hosted in frmFrenteDeCaixaNova.pnPagamento (the sale screen
''' creates one as pbLayPagamento). Shell for now: the job belongs to a later issue.
''' </summary>
Public Class layPagamentoSelfCheckout

    Private Sub layPagamentoSelfCheckout_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Pagamento (self-checkout)")
    End Sub

End Class
