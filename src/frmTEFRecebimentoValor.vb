''' <summary>
''' Dialog that reads an amount and hands it to a caller picked by pbOrigem: 0 writes
''' glTEFValorRecebimento, 1 writes frmTEFDiscado.pbValorRecebimento, and any other value stores
''' nothing. The Confirmar button, F3 and the automatic confirm in Load all go through Confirma,
''' which then closes the form. Cancelar and Escape close without storing anything. Closing shuts
''' the virtual keyboard and disposes the form.
''' </summary>
Public Class frmTEFRecebimentoValor
    ''' <summary>
    ''' Must be set before the form loads, because Load can call Confirma straight away and Confirma
    ''' reads it.
    ''' </summary>
    Public pbOrigem As Byte '0 - PDV; 1 - PgtoTefDiscado
    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click

        Close()

    End Sub

    Private Sub cmdConfirmar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirmar.Click

        Confirma()

    End Sub

    Public Sub Confirma()

        '------------------------------------------------------------------------------------------------------------
        If pbOrigem = 0 Then
            ' CDec converts the box's text, so text that isn't a number throws here before Close
            ' is reached.
            glTEFValorRecebimento = CDec(txtValor.Text)
        End If

        '------------------------------------------------------------------------------------------------------------
        If pbOrigem = 1 Then
            frmTEFDiscado.pbValorRecebimento = CDec(txtValor.Text)
        End If

        '------------------------------------------------------------------------------------------------------------
        Close()

    End Sub

    Private Sub frmTEFRecebimentoValor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        txtValor.Focus()

    End Sub

    ''' <summary>
    ''' F3 mirrors the Confirmar button, and Escape mirrors Cancelar.
    ''' </summary>
    Private Sub frmAlteracaoPreco_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F3 Then

            Confirma()

        End If

        If e.KeyCode = Keys.Escape Then

            Close()

        End If

    End Sub

    Private Sub frmTEFRecebimentoValor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        lblMensagem.ForeColor = glCaldaRioCor
        txtValor.ForeColor = glCaldaRioCorItens

        SetaCorBotao(cmdConfirmar)
        InverteCorBotao(cmdConfirmar)
        SetaCorBotao(cmdCancelar)
        InverteCorBotao(cmdCancelar)

        ' When a title payment amount is already set, it is filled in and confirmed with no user
        ' input, and the form closes from inside Load.
        If frmTEFTransacaoGerencial.pbValorPagamentoTitulo > 0 Then
            txtValor.Value = frmTEFTransacaoGerencial.pbValorPagamentoTitulo
            Confirma()
        End If

        AbrirTecladoVirtual()

    End Sub

    ''' <summary>
    ''' Closes the keyboard opened in Load and on txtValor clicks.
    ''' </summary>
    Private Sub frmTEFRecebimentoValor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        FecharTecladoVirtual()

        Dispose()

    End Sub

    ''' <summary>
    ''' These four handlers each flip the button's colours, so the look depends on GotFocus and
    ''' LostFocus alternating from the state Load set.
    ''' </summary>
    Private Sub cmdConfirmar_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirmar.GotFocus

        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdConfirmar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirmar.LostFocus

        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdCancelar_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.GotFocus

        InverteCorBotao(cmdCancelar)

    End Sub

    Private Sub cmdCancelar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.LostFocus

        InverteCorBotao(cmdCancelar)

    End Sub

    Private Sub txtValor_TextChanged(sender As Object, e As EventArgs) Handles txtValor.TextChanged


    End Sub

    Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click

        AbrirTecladoVirtual()

    End Sub
End Class
