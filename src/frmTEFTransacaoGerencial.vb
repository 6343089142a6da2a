''' <summary>
''' Shows a menu of TEF operations (receipt, administrative, banking, top-up), reached by buttons or
''' F6–F9. Each choice closes this form and then opens a modal frmTEF with the matching TEFAcao.
''' While TEF.glTEFBloquear is true, the form refuses to close and swallows every keystroke, only
''' recording whether it was Escape in TEF.glTEFESC. When pbValorPagamentoTitulo is above zero, a
''' timer started at load opens the receipt flow on its first tick, without any key or click.
''' </summary>
Public Class frmTEFTransacaoGerencial
    Public pbTef As New TEFDedicado
    ''' <summary>
    ''' Any positive value makes the timer open Recebimento automatically; zero or less leaves the
    ''' menu waiting for input.
    ''' </summary>
    Public pbValorPagamentoTitulo As Decimal = 0

    Private Sub frmTEFTransacaoGerencial_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' While blocked, cancelling keeps the form open. Otherwise the form is disposed as it
        ' closes.
        If TEF.glTEFBloquear = True Then
            e.Cancel = True
        Else
            MyBase.Dispose()
        End If

    End Sub

    Private Sub frmTEFTransacaoGerencial_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If TEF.glTEFBloquear = True Then
            If e.KeyCode = System.Windows.Forms.Keys.Escape Then
                ' 27 is the Escape key code. Any other key resets the flag to 0, so it only
                ' reflects the most recent key pressed while blocked.
                TEF.glTEFESC = 27
            Else
                TEF.glTEFESC = 0
            End If

            ' Marking the key handled keeps it from reaching the buttons while blocked.
            e.Handled = True
        Else

            'Atalhos F6..F9
            If e.KeyCode = Keys.F6 Then
                Call Recebimento()
            End If

            If e.KeyCode = Keys.F7 Then
                Call Gerencial()
            End If

            If e.KeyCode = Keys.F8 Then
                Call Bancario()
            End If

            If e.KeyCode = Keys.F9 Then
                Call Recarga()
            End If

            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If

        End If
    End Sub

    Private Sub frmTEFTransacaoGerencial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' KeyPress and KeyUp are also swallowed while blocked, so no phase of a keystroke gets
        ' through.
        If TEF.glTEFBloquear = True Then
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub frmTEFTransacaoGerencial_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If TEF.glTEFBloquear = True Then
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub cmdTransacoes_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransacoes.Click

        Call Gerencial()

    End Sub

    Public Sub Gerencial()

        ' Closing first runs FormClosing, which disposes this form unless blocked, and only then
        ' does the modal dialog open.
        Me.Close()

        Dim pbFTEF As New frmTEF(frmTEF.TEFAcao.Administrativo, "", "", False)
        pbFTEF.ShowDialog()

        ' The form may already be closed when the dialog returns, so any error from the focus call
        ' is ignored.
        On Error Resume Next
        Me.cmdTransacoes.Focus()
        On Error GoTo 0

    End Sub


    Private Sub cmdRecebimento_Click(sender As System.Object, e As System.EventArgs) Handles cmdRecebimento.Click
        Call Recebimento()
    End Sub

    Public Sub Recebimento()

        ' Follows the same close-then-modal pattern as Gerencial, but with the Recebimento action.
        ' The timer also reaches this path.
        Me.Close()

        Dim pbFTEF As New frmTEF(frmTEF.TEFAcao.Recebimento, "", "", False)
        pbFTEF.ShowDialog()

        On Error Resume Next
        Me.cmdRecebimento.Focus()
        On Error GoTo 0

    End Sub


    Private Sub cmdBanco_Click(sender As System.Object, e As System.EventArgs) Handles cmdBanco.Click
        Call Bancario()
    End Sub

    Public Sub Bancario()

        Me.Close()

        ' Follows the same pattern, with the Bancario action.
        Dim pbFTEF As New frmTEF(frmTEF.TEFAcao.Bancario, "", "", False)
        pbFTEF.ShowDialog()

        On Error Resume Next
        Me.cmdBanco.Focus()
        On Error GoTo 0

    End Sub

    Private Sub cmdRecarga_Click(sender As System.Object, e As System.EventArgs) Handles cmdRecarga.Click
        Call Recarga()
    End Sub

    Public Sub Recarga()

        Me.Close()

        ' Follows the same pattern, with the Recarga action.
        Dim pbFTEF As New frmTEF(frmTEF.TEFAcao.Recarga, "", "", False)
        pbFTEF.ShowDialog()

        On Error Resume Next
        Me.cmdRecarga.Focus()
        On Error GoTo 0

    End Sub

    Private Sub frmTEFTransacaoGerencial_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = PDV.glCaldaRioCor
        Me.lblTitulo.BackColor = PDV.glCaldaRioCor

        ' This sets each button's starting look. After that, every focus gain and every focus loss
        ' calls InverteCorBotao once, flipping the colours from this state.
        Call PDV.SetaCorBotao(Me.cmdRecebimento)
        Call PDV.InverteCorBotao(Me.cmdRecebimento)

        Call PDV.SetaCorBotao(Me.cmdTransacoes)
        Call PDV.InverteCorBotao(Me.cmdTransacoes)

        Call PDV.SetaCorBotao(Me.cmdBanco)
        Call PDV.InverteCorBotao(Me.cmdBanco)

        Call PDV.SetaCorBotao(Me.cmdRecarga)
        Call PDV.InverteCorBotao(Me.cmdRecarga)

        Call PDV.SetaCorBotao(Me.cmdSair)
        Call PDV.InverteCorBotao(Me.cmdSair)

        If pbValorPagamentoTitulo > 0 Then
        End If

        ' Starting the timer here puts the automatic receipt on a later tick, after Load has
        ' finished.
        Timer1.Start()

    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' The timer is stopped first so the automatic receipt fires at most once per load.
        Me.Timer1.Stop()

        If pbValorPagamentoTitulo > 0 Then
            Call Recebimento()
        End If


    End Sub

    Private Sub cmdSair_Click(sender As System.Object, e As System.EventArgs) Handles cmdSair.Click
        ' Closing is refused while TEF.glTEFBloquear is true, through FormClosing.
        Me.Close()
    End Sub

    Private Sub cmdRecebimento_GotFocus(sender As System.Object, e As System.EventArgs) Handles cmdRecebimento.GotFocus
        Call PDV.InverteCorBotao(Me.cmdRecebimento)
    End Sub

    Private Sub cmdRecebimento_LostFocus(sender As System.Object, e As System.EventArgs) Handles cmdRecebimento.LostFocus
        Call PDV.InverteCorBotao(Me.cmdRecebimento)
    End Sub

    Private Sub cmdTransacoes_GotFocus(sender As Object, e As EventArgs) Handles cmdTransacoes.GotFocus
        Call PDV.InverteCorBotao(Me.cmdTransacoes)
    End Sub

    Private Sub cmdTransacoes_LostFocus(sender As Object, e As EventArgs) Handles cmdTransacoes.LostFocus
        Call PDV.InverteCorBotao(Me.cmdTransacoes)
    End Sub

    Private Sub cmdBanco_GotFocus(sender As Object, e As EventArgs) Handles cmdBanco.GotFocus
        Call PDV.InverteCorBotao(Me.cmdBanco)
    End Sub

    Private Sub cmdBanco_LostFocus(sender As Object, e As EventArgs) Handles cmdBanco.LostFocus
        Call PDV.InverteCorBotao(Me.cmdBanco)
    End Sub

    Private Sub cmdRecarga_GotFocus(sender As Object, e As EventArgs) Handles cmdRecarga.GotFocus
        Call PDV.InverteCorBotao(Me.cmdRecarga)
    End Sub

    Private Sub cmdRecarga_LostFocus(sender As Object, e As EventArgs) Handles cmdRecarga.LostFocus
        Call PDV.InverteCorBotao(Me.cmdRecarga)
    End Sub

    Private Sub cmdSair_GotFocus(sender As Object, e As EventArgs) Handles cmdSair.GotFocus
        Call PDV.InverteCorBotao(Me.cmdSair)
    End Sub

    Private Sub cmdSair_LostFocus(sender As Object, e As EventArgs) Handles cmdSair.LostFocus
        Call PDV.InverteCorBotao(Me.cmdSair)
    End Sub
End Class
