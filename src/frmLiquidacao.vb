Option Explicit On

''' <summary>
''' Settles the marked instalments of the customer statement (frmExtratoCliente): the operator
''' confirms the payment date (the server's, by default) and the payments are taken in
''' frmLiquidacaoManutencao.
''' </summary>
Public Class frmLiquidacao

    ''' <summary>Payment date as dd/MM/yyyy, from the server clock.</summary>
    Public Property pbDataPgto As String = ""
    Public Property pbValorAPagar As Decimal
    ''' <summary>When above 0, the amount to settle is limited to it (the only caller sets 0).</summary>
    Public Property pbPgtoAteValor As Decimal

    Private Sub frmLiquidacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtDataPgto.Text = pbDataPgto
        If pbPgtoAteValor > 0 Then txtValor.Value = Math.Min(pbPgtoAteValor, pbValorAPagar) Else txtValor.Value = pbValorAPagar
    End Sub

    Private Sub frmLiquidacao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F3 Then Confirmar()
    End Sub

    Private Sub frmLiquidacao_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed so the next settlement opens a new form (default instance).
        Me.Dispose()
    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Confirmar()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

    Private Sub Confirmar()
        If Not IsDate(txtDataPgto.Text) Then
            MsgBox("Data de pagamento inválida.", MsgBoxStyle.Information, "Mensagem")
            txtDataPgto.Focus()
            Exit Sub
        End If
        ' Hidden, not closed, while the settlement is open: a dialog opened after Close returns at
        ' once under Mono.
        Me.Hide()
        frmLiquidacaoManutencao.pbDataPgto = txtDataPgto.Text
        frmLiquidacaoManutencao.pbValorLiquidar = txtValor.Value
        frmLiquidacaoManutencao.ShowDialog()
        Me.Close()
    End Sub

End Class
