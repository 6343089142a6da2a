Option Explicit On

''' <summary>
''' The payment panel of the sale, hosted in frmFrenteDeCaixaNova.pnPagamento. Its child panel
''' pnPagamento holds one layPagamentoItens per payment line (frmAcrescimoDesconto and
''' PDV.CondicaoPgto* read them). Shell for now: the job belongs to a later issue.
''' </summary>
Public Class LayPagamento

    ''' <summary>Index in pnPagamento.Controls of the payment line that has the focus.</summary>
    Public Property pbPagamentoFocoPosicao As Integer
    Public Property pbTotalAPagar As Decimal
    Public Property pbTrocoFalta As Decimal

    ''' <summary>Redraws the totals; frmAcrescimoDesconto calls it with True after a discount or surcharge.</summary>
    Public Sub MostraDados(ByVal byRecalcular As Boolean)
        Throw New NotImplementedException("Pagamento: MostraDados")
    End Sub

    Private Sub LayPagamento_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Pagamento")
    End Sub

End Class
