Option Explicit On

''' <summary>
''' The notes of an item of a tab (frmComanda, double click on a row): the ComandaItemObservacao
''' rows of that product's records loaded on this terminal. The product and its name arrive as grid
''' cell values. ESC closes.
''' </summary>
Public Class frmComandaItemObservacao

    Public Property pbProduto As Object
    Public Property pbProdutoNome As Object

    Private Sub frmComandaItemObservacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rsObservacao As New CentralCompumate.Net.Recordset

        Me.BackColor = glCaldaRioCor
        Me.Text = "Observação do item - " & pbProdutoNome
        MyExtensions.OpenService(rsObservacao, "SELECT ComandaTemp.Comanda, ComandaItemObservacao.Observacao, ComandaItemObservacao.Qtde, ComandaItemObservacao.ValorSomSub FROM ComandaItemObservacao INNER JOIN ComandaTemp ON ComandaTemp.Controle = ComandaItemObservacao.ControleComanda WHERE ComandaTemp.PDVTerminal = " & CLng(glTblPDVTerminal("Codigo")) & " AND ComandaTemp.Produto = " & CLng(pbProduto), "ComandaItemObservacao", "GERAL", False, True, 0)
        grd.DataSource = rsObservacao.DataTable
    End Sub

    Private Sub frmComandaItemObservacao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Closing disposes the form, so the next double click opens it anew for its row.
    ''' </summary>
    Private Sub frmComandaItemObservacao_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

End Class
