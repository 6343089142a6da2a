Option Explicit On

''' <summary>
''' The items of one NFC-e (frmNFCeManutencao menu Relação de Itens); pbControle is the note's
''' ControleNFE, the sale's Controle.
''' </summary>
Public Class frmNFCeItens

    Public Property pbControle As String = ""

    Private Sub frmNFCeItens_Load(sender As Object, e As EventArgs) Handles Me.Load
        grd.DataSource = NFCeGera.Ler(dbCupomLite, "SELECT Item, Produto, Descricao, UN, Quantidade, ValorUnitario, ValorDesconto, TotalItem, NCM FROM MovimentoItem WHERE ItemControle = @p0 ORDER BY Item", pbControle)
        For Each vpColuna In {"Quantidade", "ValorUnitario", "ValorDesconto", "TotalItem"}
            grd.Columns(vpColuna).DefaultCellStyle.Format = "#,##0.00##"
        Next
    End Sub

    Private Sub frmNFCeItens_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

End Class
