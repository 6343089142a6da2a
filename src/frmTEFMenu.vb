''' <summary>
''' Shows a list of menu options in Combo1 and reports the operator's choice back to the TEFDedicado
''' object in pbTef. Every way out writes a code to pbTef.glTETContinua and closes the form: "0"
''' after a selection, "1" for the previous step and "-1" for cancel. A confirmed choice is also
''' passed through PDV.glCommander.CFixo, and the result is stored in pbTef.glTEFBuffer. Button
''' colours come from PDV settings and flip as focus moves.
''' </summary>
Public Class frmTEFMenu

    ''' <summary>
    ''' Must be assigned before the form is shown, because every exit path writes to it.
    ''' </summary>
    Public pbTef As TEFDedicado

    Private Sub cmdAnterior_Click(sender As Object, e As System.EventArgs) Handles cmdAnterior.Click
        pbTef.glTETContinua = "1"
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        pbTef.glTETContinua = "-1"
        Me.Close()
    End Sub

    Private Sub cmdConfirmar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfirmar.Click
        Confirmar()
    End Sub

    Public Sub Confirmar()
        'SeleÃ§Ã£o do Menu
        Dim valores() As String
        ' Only the text before the first colon is sent, so "2:Credit" gives "2". Text without a
        ' colon is sent whole.
        valores = Split(Combo1.Text, ":")
        ' A null character is appended before the call. The caller reads the result from
        ' glTEFBuffer.
        pbTef.glTEFBuffer = PDV.glCommander.CFixo(valores(0) + vbNullChar, 20000, "T")
        pbTef.glTETContinua = "0"
        Me.Close()
    End Sub

    Private Sub frmTEFMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F3 Then Confirmar()
        If e.KeyCode = Keys.Escape Then
            pbTef.glTETContinua = "-1"
            Me.Close()
        End If

    End Sub

    Private Sub Combo1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo1.KeyDown

        If e.KeyCode = Keys.Enter Then Confirmar()
    End Sub

    Private Sub frmTEFMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Errors from setting focus are ignored, so activation never fails.
            Combo1.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmTEFMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed when it closes, so an instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub frmTEFMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        Combo1.ForeColor = PDV.glCaldaRioCorItens
        PDV.SetaCorBotao(cmdConfirmar)
        ' Each button is coloured and then inverted once at load. Every later focus change inverts
        ' it again.
        PDV.InverteCorBotao(cmdConfirmar)
        PDV.SetaCorBotao(cmdAnterior)
        PDV.InverteCorBotao(cmdAnterior)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)
        Me.BringToFront()
    End Sub

    Private Sub cmdConfirmar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfirmar.GotFocus
        PDV.InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdConfirmar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfirmar.LostFocus
        PDV.InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdCancelar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdAnterior_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnterior.GotFocus
        PDV.InverteCorBotao(cmdAnterior)
    End Sub

    Private Sub cmdAnterior_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnterior.LostFocus
        PDV.InverteCorBotao(cmdAnterior)
    End Sub
End Class
