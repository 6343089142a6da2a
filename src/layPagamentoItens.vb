Option Explicit On

''' <summary>
''' One payment line (condition and amount) inside LayPagamento.pnPagamento. PDV.CondicaoPgto*
''' create and cast them, sum txtValor.Text and read and clear the surcharge of each line.
''' Shell for now: the job belongs to a later issue.
''' </summary>
Public Class layPagamentoItens

    Public Function GetAcrescimoCondicaoPgto() As Decimal
        Throw New NotImplementedException("Pagamento: GetAcrescimoCondicaoPgto")
    End Function

    Public Sub SetAcrescimoCondicaoPgto(ByVal byValor As Decimal)
        Throw New NotImplementedException("Pagamento: SetAcrescimoCondicaoPgto")
    End Sub

    Public Function GetValor() As Decimal
        Throw New NotImplementedException("Pagamento: GetValor")
    End Function

    ''' <summary>The only caller (frmAcrescimoDesconto) passes (total, True, "").</summary>
    Public Sub SetValor(ByVal byValor As Decimal, ByVal byOpcao As Boolean, ByVal byTexto As String)
        Throw New NotImplementedException("Pagamento: SetValor")
    End Sub

    Private Sub layPagamentoItens_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Pagamento: linha de pagamento")
    End Sub

End Class
