Imports System.Reflection
Imports CaldaRio.SQLiteFunctions

Public Class PesquisaTestes

    <Fact>
    Public Sub FiltroPorNomeAchaOProdutoNoSQLite()
        ' FecharMensagens is told to leave frmPesquisa open, so its own timer closes only other
        ' modal dialogs and keeps their captions, while this 100 ms timer drives the list; both
        ' Tick handlers run only while a message loop is pumping, which here is the list's own
        ' loop inside MontaListaSQL.
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(GetType(CaldaRio.frmPesquisa)), vpTimer As New System.Windows.Forms.Timer With {.Interval = 100}
            ' Starting at -1 means that if the tick never reached a visible list, the count check
            ' fails with -1 rather than with a real row count.
            Dim vpLinhas As Integer = -1
            ' What the cashier does in the open list: types "fei" and presses Enter (Retornar).
            AddHandler vpTimer.Tick,
                Sub()
                    Dim vpForm = System.Windows.Forms.Application.OpenForms.OfType(Of CaldaRio.frmPesquisa).FirstOrDefault()
                    ' The tick can fire before the list exists or is shown; it keeps polling until
                    ' then and stops only afterwards, so the three keystrokes are sent exactly
                    ' once.
                    If vpForm Is Nothing OrElse Not vpForm.Visible Then Exit Sub
                    vpTimer.Stop()
                    ' The handler is private, so it is found by reflection and called with the
                    ' grid as sender; if it is renamed, GetMethod returns Nothing and the Invoke
                    ' below throws inside the tick.
                    Dim vpTecla = GetType(CaldaRio.frmPesquisa).GetMethod("grdGrid_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                    For Each vpChar In "fei"
                        vpTecla.Invoke(vpForm, {vpForm.grdGrid, New System.Windows.Forms.KeyPressEventArgs(vpChar)})
                    Next
                    ' The filter "fei" must narrow the list to exactly one row, read before
                    ' Retornar closes it.
                    vpLinhas = vpForm.grdGrid.RowCount
                    vpForm.Retornar()
                End Sub
            vpTimer.Start()

            ' This call blocks while the list is open, so the tick above runs inside it; after
            ' Retornar, glCodigo holds the chosen row's code.
            Assert.True(CaldaRio.PDV.Pesquisar.MontaListaSQL("CALDARIOPRODUTO"))

            Assert.Equal(1, vpLinhas)
            Assert.Equal("2", CaldaRio.PDV.Pesquisar.glCodigo)
            ' An empty list of captions means no other dialog, such as a message box, came up
            ' during the search.
            Assert.Empty(vpMensagens.Titulos)
        End Using
    End Sub

    ''' <summary>The list's SQL command opens with the administrator's password (operator 0's).</summary>
    <Fact>
    Public Sub ComandoSQLAbreComASenhaDoAdministrador()
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos()
            Dim vpAbriu As Boolean = False
            vpDialogos.Responder(Of System.Windows.Forms.Form)(Sub(vpSenha)
                                                                   ' Single requires the password form to hold exactly
                                                                   ' one TextBox; with more or none, it throws and the
                                                                   ' list's command is never opened.
                                                                   vpSenha.Controls.OfType(Of System.Windows.Forms.TextBox).Single.Text = CaldaRio.PDV.SenhaAdministrador()
                                                                   vpSenha.AcceptButton.PerformClick()
                                                               End Sub)
            vpDialogos.Responder(Of CaldaRio.frmPesquisa)(Sub(vpForm) GetType(CaldaRio.frmPesquisa).GetMethod("mnuComandoSQL_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpForm, {Nothing, EventArgs.Empty}))
            vpDialogos.Responder(Of CaldaRio.frmPesquisaComando)(Sub(vpForm) vpAbriu = True)

            CaldaRio.PDV.Pesquisar.MontaListaSQL("CALDARIOPRODUTO")

            ' vpAbriu becomes True only if frmPesquisaComando opened, which needs the
            ' administrator's password to have been accepted first.
            Assert.True(vpAbriu)
        End Using
    End Sub

End Class
