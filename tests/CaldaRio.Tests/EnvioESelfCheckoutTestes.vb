Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The upload of the sales to the back office (ThreadsSerializadas, S at the sale screen), the
''' self-checkout, the vendor's billing documents, the PAF menu, fruit and vegetables.
''' </summary>
Public Class EnvioESelfCheckoutTestes

    ' An event raised through the control's own On<Event>, as a real key or click raises it.
    Friend Shared Sub Disparar(byControle As Control, byEvento As String, byArgs As EventArgs)
        GetType(Control).GetMethod(byEvento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(byControle, {byArgs})
    End Sub

    ' A sale of an item typed on the sale screen, paid in cash and closed (ECFStatus 3); its
    ' Controle.
    Private Function VendaPronta(byTela As CaldaRio.frmFrenteDeCaixaNova) As String
        byTela.txtCodigo.Text = "7891000100103"
        byTela.AdicionarItem()
        Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
        byTela.ProcessaEvento(Keys.F4)
        Dim vpPagamento As CaldaRio.LayPagamento = byTela.pnPagamento.Controls(0)
        CType(vpPagamento.pnPagamento.Controls(0), CaldaRio.layPagamentoItens).SetValor(40, True, "")
        vpPagamento.MostraDados(False)
        vpPagamento.ProcessaEvento(Keys.F4)
        Return vpControle
    End Function

    ' The sale screen of a self-checkout terminal, as the carga leaves it.
    Private Function SelfCheckout() As CaldaRio.frmFrenteDeCaixaNova
        Dim vpTela = PagamentoTestes.Vender()
        dbGeralLite.Execute("UPDATE PDVTerminal SET SelfCheckout = 1")
        Assert.True(CaldaRio.PDV.CarregaConfiguracaoTerminal())
        vpTela.CarregaConfiguracoes()
        Return vpTela
    End Function

    ' A number read from the stand-in back office (CUPOMSMART unless said).
    Private Function Retaguarda(bySql As String, Optional byBase As String = "CUPOMSMART") As Integer
        Return CInt(CaldaRio.Tests.Retaguarda.Ler(bySql, byBase)(0))
    End Function


    <Fact>
    Public Sub SEnviaAVendaProntaComItensEPagamentoEAMarcaEnviada()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens(), vpTela = PagamentoTestes.Vender()
            ' Closed while SEFAZ is unreachable, its NFC-e is sent again with the upload.
            vpSefaz.Desligar()
            Dim vpControle = VendaPronta(vpTela)
            Assert.Equal(8, CInt(Caixa.Ler("SELECT Status FROM MovimentoNFe WHERE Controle = '" & vpControle & "'")(0)))
            vpSefaz.Ligar()

            vpTela.ProcessaEvento(Keys.S)

            Assert.Equal(3, CInt(Caixa.Ler("SELECT Status FROM MovimentoNFe WHERE Controle = '" & vpControle & "'")(0)))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoNFe WHERE Controle = '" & vpControle & "'"))
            ' Authorised after it was sent: the next round takes the protocol to the back office.
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoNFe WHERE Controle = '" & vpControle & "' AND Status = 3 AND Protocolo > 0"))

            Assert.Equal(13, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento WHERE Controle = '" & vpControle & "'")(0)))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Movimento WHERE Controle = '" & vpControle & "' AND ECFStatus = 3"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = '" & vpControle & "'"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoCondicaoPgto WHERE ItemControle = '" & vpControle & "' AND Valor = 40 AND Troco = 15.1"))
        End Using
    End Sub

    ''' <summary>A note issued in contingency waits while the terminal is in it and goes with the upload once it is out.</summary>
    <Fact>
    Public Sub NotaDeContingenciaVaiComOEnvioQuandoAContingenciaAcaba()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens(), vpTela = PagamentoTestes.Vender(),
              vpContingencia As New CaldaRio.frmNFCeContingencia
            vpContingencia.Show()
            vpContingencia.txtJustificativa.Text = "SEFAZ fora do ar"
            vpContingencia.cmdAtivar.PerformClick()
            Dim vpControle = VendaPronta(vpTela)
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal("0 9", Caixa.Ler("SELECT Status || ' ' || tpEmis FROM MovimentoNFe WHERE Controle = '" & vpControle & "'")(0))

            vpContingencia.cmdDesativar.PerformClick()
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal(3, CInt(Caixa.Ler("SELECT Status FROM MovimentoNFe WHERE Controle = '" & vpControle & "'")(0)))
        End Using
    End Sub

    ''' <summary>A note cancelled after it was sent goes to the back office again with its cancellation.</summary>
    <Fact>
    Public Sub NotaCanceladaDepoisDoEnvioVaiDeNovoComOCancelamento()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens(), vpTela = PagamentoTestes.Vender()
            Dim vpControle = VendaPronta(vpTela)
            CaldaRio.Threads.ProcessarThreadGeral()
            Call New CaldaRio.NFCeGera().CancelarNFCe(vpControle, 3, dbCupomLite, dbGeralLite)
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoNFe WHERE Controle = '" & vpControle & "' AND StatusCancelar = 3 AND ProtocoloCancelar > 0"))
        End Using
    End Sub

    ''' <summary>
    ''' A ready sale and a cash record wait while the service is stopped and go once it is back; the
    ''' open sale stays; a sale sent again (Ressincronizar) replaces its rows.
    ''' </summary>
    <Fact>
    Public Sub ComOServicoParadoFicaPendenteEVaiQuandoEleVolta()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda()
            dbCupomLite.Execute("INSERT INTO Movimento (Controle, ECFStatus) VALUES ('v1', 3), ('v2', 0);" &
                                " INSERT INTO MovimentoItem (Controle, ItemControle) VALUES ('i1', 'v1');" &
                                " INSERT INTO Autenticacao (Controle, valor) VALUES ('a1', 50)")
            CaldaRio.Service.CarregarURL("http://127.0.0.1:1/servico.svc")
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal(3, CInt(Caixa.Ler("SELECT ECFStatus FROM Movimento WHERE Controle = 'v1'")(0)))

            CaldaRio.Service.CarregarURL(vpServico.Url & "/servico.svc")
            CaldaRio.Threads.ProcessarThreadGeral()
            dbCupomLite.Execute("UPDATE Movimento SET ECFStatus = ECFStatus - 10 WHERE ECFStatus > 10")
            CaldaRio.Threads.ProcessarThreadGeral()

            Assert.Equal("13 0", Caixa.Ler("SELECT GROUP_CONCAT(ECFStatus, ' ') FROM (SELECT ECFStatus FROM Movimento ORDER BY Controle)")(0))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Movimento"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = 'v1'"))
            Assert.Equal(1, CInt(Caixa.Ler("SELECT StatusSincronizacao FROM Autenticacao")(0)))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Autenticacao WHERE valor = 50"))
        End Using
    End Sub

    <Fact>
    Public Sub CobrancaListaOsDocumentosEConfirmaORecebimento()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpMensagens As New FecharMensagens(), vpCobranca As New CaldaRio.frmCobranca
            vpCobranca.Show()
            Assert.Equal(2, vpCobranca.grd.Rows.Count)
            vpCobranca.grd.Rows(0).Cells("Selecao").Value = True
            vpCobranca.cmdConfirmarRecebimento.PerformClick()

            Assert.Equal(2, Retaguarda("SELECT Status FROM DranolixCobranca WHERE Controle = 1", "GERAL"))
            Assert.Equal(2, CInt(Caixa.Ler("SELECT Status FROM TempCobrancaCompumate WHERE Controle = 1")(0)))
        End Using
    End Sub

    <Fact>
    Public Sub PNoSuprimentoDeFilialDeSCAbreOMenuPAFComOTerminalEOOperador()
        Dim vpRecebido As String = ""
        Using vpCaixa As New Caixa(), vpPAF As New Responder(Of PAFNFce.frmPAFNFce)(Sub(vpForm) vpRecebido = vpForm.pbCodTerminal & " " & vpForm.pbCodOperador)
            dbGeralLite.Execute("UPDATE Filial SET UF = 'SC'")
            Assert.True(CaldaRio.PDV.CarregaConfiguracaoTerminal())
            Using vpNumerario As New CaldaRio.frmESNumerario With {.pbTipo = 1}
                vpNumerario.Show()
                Disparar(vpNumerario, "OnKeyDown", New KeyEventArgs(Keys.P))
            End Using
            Assert.Equal("1 1", vpRecebido)
        End Using
    End Sub

    ''' <summary>
    ''' A self-checkout terminal: the customer's CPF on the document screen's keypad, an item by
    ''' its barcode and one from the fruit and vegetables picker (each shown in the product popup,
    ''' closed here), and the payment touched on the customer's panel.
    ''' </summary>
    <Fact>
    Public Sub SelfCheckoutComCPFDoisItensEPagamentoNoPainelDoCliente()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = SelfCheckout()
            Using vpDocumento As New CaldaRio.frmDocumentoSelfCheckout(True, True)
                vpDocumento.Show()
                vpDocumento.cmdSim.PerformClick()
                For Each vpDigito In "12345678909"
                    CType(vpDocumento.Controls.Find("cmd" & vpDigito, True)(0), Button).PerformClick()
                Next
                vpDocumento.cmdConfirmar.PerformClick()
            End Using

            vpTela.txtCodigo.Text = "7891000100103"
            vpTela.AdicionarItem()
            Assert.True(vpTela.cmdFrutasVerduras.Visible)
            Assert.True(vpTela.Controls.GetChildIndex(vpTela.cmdFrutasVerduras) < vpTela.Controls.GetChildIndex(vpTela.cmdAjuda))
            Dim vpPesados = CaldaRio.My.MyProject.Forms.frmProdutosPesados
            vpPesados.Show()
            Disparar(vpPesados.Controls(0).Controls(0), "OnClick", EventArgs.Empty)
            vpTela.ProcessaEvento(Keys.F4)
            Dim vpPagamento As CaldaRio.layPagamentoSelfCheckout = vpTela.pnPagamento.Controls(0)
            Dim vpDinheiro As Button = vpPagamento.Controls.OfType(Of FlowLayoutPanel).Single.Controls(0)

            vpDinheiro.PerformClick()

            Assert.Equal("2 123.456.789-09 2", Caixa.Ler("SELECT Movimento.Forcli || ' ' || DocumentoDesconto || ' ' || COUNT(*) FROM Movimento JOIN MovimentoItem ON ItemControle = Movimento.Controle")(0))
            Assert.Equal(CDbl(Caixa.Ler("SELECT SUM(TotalItem) FROM MovimentoItem")(0)), CDbl(Caixa.Ler("SELECT Valor FROM MovimentoCondicaoPgto WHERE CondicaoPgto = 1")(0)))
        End Using
    End Sub

    ''' <summary>
    ''' Self-checkout: two items scanned in a row each come in with its product popup, then one
    ''' from the fruit and vegetables picker and one typed on the code field's keypad, after each
    ''' of which, and after Esc on the start screen, the sale screen is enabled again; Voltar on
    ''' the payment panel gives the code field the keys back.
    ''' </summary>
    <Fact>
    Public Sub SelfCheckoutDuasLeiturasSeguidasAsFrutasEOTecladoEntramTodas()
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos(), vpTela = SelfCheckout()
            vpDialogos.Responder(Of CaldaRio.frmInicarVendaSelf)(Sub(vpInicio) Disparar(vpInicio, "OnKeyDown", New KeyEventArgs(Keys.Escape)))
            CaldaRio.PDV.SelfCheckoutIniciarVendas()
            Assert.True(vpTela.Enabled)
            For Each vpBarras In {"7891000100103", "7891000200209"}
                vpTela.txtCodigo.Text = vpBarras
                vpTela.AdicionarItem()
            Next
            vpDialogos.Responder(Of CaldaRio.frmProdutosPesados)(Sub(vpPesados) Disparar(vpPesados.Controls(0).Controls(0), "OnClick", EventArgs.Empty))
            vpTela.cmdFrutasVerduras.PerformClick()
            Assert.True(vpTela.Enabled)
            vpDialogos.Responder(Of CaldaRio.frmTecladoNumerico)(Sub(vpTeclado)
                                                                    vpTeclado.cmd5.PerformClick()
                                                                    vpTeclado.cmdConfirmar.PerformClick()
                                                                End Sub)
            Disparar(vpTela.txtCodigo, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

            Assert.Equal(4, CInt(Caixa.Ler("SELECT COUNT(*) FROM MovimentoItem")(0)))
            Assert.True(vpTela.Enabled)
            vpTela.ProcessaEvento(Keys.F4)
            Dim vpVoltar = CType(vpTela.pnPagamento.Controls(0), CaldaRio.layPagamentoSelfCheckout).Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).Last
            vpVoltar.Focus()
            vpVoltar.PerformClick()
            Assert.True(vpTela.txtCodigo.Focused)
        End Using
    End Sub

End Class
