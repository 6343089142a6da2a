Option Explicit On

''' <summary>
''' The picker of weighed products (fruit and vegetables) made of layItensPesados tiles; the sale
''' screen sizes it to itself. Shell for now: the job belongs to a later issue.
''' </summary>
Public Class frmProdutosPesados

    Private Sub frmProdutosPesados_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Venda: frutas e verduras")
    End Sub

End Class
