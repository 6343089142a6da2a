''' <summary>
''' Lets the operator enter a new price for the current sale item and hands it back to
''' frmFrenteDeCaixaNova through its pbPrecoAlterado field. On load it applies the PDV theme colours
''' and opens the numeric keypad bound to txtValor. On save, when glInformarValorTotalAlteracaoPreco
''' is set, the typed value is treated as a line total and divided by PDV.glItemQuantidade. Cancel,
''' Escape and save all close the form without validating the input, and the FormClosed handler
''' disposes it.
''' </summary>
Public Class frmAlteracaoPreco

  Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
    Me.Close()
  End Sub

  Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
    If PDV.glInformarValorTotalAlteracaoPreco Then
      ' A total of 30 for a quantity of 3 stores 10. Non-numeric text makes CDbl throw.
      frmFrenteDeCaixaNova.pbPrecoAlterado = CDbl(txtValor.Text) / CDbl(PDV.glItemQuantidade)
    Else
      frmFrenteDeCaixaNova.pbPrecoAlterado = CDbl(txtValor.Text)
    End If
    Me.Close()
  End Sub

  Private Sub frmAlteracaoPreco_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
  End Sub

  Private Sub frmAlteracaoPreco_Load(sender As Object, e As EventArgs) Handles Me.Load
    Me.BackColor = PDV.glCaldaRioCor
    lblTitulo.BackColor = PDV.glCaldaRioCor
    lblMensagem.ForeColor = PDV.glCaldaRioCor
    lblValor.ForeColor = PDV.glCaldaRioCorItens

    txtValor.ForeColor = PDV.glCaldaRioCorItens

    PDV.SetaCorBotao(cmdSalvar)
    ' Each button gets its colours set and then inverted once, and every focus gain or loss
    ' inverts them again.
    PDV.InverteCorBotao(cmdSalvar)
    PDV.SetaCorBotao(cmdCancelar)
    PDV.InverteCorBotao(cmdCancelar)

    SolicitarValor()
  End Sub

  Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
    PDV.InverteCorBotao(cmdSalvar)
  End Sub

  Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
    PDV.InverteCorBotao(cmdSalvar)
  End Sub

  Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
    PDV.InverteCorBotao(cmdCancelar)
  End Sub

  Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
    PDV.InverteCorBotao(cmdCancelar)
  End Sub

  Private Sub frmAlteracaoPreco_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    Dispose()
  End Sub

  Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click
    ' Clicking the box reopens the keypad after it has been dismissed.
    SolicitarValor()
  End Sub

  Public Sub SolicitarValor()
    PDV.AbrirTecladoNumerico(True, "Digite o valor", txtValor)
  End Sub
End Class
