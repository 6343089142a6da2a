''' <summary>
''' Shows the stored results of a numbering check as text read from SQLite: error, vacant,
''' contingency and pending lists, plus the last-check date. Load fills the screen once; the update
''' button runs VerificarNumeracao.VericacaoDeNumeracao and then rereads the same entries.
''' </summary>
Public Class frmNotasComProblema
    Private Sub frmNotasComProblema_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()

    End Sub

    Private fDataUltimaVerificacao As String
    Private Sub frmNotasComProblema_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostraDados()
    End Sub


    Private Sub cmdAtualizar_Click(sender As Object, e As EventArgs) Handles cmdAtualizar.Click
        ' Disabling the button with a wait caption blocks repeat clicks while the check runs on
        ' the UI thread.
        cmdAtualizar.Text = "Aguarde..."
        cmdAtualizar.Enabled = False
        VerificarNumeracao.VericacaoDeNumeracao()
        MostraDados()
        cmdAtualizar.Text = "Atualizar"
        cmdAtualizar.Enabled = True

    End Sub

    Private Sub MostraDados()
        ' Local keys end with glCodigoTerminal, so each terminal reads its own results, while the
        ' start date comes from the shared general database.
        fDataUltimaVerificacao = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoUltimaVerificacao65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)
        Dim fVerificarAPartirDe = BuscaEntradaPadraoSQLite(glCommander, "VerificarNotasComProblemaAPartirDaData65CUPOM", SQLiteFunctions.dbGeralLite)
        lblDataUltimaVerificacao.Text = ""
        ' The start-date prefix appears only when that date is set.
        If fVerificarAPartirDe <> "" Then lblDataUltimaVerificacao.Text = "Verificar a partir de " & fVerificarAPartirDe & "    -   "
        lblDataUltimaVerificacao.Text = lblDataUltimaVerificacao.Text & "Última verificação " & fDataUltimaVerificacao
        txtNotasComErro.Text = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoErros65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)
        txtNotasVagas.Text = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoVagos65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)
        txtNotasContingencia.Text = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoContingencia65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)
        txtNotasPendentes.Text = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoPendentes65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)

    End Sub
End Class
