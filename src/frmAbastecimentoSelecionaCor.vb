Option Explicit On

''' <summary>
''' The colour of a fuel product on the pump screen (frmAbastecimento, F8): Enter or a double click
''' keeps the chosen colour in the back office's ConfigRelatorio under
''' 'CaldaRioAbastecimentoCorProduto' plus the product code, which frmAbastecimento.AtualizaGrid
''' reads (Branco, or no row, leaves the product white). ESC closes.
''' </summary>
Public Class frmAbastecimentoSelecionaCor

    Public Property pbCodProduto As String = ""
    Public Property pbNomeProduto As String = ""

    Private Sub frmAbastecimentoSelecionaCor_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = glCaldaRioCor
        Me.Text = "Cor do produto - " & pbNomeProduto
        lstCor.SelectedIndex = 0
    End Sub

    Private Sub frmAbastecimentoSelecionaCor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then Gravacao()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstCor_DoubleClick(sender As Object, e As EventArgs) Handles lstCor.DoubleClick
        Gravacao()
    End Sub

    Public Sub Gravacao()
        Dim lChave As String = "CaldaRioAbastecimentoCorProduto" & CLng(pbCodProduto)

        ExecuteService("DELETE FROM ConfigRelatorio WHERE Chave = '" & lChave & "'", "GERAL", Guid.NewGuid, False, True)
        ExecuteService("INSERT INTO ConfigRelatorio (Chave, Dado) VALUES ('" & lChave & "', '" & lstCor.Text & "')", "GERAL", Guid.NewGuid, False, True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing disposes the form, so F8 on another row opens it anew.
    ''' </summary>
    Private Sub frmAbastecimentoSelecionaCor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

End Class
