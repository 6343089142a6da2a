Option Explicit On

''' <summary>
''' One payment of a settlement (frmLiquidacaoManutencao): pbAutoNumero 0 for a new one, else the
''' row to change. Shell for now: the job belongs to a later issue.
''' </summary>
Public Class frmLiquidacaoCadastro

    Public Property pbAutoNumero As Integer

    Private Sub frmLiquidacaoCadastro_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Liquidação: pagamento")
    End Sub

End Class
