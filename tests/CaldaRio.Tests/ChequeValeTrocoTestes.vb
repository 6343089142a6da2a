Imports System.Windows.Forms
Imports CaldaRio.Tests.PagamentoTestes

''' <summary>
''' The cheque (Q, frmCheques) and the change voucher (V, frmValeTroco) lines of the payment screen,
''' asked for when F4 finishes the sale, for customer 2 (CPF 123.456.789-09, voucher 5001 of 20,00).
''' </summary>
Public Class ChequeValeTrocoTestes

    Private Const CMC7 As String = "341123470180001015200012345674"

    ' Product 1 and, as typed at the sale screen, customer 2's CPF.
    Private Function VenderACliente2() As CaldaRio.frmFrenteDeCaixaNova
        Dim vpTela = Vender("7891000100103")
        vpTela.txtCodigo.Text = "12345678909"
        vpTela.IncluirProduto()
        Return vpTela
    End Function

    ' Voucher 5001 typed in a voucher form of the sale byGuid.
    Private Function Tomar(byGuid As String) As CaldaRio.frmValeTroco
        Dim vpVale As New CaldaRio.frmValeTroco With {.pbGuidNotaRetorno = byGuid}
        vpVale.Show()
        Application.DoEvents()
        vpVale.txtNumero.Text = "5001"
        vpVale.AdicionaVale()
        Return vpVale
    End Function

    ' F4 on the payment screen, with the workers the sale pauses running, as after the login; the
    ' sale is closed.
    Private Sub Finalizar(byPagamento As CaldaRio.LayPagamento)
        CaldaRio.Threads.IniciarThreads()
        Try
            byPagamento.ProcessaEvento(Keys.F4)
        Finally
            CaldaRio.Threads.PausarThreads()
        End Try
        Assert.Equal(3, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
    End Sub

    <Fact>
    Public Sub ChequeLidoPeloCMC7FicaNaRetaguardaEFechaAVenda()
        ' Here no window manager activates the dialog: its Activated, which fills the customer, is raised.
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogo As New Responder(Of CaldaRio.frmCheques)(Sub(vpForm)
                                                                                                                             GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vpForm, {EventArgs.Empty})
                                                                                                                             vpForm.txtBanco.Text = CMC7
                                                                                                                             vpForm.Gravacao()
                                                                                                                         End Sub), vpTela = VenderACliente2()
            Dim vpPagamento = Pagamento(vpTela)
            Pagar(vpPagamento, 0, 0, 0, 24.9D)
            Finalizar(vpPagamento)

            Dim vpCheque = Retaguarda.Ler("SELECT Banco, Agencia, Comp, Cheque, TipoCheque, Conta, Valor, CodigoForcli, Documento, CMC7 FROM Cheques", "GERAL")
            Assert.Equal("341 1234 18 101 5 1234567 24,9 2 123.456.789-09 <34112347<0180001015>200012345674:", String.Join(" ", vpCheque.DataTable.Rows(0).ItemArray.Select(Function(v) Trim(CStr(v)))))
        End Using
    End Sub

    ''' <summary>A check digit that does not match clears the cheque's fields, so F3 saves nothing.</summary>
    <Fact>
    Public Sub CMC7ComDigitoErradoLimpaOChequeENaoGrava()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = VenderACliente2()
            Using vpCheque As New CaldaRio.frmCheques With {.pbCodigoForcli = 2, .pbValor = 24.9}
                vpCheque.Show()
                vpCheque.txtBanco.Text = CMC7.Remove(29) & "5"

                Assert.Equal({"0", "0"}, {vpCheque.txtConta.Text, vpCheque.txtC3.Text})
                Assert.False(vpCheque.Gravacao())
            End Using
            Assert.Contains("Mensagem", vpMensagens.Titulos)
            Assert.Equal(0, CInt(Retaguarda.Ler("SELECT COUNT(*) FROM Cheques", "GERAL")(0)))
        End Using
    End Sub

    <Fact>
    Public Sub ValeTrocoDaClienteFicaPresoAVendaQueElePaga()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos(), vpTela = VenderACliente2()
            Assert.True(CaldaRio.Service.ExecuteService("UPDATE ValeTroco SET Valor = 19.5 WHERE NumVale = 5001", "GERAL", Guid.NewGuid, False, False))
            vpDialogos.Responder(Of CaldaRio.frmValeTroco)(Sub(vpForm)
                                                                vpForm.txtNumero.Text = "5001"
                                                                vpForm.AdicionaVale()
                                                                vpForm.ProcessaEvento(Keys.F3)
                                                            End Sub)
            Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
            Dim vpPagamento = Pagamento(vpTela)
            Pagar(vpPagamento, 5.4D, 0, 0, 0, 0, 19.5D)
            Finalizar(vpPagamento)

            Dim vpVale = Retaguarda.Ler("SELECT GuidNotaRetorno, ValorUtilizado, TerminalRetorno FROM ValeTroco WHERE NumVale = 5001", "GERAL")
            Assert.Equal({vpControle, "19,5", "1"}, {CStr(vpVale(0)), CStr(CDec(vpVale(1))), CStr(vpVale(2))})
        End Using
    End Sub

    ''' <summary>
    ''' A voucher tied to another sale is refused; Esc on frmValeTroco releases the vouchers it took.
    ''' </summary>
    <Fact>
    Public Sub ValeDeOutraVendaERecusadoEEscLiberaOsTomados()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = VenderACliente2()
            Using vpOutra = Tomar(Guid.NewGuid.ToString), vpVale = Tomar(CaldaRio.PDV.glTblMovimento("Controle").ToString)
                Assert.Equal({1, 0}, {vpOutra.grdGrid.Rows.Count, vpVale.grdGrid.Rows.Count})
                vpOutra.Fechar()
            End Using
            Assert.Equal(0D, CDec(Retaguarda.Ler("SELECT ValorUtilizado FROM ValeTroco WHERE NumVale = 5001", "GERAL")(0)))
        End Using
    End Sub

End Class
