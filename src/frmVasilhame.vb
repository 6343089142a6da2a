Option Explicit On

''' <summary>
''' The returnable container of a product being sold (frmFrenteDeCaixaNova): on a staffed terminal
''' it reminds the cashier to ask the customer for the container, as the self-checkout does with
''' "Solicitar o vasilhame!" after a supervisor's login. Enter, Escape or OK close it.
''' </summary>
Public Class frmVasilhame

    Private Sub frmVasilhame_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor

        PDV.SetaCorBotao(cmdOK)
    End Sub

    Private Sub frmVasilhame_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then Me.Close()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default instance is shown again by the next container item, so it is disposed here and
    ''' made anew.
    ''' </summary>
    Private Sub frmVasilhame_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

End Class
