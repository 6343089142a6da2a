' Routes the form's keyboard shortcuts, its closing and its New, Alter and Delete buttons to the
' form's other methods, with each button passing a mode keyword to ControleTotal.
Partial Public Class frmLiquidacaoManutencao
    Inherits System.Windows.Forms.Form

    Private Sub frmLiquidacaoManutencao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Both keys are checked separately, so Escape closes the form and F3 runs Liquidar.
        If e.KeyCode = Keys.F3 Then Liquidar()
    End Sub

    Private Sub frmLiquidacaoManutencao_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' LimpaVariaveis runs before MyBase.Dispose, while the form and its controls still exist.
        LimpaVariaveis()
        MyBase.Dispose()
    End Sub

    Private Sub cmdNovo_Click(sender As Object, e As EventArgs) Handles cmdNovo.Click
        ' The uppercase keyword selects the mode in ControleTotal, and the three buttons differ
        ' only in this string.
        ControleTotal("NOVO")
    End Sub

    Private Sub cmdAlterar_Click(sender As Object, e As EventArgs) Handles cmdAlterar.Click
        ControleTotal("ALTERAR")
    End Sub

    Private Sub cmdExcluir_Click(sender As Object, e As EventArgs) Handles cmdExcluir.Click
        ControleTotal("EXCLUIR")
    End Sub

End Class
