Option Explicit On

''' <summary>
''' The connection setup: the base URL of the central service (the program appends
''' "/servico.svc"). frmLogin opens it when Commander.CarregarConexao fails, when the URL is
''' empty or cannot be loaded, and on a right click. Commander's URL setter persists the value,
''' which CarregarConexao reads on the next start.
''' </summary>
Public Class frmCaminho

#Region "Eventos"

#Region "Formulário"

    Private Sub frmCaminho_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblURL.ForeColor = PDV.glCaldaRioCor
        BackColor = Color.White

        PDV.SetaCorBotao(cmdConfirmar)
        PDV.InverteCorBotao(cmdConfirmar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)

        ' Before the first login the saved address is not loaded yet.
        If PDV.glCommander.URL = "" Then PDV.glCommander.CarregarConexao("")
        txtURL.Text = If(PDV.glCommander.URL, "")
        ActiveControl = txtURL
        txtURL.SelectAll()
    End Sub

    ''' <summary>
    ''' frmLogin uses the default instance; disposing it on close makes the next ShowDialog build
    ''' a fresh one, so Load reads the URL again.
    ''' </summary>
    Private Sub frmCaminho_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

#End Region

#Region "Botões"

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Dim lURL As String = txtURL.Text.Trim()

        ' Callers append "/servico.svc", so a trailing slash would double it.
        Do While lURL.EndsWith("/")
            lURL = lURL.Substring(0, lURL.Length - 1)
        Loop

        Dim lUri As Uri = Nothing
        If Not Uri.TryCreate(lURL, UriKind.Absolute, lUri) OrElse (lUri.Scheme <> Uri.UriSchemeHttp And lUri.Scheme <> Uri.UriSchemeHttps) Then
            PDV.MsgBoxNovo("Informe o endereço completo do serviço, começando com http:// ou https://.", "Conexão", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtURL.Focus()
            Exit Sub
        End If

        PDV.glCommander.URL = lURL

        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdConfirmar_GotFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.GotFocus
        PDV.InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdConfirmar_LostFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.LostFocus
        PDV.InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

#End Region

#End Region

End Class
