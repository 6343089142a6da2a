''' <summary>
''' Shows a message dialog in the PDV color settings with one OK button, closed by clicking OK or by
''' Escape reaching the form's KeyDown; the OK button's colors are inverted on load and again at
''' every focus change.
''' </summary>
Public Class frmTEFmsg


    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub


    Private Sub frmTEFmsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        text1.ForeColor = PDV.glCaldaRioCorItens
        PDV.SetaCorBotao(Me.cmdOK)
        ' Called once after SetaCorBotao, then again on each GotFocus and LostFocus, so the
        ' inversions alternate with focus.
        PDV.InverteCorBotao(Me.cmdOK)

    End Sub

    Private Sub frmTEFmsg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub cmdOK_GotFocus(sender As Object, e As EventArgs) Handles cmdOK.GotFocus
        PDV.InverteCorBotao(Me.cmdOK)
    End Sub

    Private Sub cmdOK_LostFocus(sender As Object, e As EventArgs) Handles cmdOK.LostFocus
        PDV.InverteCorBotao(Me.cmdOK)
    End Sub

    Private Sub frmTEFmsg_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

End Class
