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

    ''' <summary>The shop's own "take 3, pay 2" on the soap: one of three units is free.</summary>
    <Fact>
    Public Sub PromocaoDaCasaLeveTresPagueDois()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = Vender("3*", "7891000500507")
            Assert.Equal({2.75D}, Itens("ValorDesconto"))
            Assert.Equal({5.5D}, Itens("TotalItem"))
            Assert.Equal(5.5D, Pagamento(vpTela).pbTotalAPagar)
        End Using
    End Sub

End Class
