Imports System.Windows.Forms
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Loyalty: the back office's points (FidelizacaoCriarPontos) and the REST services CresceVendas and
''' Mercafacil, on the stand-in service.
''' </summary>
Public Class FidelizacaoTestes

    ' Customer 2 (CPF 123.456.789-09) buys products 1 and 2 (R$ 33,39) online and pays in cash;
    ' with byReabrir the payment is opened, left (ESC) and opened again first.
    Private Shared Function VenderAoCliente(Optional ByVal byReabrir As Boolean = False) As String
        Using vpTela = PagamentoTestes.Vender("7891000100103", "7891000200209")
            vpTela.txtCodigo.Text = "12345678909"
            vpTela.IncluirProduto()
            glON = True
            CaldaRio.PDV.glCommander.IDTerminal = 1
            If byReabrir Then PagamentoTestes.Pagamento(vpTela).ProcessaEvento(Keys.Escape)
            Dim vpPagamento = PagamentoTestes.Pagamento(vpTela)
            Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
            PagamentoTestes.Finalizar(vpPagamento)
            Return vpControle
        End Using
    End Function

    ' The club of the shop's CresceVendas account, on the stand-in.
    Private Shared Sub LigarCresceVendas(ByVal byRetaguarda As Retaguarda)
        GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "CresceVendasEmail", "loja@exemplo.com.br", dbGeralLite)
        GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "CresceVendasToken", "t0k3n", dbGeralLite)
        GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "CresceVendasURL", byRetaguarda.Url & "/crescevendas", dbGeralLite)
    End Sub

    ''' <summary>One point for each R$ 10 of the purchase (33,39 gives 3), and the slip of the points.</summary>
    <Fact>
    Public Sub VendaAoClienteGanhaPontosEImprimeOComprovante()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            Assert.True(CaldaRio.Service.ExecuteService("INSERT INTO FidelizacaoConfig VALUES (1, 10, 1)", "DIVERSOS", Guid.NewGuid, False, False))
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "TerminalPDVUtilizaPontosFidelizacao", 1, dbGeralLite)
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "TerminalPDVImprimeComprovantePontosFidelizacao", 1, dbGeralLite)

            Dim vpControle = VenderAoCliente()

            Assert.Equal(3D, CDec(Retaguarda.Ler("SELECT Pontos FROM FidelizacaoPontos WHERE Forcli = 2", "DIVERSOS")("Pontos")))
            Assert.Equal(1, Caixa.Ler("SELECT COUNT(*) FROM Impressao WHERE ConteudoTipo = 'FIDELIZACAO'")(0))

            ' A cancelled note takes its points back.
            Call New CaldaRio.NFCeGera().CancelarNFCe(vpControle, 4, dbCupomLite, dbGeralLite)
            Assert.Equal(0, CInt(Retaguarda.Ler("SELECT COUNT(*) AS N FROM FidelizacaoPontos", "DIVERSOS")("N")))
        End Using
    End Sub

    ''' <summary>
    ''' The club gives 10% on each item when the payment opens (once, however often it opens), and
    ''' the points of the purchase (30 for R$ 30,05) when the note is closed.
    ''' </summary>
    <Fact>
    Public Sub CresceVendasDaDescontoAoAbrirOPagamentoEPontosAoFechar()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            LigarCresceVendas(vpRetaguarda)

            VenderAoCliente(True)

            Assert.Equal(30.05D, CDec(Caixa.Ler("SELECT SUM(TotalItem) FROM MovimentoItem")(0)))
            Assert.Equal(2, CInt(Caixa.Ler("SELECT CresceVendas FROM Movimento")(0)))
            Assert.Equal("Pontos desta compra: 30", Caixa.Ler("SELECT Texto FROM MovimentoTexto WHERE Ordem = 2")(0))
        End Using
    End Sub

    ''' <summary>With the club not answering, the sale still closes and is marked as not sent (1).</summary>
    <Fact>
    Public Sub CresceVendasForaDoArMarcaAVendaNaoEnviada()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            LigarCresceVendas(vpRetaguarda)
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "CresceVendasURL", "http://127.0.0.1:9/crescevendas", dbGeralLite)

            VenderAoCliente()

            Assert.Equal(1, CInt(Caixa.Ler("SELECT CresceVendas FROM Movimento")(0)))
        End Using
    End Sub

    ''' <summary>A sale sent to the back office and then cancelled is cancelled at the club; F6 in the customer register asks the club for the customer.</summary>
    <Fact>
    Public Sub CresceVendasCancelaACompraEConsultaOCliente()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            LigarCresceVendas(vpRetaguarda)
            Dim vpControle = VenderAoCliente()
            ' The sale goes to the back office (the upload's round, as S at the sale screen).
            CaldaRio.Threads.ContinuarThreads()
            CaldaRio.Threads.ProcessarThreadGeral()
            CaldaRio.Threads.PausarThreads()

            Call New CaldaRio.NFCeGera().CancelarNFCe(vpControle, 4, dbCupomLite, dbGeralLite)
            Assert.Equal(4, CInt(Caixa.Ler("SELECT CresceVendas FROM Movimento")(0)))

            CaldaRio.My.MyProject.Forms.frmCliente.txtDocumento.Text = "123.456.789-09"
            CaldaRio.My.MyProject.Forms.frmCliente.ProcessaEvento(Keys.F6)
            Assert.Contains("Cresce Vendas", vpMensagens.Titulos)
        End Using
    End Sub

    ''' <summary>With its token set, the terminal's active operators go to Mercafacil when the sale screen starts.</summary>
    <Fact>
    Public Sub MercafacilRecebeOsOperadores()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "TerminalPDVMercafacilToken", "t0k3n", dbGeralLite)
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "TerminalPDVMercafacilURL", vpRetaguarda.Url & "/mercafacil", dbGeralLite)

            PagamentoTestes.Vender().Dispose()

            Dim vpOperadores = File.ReadAllText(Path.Combine(vpRetaguarda.Servidor.Pasta, "mercafacil", "operadores.json"))
            Assert.Contains("""name"": ""OPERADOR""", vpOperadores)
        End Using
    End Sub

End Class
