Option Explicit On

''' <summary>
''' The colour of a fuel product on the pump screen (frmAbastecimento, F8). Shell for now: the job
''' belongs to a later issue.
''' </summary>
Public Class frmAbastecimentoSelecionaCor

    Public Property pbCodProduto As String = ""
    Public Property pbNomeProduto As String = ""

    Private Sub frmAbastecimentoSelecionaCor_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Abastecimento: cor do produto")
    End Sub

End Class
