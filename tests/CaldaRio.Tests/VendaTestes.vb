Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Items and the customer document typed at the sale screen, through its default instance as
''' frmLogin leaves it.
''' </summary>
Public Class VendaTestes


    ''' <summary>
    ''' Puts the code in the code box and then calls IncluirProduto, so each item or document goes
    ''' through the same path the sale screen uses.
    ''' </summary>
    Private Sub Digitar(byTela As CaldaRio.frmFrenteDeCaixaNova, byCodigo As String)
        byTela.txtCodigo.Text = byCodigo
        byTela.IncluirProduto()
    End Sub

    <Fact>
    Public Sub ItemPelaBarraAbreAVendaEGravaOPrecoDaListaDoTerminal()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            ' The sale screen gets only the barcode. The product, price and sale row must all come
            ' from the database.
            Digitar(vpTela, "7891000100103")

            ' The first item must leave exactly one Movimento row with ECFStatus 0, which is the
            ' sale it opened.
            Assert.Equal(1, Caixa.Ler("SELECT COUNT(*) FROM Movimento WHERE ECFStatus = 0")(0))
            Dim vpItem = Caixa.Ler("SELECT * FROM MovimentoItem")
            Assert.Equal(1, vpItem.RecordCount)
            Assert.Equal(1D, CDec(vpItem("Produto")))
            Assert.Equal("7891000100103", vpItem("BarraItem"))
            ' 24,90 is the price the terminal's list gives product 1. With quantity 1, the unit
            ' price and the item total match.
            Assert.Equal(24.9D, CDec(vpItem("ValorUnitario")))
            Assert.Equal(24.9D, CDec(vpItem("TotalItem")))
            ' The total box shows a comma as the decimal separator, not a dot.
            Assert.Equal("24,90", vpTela.txtTotal.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TresVezesEOItemDaoQuantidadeTres()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            ' The quantity is typed in the same code box as a barcode. AlteraQuantidade reads it
            ' from there.
            vpTela.txtCodigo.Text = "3"
            vpTela.AlteraQuantidade()
            Assert.Equal("3 x", vpTela.lblQuantidade.Text)
            Digitar(vpTela, "7891000200209")

            Dim vpItem = Caixa.Ler("SELECT Quantidade, TotalItem FROM MovimentoItem")
            Assert.Equal(3D, CDec(vpItem("Quantidade")))
            ' A total of 25,47 for 3 units means a unit price of 8,49.
            Assert.Equal(25.47D, CDec(vpItem("TotalItem")))
            ' After the item is sold, the quantity goes back to 1, so it applies to one item only.
            Assert.Equal("1 x", vpTela.lblQuantidade.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EtiquetaDaBalancaDaOPesoDoProdutoVendidoAoQuilo()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens()
            ' Labels of 4 product digits (the seed's terminal): "2", product 0004, 10,47 in cents, EAN check digit 8.
            Using vpTela = vpCaixa.Tela()
                Digitar(vpTela, "2000400010478")

                Dim vpItem = Caixa.Ler("SELECT Produto, Quantidade, TotalItem FROM MovimentoItem")
                Assert.Equal(4D, CDec(vpItem("Produto")))
                ' The weight comes from the label's price. A total of 10,47 over 1,5 kg means a
                ' price of 6,98 per kilo.
                Assert.Equal(1.5D, CDec(vpItem("Quantidade")))
                Assert.Equal(10.47D, CDec(vpItem("TotalItem")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CPFDigitadoVaiParaODocumentoDaVenda()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            Digitar(vpTela, "7891000500507")
            ' The second entry is an 11-digit number with no matching barcode, and it must be
            ' taken as the customer's CPF. It fills both document columns in punctuated form and
            ' adds no item row.
            Digitar(vpTela, "12345678909")

            Dim vpMovimento = Caixa.Ler("SELECT DocumentoECF, DocumentoDesconto FROM Movimento")
            Assert.Equal("123.456.789-09", vpMovimento("DocumentoDesconto"))
            Assert.Equal("123.456.789-09", vpMovimento("DocumentoECF"))
            Assert.Equal(1, Caixa.Ler("SELECT COUNT(*) FROM MovimentoItem")(0))
        End Using
    End Sub

    ''' <summary>A special price from one unit, set after the item was sold, reprices its one row and says so.</summary>
    <Fact>
    Public Sub PrecoDiferenciadoDeUmaUnidadeRemarcaOItemVendido()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            Digitar(vpTela, "7891000100103")
            ' The special price is inserted only after the item was sold. It uses the terminal's
            ' own price list, starts from 1 unit and has a validity window around the test run.
            dbGeralLite.Execute("INSERT INTO ProdutoPrecoDiferenciado (Controle, Produto, ListaPreco, Quantidade, Valor, PercDesconto, InicioValidade, FimValidade, Unidade) VALUES (1, 1, " & CaldaRio.PDV.glTblPDVTerminal("ListaPreco") & ", 1, 20, 0, '2000/01/01 00:00:00.000', '2099/12/31 00:00:00.000', 'UN')")

            ' Called with the open sale's Controle, it must return True.
            Assert.True(CaldaRio.PDV.GravaPrecoPromocional(CaldaRio.PDV.glTblMovimento("Controle").ToString, 1))
            ' The single item row drops from 24,90 to the special price of 20.
            Assert.Equal(20D, CDec(Caixa.Ler("SELECT TotalItem FROM MovimentoItem")("TotalItem")))
        End Using
    End Sub

End Class
