Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The payment screen (LayPagamento) that F4 opens on the sale screen, and finishing the sale.
''' </summary>
Public Class PagamentoTestes

    ' The sale screen shown, as after the login, with the items typed one by one.
    Friend Shared Function Vender(ParamArray byBarras() As String) As CaldaRio.frmFrenteDeCaixaNova
        ' A new screen, whose TimerLoad runs its start as after the login.
        CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova = Nothing
        Dim vpTela = CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova
        vpTela.Show()
        Do While vpTela.TimerLoad.Enabled
            Application.DoEvents()
        Loop
        For Each vpBarra In byBarras
            vpTela.txtCodigo.Text = vpBarra
            vpTela.AdicionarItem()
        Next
        Return vpTela
    End Function

    ' F4 on the sale screen; the lines are D (cash), C (card), P (PIX), Q (cheque).
    Friend Shared Function Pagamento(byTela As CaldaRio.frmFrenteDeCaixaNova) As CaldaRio.LayPagamento
        byTela.ProcessaEvento(Keys.F4)
        Application.DoEvents()
        Return byTela.pnPagamento.Controls(0)
    End Function

    ' F4 on the payment screen. The next sale pauses the background workers the login starts; they
    ' stay paused after.
    Friend Shared Sub Finalizar(byPagamento As CaldaRio.LayPagamento)
        CaldaRio.Threads.IniciarThreads()
        Try
            byPagamento.ProcessaEvento(Keys.F4)
        Finally
            CaldaRio.Threads.PausarThreads()
        End Try
    End Sub

    Friend Shared Sub Pagar(byPagamento As CaldaRio.LayPagamento, ParamArray byValores() As Decimal)
        For i = 0 To byValores.Length - 1
            CType(byPagamento.pnPagamento.Controls(i), CaldaRio.layPagamentoItens).SetValor(byValores(i), True, "")
        Next
        byPagamento.MostraDados(False)
    End Sub


    <Fact>
    Public Sub F4PagaEmDinheiroComTrocoENoCartaoEFechaAVenda()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103", "7891000200209")
            Dim vpPagamento = Pagamento(vpTela)
            Assert.Equal(33.39D, vpPagamento.pbTotalAPagar)
            Pagar(vpPagamento, 20, 20)
            Assert.Equal(6.61D, vpPagamento.pbTrocoFalta)

            Finalizar(vpPagamento)

            Dim vpPgto = Caixa.Ler("SELECT CondicaoPgto, Valor, Troco FROM MovimentoCondicaoPgto ORDER BY CondicaoPgto")
            Assert.Equal(2, vpPgto.RecordCount)
            Assert.Equal({1, 20D, 6.61D}, {CInt(vpPgto("CondicaoPgto")), CDec(vpPgto("Valor")), CDec(vpPgto("Troco"))})
            vpPgto.MoveNext()
            Assert.Equal({2, 20D, 0D}, {CInt(vpPgto("CondicaoPgto")), CDec(vpPgto("Valor")), CDec(vpPgto("Troco"))})
            ' GravarParcelas: the card's instalment, then the cash of a condition with TipoContas.
            Assert.Equal(40D, CDec(Caixa.Ler("SELECT SUM(Valor) AS Total FROM MovimentoParcelas")("Total")))
            Assert.Equal(3, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
            Assert.False(vpTela.pnPagamento.Visible)
            Assert.False(CaldaRio.PDV.glEmVenda)
        End Using
    End Sub

    <Fact>
    Public Sub PagamentoMenorQueOTotalNaoFechaAVenda()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103")
            Dim vpPagamento = Pagamento(vpTela)
            Pagar(vpPagamento, 10)

            vpPagamento.ProcessaEvento(Keys.F4)

            Assert.Equal(-14.9D, vpPagamento.pbTrocoFalta)
            Assert.Equal(0, Caixa.Ler("SELECT COUNT(*) FROM MovimentoCondicaoPgto")(0))
            Assert.Equal(0, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
            Assert.True(vpTela.pnPagamento.Visible)

            vpPagamento.ProcessaEvento(Keys.Escape)
            Assert.False(vpTela.pnPagamento.Visible)
            Assert.True(CaldaRio.PDV.glEmVenda)
        End Using
    End Sub

    ''' <summary>
    ''' A Ctrl chord is no key of the screen, not even with a condition's letter (B); DEL on the
    ''' line that has the focus removes it and redraws the totals.
    ''' </summary>
    <Fact>
    Public Sub CtrlNaoFazNadaEDelRemoveALinhaComOFoco()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103", "7891000200209")
            Dim vpPagamento = Pagamento(vpTela)
            Pagar(vpPagamento, 20, 20)
            Assert.False(vpPagamento.ProcessaEvento(Keys.Control Or Keys.B))
            Assert.Equal(0, vpPagamento.pbPagamentoFocoPosicao)

            vpPagamento.ProcessaEvento(Keys.Down)
            vpPagamento.ProcessaEvento(Keys.Delete)

            Assert.Equal(5, vpPagamento.pnPagamento.Controls.Count)
            Assert.Equal(-13.39D, vpPagamento.pbTrocoFalta)
        End Using
    End Sub

    <Fact>
    Public Sub F12DescontoNaVendaRateiaNosItensEAjustaOValorQueCobriaOTotal()
        Using vpCaixa As New Caixa(), vpDialogo As New Responder(Of CaldaRio.frmAcrescimoDesconto)(Sub(vpForm)
                                                                                                      vpForm.txtValor.Value = 3.39D
                                                                                                      vpForm.cmdSalvar.PerformClick()
                                                                                                  End Sub), vpTela = Vender("7891000100103", "7891000200209")
            Dim vpPagamento = Pagamento(vpTela)
            vpPagamento.ProcessaEvento(Keys.F12)

            Assert.Equal(30D, vpPagamento.pbTotalAPagar)
            Assert.Equal(30D, CType(vpPagamento.pnPagamento.Controls(0), CaldaRio.layPagamentoItens).GetValor())
            Assert.Equal(3.39D, CDec(Caixa.Ler("SELECT SUM(ValorDescontoRateio) AS Total FROM MovimentoItem")("Total")))

            ' The sale's total, after its discount, is kept with it.
            Finalizar(vpPagamento)
            Assert.Equal(30D, CDec(Caixa.Ler("SELECT ValorNota FROM Movimento")(0)))
        End Using
    End Sub

    <Fact>
    Public Sub F2GravaAPlacaEAObservacaoDaVenda()
        Using vpCaixa As New Caixa(), vpDialogo As New Responder(Of CaldaRio.frmOutrosDados)(Sub(vpForm)
                                                                                                vpForm.txtPlaca.Text = "ABC1D23"
                                                                                                vpForm.txtObservacao.Text = "ENTREGAR A TARDE"
                                                                                                vpForm.Gravacao()
                                                                                            End Sub), vpTela = Vender("7891000100103")
            Dim vpPagamento = Pagamento(vpTela)
            vpPagamento.ProcessaEvento(Keys.F2)

            Assert.Equal("ABC1D23", Caixa.Ler("SELECT PostoPlaca FROM Movimento")("PostoPlaca"))
            Assert.Equal("ENTREGAR A TARDE", Caixa.Ler("SELECT Texto FROM MovimentoTexto WHERE OrigemDoTexto = 'Obs Manual'")("Texto"))
        End Using
    End Sub

    ''' <summary>F2, a carrier that is not in the base: leaving its field refuses it as a seller is, and the form stays open on it.</summary>
    <Fact>
    Public Sub F2TransportadoraNaoCadastradaERecusadaAoSairDoCampo()
        Dim vpCampo As String = ""
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos(), vpTela = Vender("7891000100103")
            vpDialogos.Responder(Of CaldaRio.frmOutrosDados)(Sub(vpForm)
                                                                 vpForm.txtTransportadora.Focus()
                                                                 vpForm.txtTransportadora.Text = "55"
                                                                 vpForm.SelectNextControl(vpForm.txtTransportadora, True, True, True, True)
                                                                 Application.DoEvents()
                                                                 vpCampo = If(vpForm.Visible, vpForm.ActiveControl.Name, "")
                                                             End Sub)
            Pagamento(vpTela).ProcessaEvento(Keys.F2)

            Assert.Contains("TRANSPORTADORA 55 não cadastrado.", vpDialogos.Mensagens)
            Assert.DoesNotContain(vpDialogos.Mensagens, Function(vpTexto) vpTexto.Contains("Exception"))
            Assert.Equal("txtTransportadora", vpCampo)
        End Using
    End Sub

    ''' <summary>
    ''' Discount and surcharge over the items: proportional, rounded to cents, the rest on the
    ''' largest; a discount skips the items that allow none.
    ''' </summary>
    <Fact>
    Public Sub RateioDeDescontoEAcrescimoFechaNoCentavo()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103", "7891000200209", "7891000200209")
            Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
            dbCupomLite.Execute("UPDATE Movimento SET ValorDesconto = 10, ValorAcrescimo = 1")

            CaldaRio.PDV.RatearDesconto(vpControle)
            CaldaRio.PDV.RatearAcrescimo(vpControle)

            Dim vpItens = Caixa.Ler("SELECT ValorDescontoRateio, ValorAcrescimoRateio FROM MovimentoItem ORDER BY Item")
            Assert.Equal({5.94D, 0.6D}, {CDec(vpItens(0)), CDec(vpItens(1))})
            vpItens.MoveNext()
            Assert.Equal({2.03D, 0.2D}, {CDec(vpItens(0)), CDec(vpItens(1))})

            dbCupomLite.Execute("UPDATE MovimentoItem SET NaoPermitirDesconto = 1 WHERE Item = 1")
            CaldaRio.PDV.RatearDesconto(vpControle)
            Assert.Equal({0D, 5D, 5D}, Caixa.Ler("SELECT ValorDescontoRateio FROM MovimentoItem ORDER BY Item").DataTable.Rows.Cast(Of DataRow).Select(Function(vpLinha) CDec(vpLinha(0))).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' F9: the back office turns the sale into an order and issues its NF-e (model 55), whose authorisation the
    ''' till waits for and copies.
    ''' </summary>
    <Fact>
    Public Sub F9EmiteANFeDaRetaguardaParaOCliente()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            glON = True
            Dim vpTela = Vender("7891000100103", "7891000200209")
            dbCupomLite.Execute("UPDATE Movimento SET Forcli = 2")
            Dim vpPagamento = Pagamento(vpTela)
            Pagar(vpPagamento, 40)
            vpPagamento.ProcessaEvento(Keys.F9)

            Dim vpNota = Caixa.Ler("SELECT ModeloNFe, Status, NotaNFE, Chave FROM MovimentoNFE")
            Assert.Equal({55, 3, 1}, {CInt(vpNota("ModeloNFe")), CInt(vpNota("Status")), CInt(vpNota("NotaNFE"))})
            Assert.Equal(44, vpNota("Chave").ToString.Length)
            Dim vpPedido = Retaguarda.Ler("SELECT ValorNota, Forcli, (SELECT COUNT(*) FROM MovimentoItem) AS Itens FROM Movimento", "GERAL")
            Assert.Equal({33.39D, 2D, 2D}, {CDec(vpPedido("ValorNota")), CDec(vpPedido("Forcli")), CDec(vpPedido("Itens"))})
            Assert.False(vpTela.pnPagamento.Visible)
        End Using
    End Sub

    ''' <summary>F9 for a sale whose customer has no CPF or CNPJ: the back office refuses the NF-e, the sale stays open.</summary>
    <Fact>
    Public Sub F9SemDocumentoDoClienteNaoFechaAVenda()
        Dim vpMensagem As String = ""
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpOK As New Responder(Of CaldaRio.frmMensagem)(Sub(vpForm)
                                                                                                                          vpMensagem &= vpForm.lblMensagem.Text
                                                                                                                          vpForm.cmdBotao1.PerformClick()
                                                                                                                      End Sub)
            glON = True
            Dim vpTela = Vender("7891000100103")
            Pagamento(vpTela).ProcessaEvento(Keys.F9)

            Assert.Contains("CPF ou CNPJ", vpMensagem)
            Assert.True(vpTela.pnPagamento.Visible)
            Assert.Equal(0, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
        End Using
    End Sub

End Class

''' <summary>
''' Answers the dialog of type T that the program opens with byAcao (which fills and saves it),
''' then closes it; any other dialog is closed.
''' </summary>
Public Class Responder(Of T As Form)
    Implements IDisposable

    Private ReadOnly fAcao As Action(Of T)
    Private WithEvents fTimer As New Timer With {.Interval = 200}

    Public Sub New(byAcao As Action(Of T))
        fAcao = byAcao
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        For Each vpForm In Application.OpenForms.Cast(Of Form).Where(Function(vpAberto) vpAberto.Modal).ToList()
            If TypeOf vpForm Is T Then fAcao(vpForm)
            If Not vpForm.IsDisposed Then vpForm.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
