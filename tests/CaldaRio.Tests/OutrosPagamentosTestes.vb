Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The other paths of the payment screen: the convênio, union and promotion discounts, cheques,
''' change vouchers, boletos and loyalty.
''' </summary>
Public Class OutrosPagamentosTestes

    ' The sale screen shown, as after the login, with what is typed at it (barcodes, "3*" counts
    ' and the customer's CPF) one by one.
    Private Function Vender(ParamArray byCodigos() As String) As CaldaRio.frmFrenteDeCaixaNova
        Dim vpTela = CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova
        vpTela.Show()
        While vpTela.TimerLoad.Enabled : Application.DoEvents() : End While
        For Each vpCodigo In byCodigos
            vpTela.txtCodigo.Text = vpCodigo.TrimEnd("*"c)
            If vpCodigo.EndsWith("*") Then vpTela.AlteraQuantidade() Else vpTela.IncluirProduto()
        Next
        Return vpTela
    End Function

    ' F4 on the sale screen: the payment screen, its lines D (cash), C (card), P (PIX), Q (cheque).
    Private Function Pagamento(byTela As CaldaRio.frmFrenteDeCaixaNova) As CaldaRio.LayPagamento
        byTela.ProcessaEvento(Keys.F4)
        Return byTela.pnPagamento.Controls(0)
    End Function

    Private Function Itens(byColuna As String) As Decimal()
        Dim vpRs As New RecordsetSQLite
        vpRs.Open("SELECT " & byColuna & " FROM MovimentoItem ORDER BY Item", dbCupomLite, True, 0, 10, 0)
        Return vpRs.DataTable.Rows.Cast(Of DataRow).Select(Function(vpLinha) CDec(vpLinha(0))).ToArray()
    End Function

    ''' <summary>
    ''' Convênio 1 of customer 3: the product's own percentage (20% on product 1) before a fixed
    ''' price (8,99 for product 3) before the convênio's 10%, truncated to the cent (0,849 is 0,84).
    ''' </summary>
    <Fact>
    Public Sub ConvenioDoClienteDescontaPeloProdutoPeloPrecoFixoOuPeloPercentualGeral()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103", "7891000200209", "7891000300305", "11144477735")
            Dim vpPagamento = Pagamento(vpTela)

            Assert.Equal({4.98D, 0.84D, 1D}, Itens("ValorDesconto"))
            Assert.Equal(36.56D, vpPagamento.pbTotalAPagar)
            Assert.Equal(1, CInt(CaldaRio.PDV.glTblMovimento("Convenio")))
        End Using
    End Sub

    ''' <summary>The union member in good standing gets the union's 5% over the sale, spread on the items.</summary>
    <Fact>
    Public Sub SocioEmDiaDoSindicatoTemODescontoDaRetaguarda()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103", "7891000200209", "52998224725")
            ' Online, with the terminal's id as an online login leaves it.
            glON = True
            CaldaRio.PDV.glCommander.IDTerminal = 1
            Dim vpPagamento = Pagamento(vpTela)

            Assert.Equal(1.67D, CaldaRio.PDV.glDescontoSindicatoValor)
            Assert.Equal(31.72D, vpPagamento.pbTotalAPagar)
            Assert.Equal(1.67D, Itens("ValorDescontoRateio").Sum())
        End Using
    End Sub

    ''' <summary>
    ''' The shop's own "take 3, pay 2" on the soap: one of three units is free. Made a gift offer
    ''' whose gift (product 8) is not in the sale, it gives nothing and working it out again ends.
    ''' </summary>
    <Fact>
    Public Sub PromocaoDaCasaLeveTresPagueDois()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("3*", "7891000500507")
            Assert.Equal({2.75D}, Itens("ValorDesconto"))
            Assert.Equal({5.5D}, Itens("TotalItem"))
            Assert.Equal(5.5D, Pagamento(vpTela).pbTotalAPagar)

            dbGeralLite.Execute("UPDATE ProdutoScanntech SET Tipo = 'ADICIONAL_REGALO', BeneficioQuantidade = 1, BeneficioBarra = '7891000800805' WHERE Identificador = 1")
            Dim vpRecalculo = Threading.Tasks.Task.Run(Function() CaldaRio.PDV.GravaDescontoScanntech(CaldaRio.PDV.glTblMovimento("Controle").ToString, ""))
            Assert.True(vpRecalculo.Wait(30000))
            Assert.Equal({8.25D}, Itens("TotalItem"))
        End Using
    End Sub

    ''' <summary>
    ''' A sale on the boleto condition (two instalments): once the upload sends it, the back office
    ''' makes its title, and the boletos of the instalments are shown merged, or printed raw in mode 2.
    ''' </summary>
    <Theory, InlineData(0, "_tela.pdf"), InlineData(2, ".bin")>
    Public Sub VendaNoBoletoImprimeOBoletoDeCadaParcelaDoTitulo(byTipoImpressao As Integer, byArquivo As String)
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpEnvio As New Timer With {.Interval = 300}
            dbGeralLite.Execute("UPDATE PDVTerminal SET TipoImpressaoBoleto = " & byTipoImpressao)
            CaldaRio.PDV.CarregaConfiguracaoTerminal()
            glON = True
            CaldaRio.PDV.glCommander.IDTerminal = 1
            ' The upload's round (every 10 s after the login) while the boleto waits for it, which starts when
            ' its form is activated (no window manager here does it); other dialogs are closed.
            AddHandler vpEnvio.Tick, Sub()
                                         CaldaRio.Threads.ProcessarThreadGeral()
                                         For Each vpForm In Application.OpenForms.Cast(Of Form).Where(Function(vpF) vpF.Modal).ToList()
                                             If TypeOf vpForm Is CaldaRio.frmBoletoGerar Then GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vpForm, {EventArgs.Empty}) Else vpForm.Close()
                                         Next
                                     End Sub
            vpEnvio.Start()
            Using vpTela = Vender("7891000100103", "12345678909")
                Dim vpPagamento = Pagamento(vpTela)
                PagamentoTestes.Pagar(vpPagamento, 0, 0, 0, 0, 24.9D)
                vpPagamento.Finalizar(False, "65")
            End Using

            Dim vpControle = Caixa.Ler("SELECT Controle FROM Movimento WHERE ECFStatus = 12")(0)
            Assert.Equal(2, Retaguarda.Ler("SELECT TituloParcelas.Valor FROM CRP0001..Titulo INNER JOIN CRP0001..TituloParcelas ON TituloParcelas.ControleTitulo = Titulo.Controle WHERE TituloParcelas.Tipo = 11 AND TituloParcelas.Valor = 12.45 AND Titulo.ControleNotaGuid = '" & vpControle & "'", "CRP0001").RecordCount)
            Dim vpArquivo = Assert.Single(Directory.GetFiles(Path.Combine(vpCaixa.Pasta.Pasta, "spool"), "*" & byArquivo))
            If byTipoImpressao = 0 Then
                Assert.Equal(2, New iTextSharp.text.pdf.PdfReader(vpArquivo).NumberOfPages)
            Else
                ' The slips' printer text, then the cut (GS V B 0).
                Dim vpTexto = Text.Encoding.GetEncoding(860).GetString(File.ReadAllBytes(vpArquivo))
                Assert.Contains("PARCELA 2 DO TÍTULO", vpTexto)
                Assert.EndsWith(ChrW(&H1D) & "VB" & ChrW(0), vpTexto)
            End If
        End Using
    End Sub

    ''' <summary>The boleto's instalments fall due at the condition's 30 and 60 days for a customer with no due day.</summary>
    <Fact>
    Public Sub BoletoVenceNosDiasDaCondicao()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("7891000100103")
            dbCupomLite.Execute("UPDATE Movimento SET Forcli = 3")
            Dim vpPagamento = Pagamento(vpTela)
            PagamentoTestes.Pagar(vpPagamento, 0, 0, 0, 0, 24.9D)
            PagamentoTestes.Finalizar(vpPagamento)

            Assert.Equal({Today.AddDays(30), Today.AddDays(60)}, Caixa.Ler("SELECT DataVcto FROM MovimentoParcelas ORDER BY Parcela").DataTable.Rows.Cast(Of DataRow).Select(Function(vpLinha) CDate(vpLinha(0))).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' The guaraná's 10% holds on the Visa credit card of BIN 411111 only: chosen at F4, it discounts
    ''' the item; the BIN of the first card is checked when the sale closes and kept on its payments,
    ''' or the close is refused when that card is not one of the promotion's.
    ''' </summary>
    <Theory, InlineData(411111, "411111", 2), InlineData(522222, "", 0)>
    Public Sub PromocaoScanntechDoCartaoConfereOBinAoFechar(byBin As Integer, byObsLivre As String, byECFStatus As Integer)
        Using vpCaixa As New Caixa(), vpLista As New Responder(Of CaldaRio.frmFormaPgtoLista)(Sub(vpForm) vpForm.Confirmar())
            dbGeralLite.Execute("UPDATE ScanntechFormaPgtoBins SET Bin = " & byBin & "; UPDATE PDVTerminal SET TEFDedicado = 2")
            CaldaRio.PDV.CarregaConfiguracaoTerminal()
            Using vpTela = PagamentoTestes.Vender("7891000800805")
                TEFTestes.Finalizar(vpTela, 0, 7.2D)

                Assert.Equal({0.8D}, Itens("ValorDesconto"))
                Assert.Equal(byObsLivre, Caixa.Ler("SELECT IFNULL(ObsLivre, '') FROM MovimentoCondicaoPgto")(0))
                Assert.Equal(byECFStatus, CInt(Caixa.Ler("SELECT ECFStatus % 10 FROM Movimento")(0)))
            End Using
        End Using
    End Sub

End Class
