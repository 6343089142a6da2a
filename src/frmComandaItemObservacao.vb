Option Explicit On

''' <summary>
''' The notes of an item of a tab (frmComanda, double click on a row). The product and its name
''' arrive as grid cell values. Shell for now: the job belongs to a later issue.
''' </summary>
Public Class frmComandaItemObservacao

    Public Property pbProduto As Object
    Public Property pbProdutoNome As Object

    Private Sub frmComandaItemObservacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Comanda: observação do item")
    End Sub

End Class
