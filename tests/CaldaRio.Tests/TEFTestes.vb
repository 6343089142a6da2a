Imports System.Windows.Forms
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Card and PIX payments through TEF from the payment screen: the TEF library (TEFDedicado 2), the
''' file-exchange manager (TEFDiscado) and what a crash leaves pending. The receipts print through
''' Fiscal, which the NFC-e issue writes: until then the sale stops at that call.
''' </summary>
Public Class TEFTestes

    ' The terminal's TEF engine, set on the local bases after the carga, then the sale screen
    ' with one item of R$ 24,90.
    Friend Shared Function Venda(byColuna As String, byValor As Integer) As CaldaRio.frmFrenteDeCaixaNova
        dbGeralLite.Execute("UPDATE PDVTerminal SET " & byColuna & " = " & byValor)
        CaldaRio.PDV.CarregaConfiguracaoTerminal()
        Return PagamentoTestes.Vender("7891000100103")
    End Function

    ' Finishes the sale later (NFC-e not generated) with the amounts per line (D, C, P, Q); the
    ' receipts' printing may stop it, and a sale that ends stops at the next one's PausarThreads,
    ' since the fixture starts no background workers.
    Friend Shared Function Finalizar(byTela As CaldaRio.frmFrenteDeCaixaNova, ParamArray byValores() As Decimal) As CaldaRio.LayPagamento
        Dim vpPagamento = PagamentoTestes.Pagamento(byTela)
        PagamentoTestes.Pagar(vpPagamento, byValores)
        Try
            vpPagamento.Finalizar(False, "65")
        Catch ex As NotImplementedException When ex.Message.StartsWith("Impressão")
        Catch ex As NullReferenceException When ex.StackTrace.Contains("PausarThreads")
        End Try
        Return vpPagamento
    End Function

    Private Shared Function Via(byBase64 As String) As String
        Return Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(byBase64))
    End Function

    ' Runs byAcao once on the dialog of type T when it opens; unlike Responder, the others stay open.
    Friend Shared Function NaAbertura(Of T As Form)(byAcao As Action(Of T)) As Timer
        Dim vpTimer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler vpTimer.Tick, Sub()
                                     Dim vpForm = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                     If vpForm Is Nothing Then Return
                                     vpTimer.Stop()
                                     byAcao(vpForm)
                                 End Sub
        Return vpTimer
    End Function

    <Fact>
    Public Sub BibliotecaTEFAprovaOCartaoEGravaATransacaoDaLinha()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Venda("TEFDedicado", 2)
            Finalizar(vpTela, 0, 24.9D)

            Dim vpTEF = Caixa.Ler("SELECT TEFTransacao.* FROM TEFTransacao INNER JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem WHERE MovimentoCondicaoPgto.CondicaoPgto = 2")
            Assert.Equal(1, vpTEF.RecordCount)
            Assert.Equal(24.9D, CDec(vpTEF("Valor")))
            Assert.True(CDbl(vpTEF("NSU")) > 0)
            Assert.Contains("VIA CLIENTE", Via(vpTEF("PrimeiraVia")))
            Assert.Contains("CREDITO - CARTAO CREDITO", Via(vpTEF("PrimeiraVia")))
            Assert.Contains("VALOR: R$ 24,90", Via(vpTEF("SegundaVia")))
            Assert.Single(CaldaRio.TEFNovo.glTEFNovo.Confirmadas.Where(Function(vpT) vpT.pbNSU = vpTEF("NSU").ToString))
            ' Both copies are printed once, by the library's conclusion.
            Assert.Equal(2, Caixa.Ler("SELECT * FROM Impressao WHERE ConteudoTipo = 'TEF'").RecordCount)
        End Using
    End Sub

    <Fact>
    Public Sub CartaoRecusadoDeixaAVendaAbertaNoPagamento()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Venda("TEFDedicado", 2)
            Finalizar(vpTela, 14.91D, 9.99D)

            Assert.Contains("TEF", vpMensagens.Titulos)
            Assert.Equal(0, Caixa.Ler("SELECT COUNT(*) FROM TEFTransacao")(0))
            Assert.Equal(0, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
            Assert.True(vpTela.pnPagamento.Visible)
        End Using
    End Sub

    ''' <summary>A PIX condition with a bank certificate goes to the TEF library on a SiTef terminal too.</summary>
    <Fact>
    Public Sub PixComCertificadoVaiPelaBibliotecaTEF()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Venda("TEFDedicado", 1)
            dbGeralLite.Execute("UPDATE CondicoesPgto SET PixCertificadoBase64 = 'Q0VSVA==', PixChavePix = 'loja@exemplo.com' WHERE Codigo = 3")
            Finalizar(vpTela, 0, 0, 24.9D)

            Dim vpTEF = Caixa.Ler("SELECT NomeModalidade, Valor, PrimeiraVia FROM TEFTransacao")
            Assert.Equal("PIX", vpTEF("NomeModalidade"))
            Assert.Equal(24.9D, CDec(vpTEF("Valor")))
            Assert.Contains("PIX - PIX", Via(vpTEF("PrimeiraVia")))
        End Using
    End Sub

    ''' <summary>
    ''' A terminal without TEF in a shop with a handheld POS (PDVTerminal TEFDedicado 4): the card
    ''' line goes to GERAL..TEFCaldaRioPOS once Sim is answered, the stand-in service approves it and
    ''' its TEFTransacao becomes the line's.
    ''' </summary>
    <Fact>
    Public Sub CartaoNaSmartPOSAprovadoPeloServicoViraATransacaoDaLinha()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpSim As New ResponderSim(GetType(CaldaRio.frmMensagem))
            glON = True
            dbGeralLite.Execute("INSERT INTO PDVTerminal (Codigo, Filial, Nome, ListaPreco, TEFDedicado) VALUES (2, 1, 'SMART POS', 1, 4)")
            ' Without a window manager the handheld's dialog is never activated, which starts its worker.
            Using vpTela = PagamentoTestes.Vender("7891000100103"), vpAtivar As New Timer With {.Interval = 300, .Enabled = True}
                AddHandler vpAtivar.Tick, Sub() Application.OpenForms.OfType(Of CaldaRio.frmTEFSmartPOS).ToList().ForEach(Sub(f) f.GetType.GetMethod("frmTEFSmartPOS_Activated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty}))
                Finalizar(vpTela, 0, 24.9D)
            End Using

            Dim vpTEF = Caixa.Ler("SELECT TEFTransacao.Valor, TEFTransacao.NomeInstituicao FROM TEFTransacao INNER JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem WHERE MovimentoCondicaoPgto.CondicaoPgto = 2")
            Assert.Equal({24.9D, "SMART POS"}, {CDec(vpTEF("Valor")), vpTEF("NomeInstituicao")})
            Assert.Equal(1, CInt(Retaguarda.Ler("SELECT COUNT(*) FROM TEFCaldaRioPOS WHERE TEFTransacaoControle > 0", "GERAL")(0)))
        End Using
    End Sub

    ''' <summary>
    ''' A title paid by card on the TEF library (PDV.AbreTEF) gets its CFOP 5949 coupon: a 5949X sale
    ''' of the terminal's 5949 product for the amount, paid by that transaction, authorised.
    ''' </summary>
    <Fact>
    Public Sub CartaoDeTituloGeraOCupom5949DaTransacao()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            dbGeralLite.Execute("INSERT OR REPLACE INTO ConfigRelatorio (Chave, Dado) VALUES ('TerminalPDVValePresenteCodigo', '1')")
            dbGeralLite.Execute("UPDATE PDVTerminal SET TEFDedicado = 2")
            CaldaRio.PDV.CarregaConfiguracaoTerminal()
            Using vpTela = PagamentoTestes.Vender()
                Assert.True(CaldaRio.PDV.AbreTEF(0, 30D, "CARTAO CREDITO"))
            End Using

            Dim vpCupom = Caixa.Ler("SELECT Movimento.Natureza, MovimentoItem.Produto, MovimentoItem.TotalItem, MovimentoCondicaoPgto.CondicaoPgto, MovimentoNFE.Status, NFE.Xml" &
                                    " FROM TEFTransacao INNER JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem" &
                                    " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle INNER JOIN MovimentoItem ON MovimentoItem.ItemControle = Movimento.Controle" &
                                    " INNER JOIN MovimentoNFE ON MovimentoNFE.Controle = Movimento.Controle INNER JOIN NFE ON NFE.Controle = Movimento.Controle WHERE TEFTransacao.Valor = 30")
            Assert.Equal({"5949X", "1", "30", "2", "3"}, {vpCupom("Natureza"), vpCupom("Produto").ToString, vpCupom("TotalItem").ToString, vpCupom("CondicaoPgto").ToString, vpCupom("Status").ToString})
            Assert.Contains("<CFOP>5949</CFOP>", vpCupom("Xml").ToString)
        End Using
    End Sub

End Class

''' <summary>
''' The stand-in file-exchange manager (stubs/GerenciadorTEF) started in the test's working folder
''' on C:\TEF_DIAL; Pedidos holds the requests it logged ("CRT 1234 valor 2490").
''' </summary>
Public Class GerenciadorTEF
    Implements IDisposable

    Public ReadOnly Pedidos As New Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly fProcesso As Process

    Public Sub New()
        Dim vpExe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GerenciadorTEF.exe")
        fProcesso = Process.Start(New ProcessStartInfo("mono", """" & vpExe & """ ""C:\TEF_DIAL""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Environment.CurrentDirectory})
        AddHandler fProcesso.OutputDataReceived, Sub(s, e) If e.Data Like "##:##:## *" Then Pedidos.Enqueue(e.Data.Substring(9))
        fProcesso.BeginOutputReadLine()
        Do Until Directory.Exists("C:\TEF_DIAL\Resp\")
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not fProcesso.HasExited Then fProcesso.Kill()
        fProcesso.WaitForExit()
    End Sub
End Class

''' <summary>File exchange (TEFDiscado = 1): the sale's CRT, the reply's fields and the crash recovery.</summary>
Public Class TEFDiscadoTestes

    Private Const Resposta As String = "C:\TEF_DIAL\Resp\IntPos.001"

    <Fact>
    Public Sub CartaoPelaTrocaDeArquivosEnviaCRTComOValorDaLinha()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpGerenciador As New GerenciadorTEF(), vpTela = TEFTestes.Venda("TEFDiscado", 1)
            Dim vpPagamento = PagamentoTestes.Pagamento(vpTela)
            PagamentoTestes.Pagar(vpPagamento, 0, 24.9D)
            Try
                vpPagamento.Finalizar(False, "65")
            Catch ex As NotImplementedException When ex.Message.StartsWith("Impressão")
            End Try

            Assert.Matches("^CRT \d+ valor 2490$", vpGerenciador.Pedidos.First())
            Assert.Equal(2, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento")("ECFStatus")))
            ' Concluded (CNF), the next card may use the manager again.
            Assert.Equal(0, CaldaRio.TEF.glTEFDiscadoRealizado)
        End Using
    End Sub

    ''' <summary>
    ''' An approved reply (a card without receipt lines, no 028) becomes the TEFTransacao row of the
    ''' payment line, and the transaction is confirmed with CNF of the same control.
    ''' </summary>
    <Fact>
    Public Sub RespostaAprovadaViraATransacaoDaLinhaEConfirmaComCNF()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpGerenciador As New GerenciadorTEF()
            File.WriteAllLines(Resposta, {"000-000 = CRT", "001-000 = 4321", "003-000 = 2550", "009-000 = 0", "010-000 = REDE", "011-000 = 11",
                                          "012-000 = 998877", "013-000 = A1B2C3", "018-000 = 03", "022-000 = 14122026", "023-000 = 153045",
                                          "027-000 = FIN", "030-000 = APROVADA", "040-000 = MASTERCARD", "999-999 = 0"}, Text.Encoding.Default)
            CaldaRio.TEF.glTEFDiscadoRealizado = 2

            Assert.True(CaldaRio.TefDiscado.TefVRCRT("venda", 2, 4321, 25.5D, 1, True, "linha-1"))

            Dim vpTEF = Caixa.Ler("SELECT * FROM TEFTransacao WHERE ControleOrigem = 'linha-1'")
            Assert.Equal({998877D, 25.5D}, {CDec(vpTEF("NSU")), CDec(vpTEF("Valor"))})
            Assert.Equal({"Cartão de Crédito Parcelado pelo Estabelecimento", "MASTERCARD", "02", "A1B2C3", "03", "REDE"},
                         {vpTEF("NomeModalidade"), vpTEF("NomeInstituicao"), vpTEF("BandeiraNFCe"), vpTEF("NSUAutorizador"), vpTEF("NumeroParcelas"), vpTEF("CodigoAutorizadora")})
            Assert.Equal(New Date(2026, 12, 14, 15, 30, 45), CDate(vpTEF("DataHoraTransacao")))
            Assert.Contains("CNF 4321", vpGerenciador.Pedidos)
            Assert.False(File.Exists(Resposta))
        End Using
    End Sub

    ''' <summary>A reply of another control waits on disk unprinted; the line's own reply, once there, prints once.</summary>
    <Fact>
    Public Sub RespostaDeOutroControleNaoEImpressa()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpGerenciador As New GerenciadorTEF()
            Dim vpLinhas = {"000-000 = CRT", "001-000 = 1111", "003-000 = 2550", "009-000 = 0", "012-000 = 998877", "022-000 = 14122026",
                            "023-000 = 153045", "028-000 = 1", "029-001 = ""VIA CLIENTE""", "999-999 = 0"}
            File.WriteAllLines(Resposta, vpLinhas, Text.Encoding.Default)
            CaldaRio.TEF.glTEFDiscadoRealizado = 2
            Using vpTroca As New Threading.Timer(Sub()
                                                     File.WriteAllLines(Resposta & ".tmp", vpLinhas.Select(Function(vpLinha) vpLinha.Replace("1111", "4321")), Text.Encoding.Default)
                                                     File.Copy(Resposta & ".tmp", Resposta, True)
                                                 End Sub, Nothing, 3000, Threading.Timeout.Infinite)
                Assert.True(CaldaRio.TefDiscado.TefVRCRT("venda", 2, 4321, 25.5D, 1, True, "linha-1"))
            End Using

            Assert.Equal(1, CInt(Caixa.Ler("SELECT COUNT(*) FROM Impressao WHERE ConteudoTipo = 'TEF'")(0)))
        End Using
    End Sub

    ''' <summary>The cheque check: CHQ goes to the manager with the amount in cents, and the second call confirms the same control with CNF.</summary>
    <Fact>
    Public Sub ConsultaDeChequeConfirmaComOControleDoPedido()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpGerenciador As New GerenciadorTEF(), vpRotulo As New Label()
            CaldaRio.TEF.glTEFDiscadoRealizado = 2
            Dim vpControle As Long = 0
            Assert.True(CaldaRio.TefDiscado.TefVRCHQ("0", 0, vpControle, 30.5D, 0, False, vpRotulo))
            Assert.Equal("CHQ " & vpControle & " valor 3050", vpGerenciador.Pedidos.First())
            Assert.True(CaldaRio.TefDiscado.TefVRCHQ("0", 0, vpControle, 30.5D, 1, False, vpRotulo))
            Assert.Equal("CNF " & vpControle, vpGerenciador.Pedidos.Last())
        End Using
    End Sub

    ''' <summary>F at the sale screen opens the file exchange's menu, whose 2 runs ADM with the manager and confirms it.</summary>
    <Fact>
    Public Sub FNaVendaAbreOMenuDaTrocaDeArquivosEO2FazOAdministrativo()
        Using vpCaixa As New Caixa(), vpGerenciador As New GerenciadorTEF(), vpTela = TEFTestes.Venda("TEFDiscado", 1),
              vpMenu = TEFTestes.NaAbertura(Of CaldaRio.frmTEFDiscado)(Sub(vpForm)
                                                                          vpForm.ProcessaEvento("2")
                                                                          ' A tick inside PDV.DoEvents finds the keyboard locked, which refuses the close.
                                                                          CaldaRio.PDV.glTecladoBloqueado = False
                                                                          vpForm.Close()
                                                                      End Sub)
            vpTela.ProcessaEvento(Keys.F)

            Assert.Matches("^ADM \d+$", vpGerenciador.Pedidos.First())
            Assert.Equal("CNF " & vpGerenciador.Pedidos.First().Substring(4), vpGerenciador.Pedidos.Last())
        End Using
    End Sub

    ''' <summary>
    ''' A title paid by card through the file exchange keeps its transaction apart (999999999); N,
    ''' Ir, Gerar Cupom TEF lists it and Enter makes its CFOP 5949 coupon.
    ''' </summary>
    <Fact>
    Public Sub GerarCupomTEFDaManutencaoFazOCupomDoCartaoDeTitulo()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpGerenciador As New GerenciadorTEF()
            dbGeralLite.Execute("INSERT OR REPLACE INTO ConfigRelatorio (Chave, Dado) VALUES ('TerminalPDVValePresenteCodigo', '1')")
            dbGeralLite.Execute("UPDATE PDVTerminal SET TEFDiscado = 1")
            CaldaRio.PDV.CarregaConfiguracaoTerminal()
            Using vpTela = PagamentoTestes.Vender(), vpManutencao As New CaldaRio.frmNFCeManutencao
                Assert.True(CaldaRio.PDV.AbreTEF(0, 30D, "CARTAO CREDITO"))
                Assert.Equal("999999999", Caixa.Ler("SELECT ControleOrigem FROM TEFTransacao")(0))

                Using vpEscolher = TEFTestes.NaAbertura(Of CaldaRio.frmUtilizaDadosTransacaoAnterior)(Sub(vpForm) vpForm.Confirma())
                    vpManutencao.Show()
                    vpManutencao.GerarCupomTEFToolStripMenuItem.PerformClick()
                End Using
            End Using

            Dim vpCupom = Caixa.Ler("SELECT Movimento.Natureza, MovimentoNFE.Status FROM TEFTransacao INNER JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem" &
                                    " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle INNER JOIN MovimentoNFE ON MovimentoNFE.Controle = Movimento.Controle")
            Assert.Equal({"5949X", "3"}, {vpCupom("Natureza"), vpCupom("Status").ToString})
        End Using
    End Sub

    ''' <summary>A reply a crash left unconfirmed is undone with NCN when the sale screen starts.</summary>
    <Fact>
    Public Sub TransacaoPendenteDeUmaQuedaEDesfeitaAoIniciar()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpGerenciador As New GerenciadorTEF()
            File.WriteAllLines(Resposta, {"000-000 = CRT", "001-000 = 777", "002-000 = 12", "003-000 = 1490", "009-000 = 0", "012-000 = 5555", "999-999 = 0"}, Text.Encoding.Default)

            TEFTestes.Venda("TEFDiscado", 1).Dispose()

            Assert.Contains("NCN 777", vpGerenciador.Pedidos)
            Assert.False(File.Exists(Resposta))
            Assert.Equal(0, CaldaRio.TEF.glTEFDiscadoRealizado)
            Assert.Equal(0, Caixa.Ler("SELECT COUNT(*) FROM TEFTransacao")(0))
        End Using
    End Sub

End Class
