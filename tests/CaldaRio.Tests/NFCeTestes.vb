Imports System.Data.SQLite
Imports System.Xml
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' A finished sale becomes an NFC-e: items typed at the sale screen, the payment rows the payment
''' screen writes, then NFCe.FecharCupom, with the SEFAZ stand-in answering.
''' </summary>
Public Class NFCeTestes

    ''' <summary>The items by barcode, one payment row (condition, value, change) and the sale's total; returns the sale's Controle.</summary>
    Private Function Vender(ByVal byCaixa As Caixa, ByVal byPagamento As Integer, ByVal byValor As Decimal, ByVal byTroco As Decimal, ParamArray byBarras() As String) As String
        ' Each barcode goes through the sale screen's own AdicionarItem, so the items get the same
        ' rows and totals as a typed sale.
        Dim vpTela = byCaixa.Tela()
        For Each vpBarra In byBarras
            vpTela.txtCodigo.Text = vpBarra
            vpTela.AdicionarItem()
        Next
        Dim vpControle = CaldaRio.PDV.glTblMovimento("Controle").ToString
        ' Both statements run as one command. The payment row takes byPagamento, byValor and
        ' byTroco as @p2 to @p4, and ValorNota is rebuilt as the sum of the sale's TotalItem
        ' values.
        Executar("INSERT INTO MovimentoCondicaoPgto (Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, DataAlt, OperadorAlt)" &
                 " VALUES (@p0, @p1, @p2, @p3, 0, 0, @p4, '2026/01/01 00:00:00.000', 1);" &
                 " UPDATE Movimento SET ValorNota = (SELECT SUM(TotalItem) FROM MovimentoItem WHERE ItemControle = @p1) WHERE Controle = @p1", Guid.NewGuid.ToString, vpControle, byPagamento, byValor, byTroco)
        Return vpControle
    End Function

    Private Sub Executar(ByVal bySql As String, ParamArray byValores() As Object)
        ' The statement runs on the cupom base's underlying SQLite connection. Each value binds to
        ' @p0, @p1 and so on, in the order it was passed.
        Using vpCmd As New SQLiteCommand(bySql, dbCupomLite.NetConnection)
            For i = 0 To byValores.Length - 1
                vpCmd.Parameters.AddWithValue("@p" & i, byValores(i))
            Next
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Nota(ByVal byControle As String) As RecordsetSQLite
        Dim vpRs As New RecordsetSQLite
        ' The LEFT JOIN still returns the MovimentoNFE row when no NFE row exists yet; Xml and
        ' retConsReciNFe then come back empty.
        vpRs.Open("SELECT MovimentoNFE.*, NFE.Xml, NFE.retConsReciNFe FROM MovimentoNFE LEFT JOIN NFE ON NFE.Controle = MovimentoNFE.Controle WHERE MovimentoNFE.Controle = '" & byControle & "'", dbCupomLite, True, 0, 10, 0)
        Return vpRs
    End Function

    Private Function Impressos(ByVal byControle As String) As List(Of String)
        Dim vpRs As New RecordsetSQLite
        ' ConteudoTipo and the Base64 Conteudo are joined by a colon. Base64 has no colon, so a
        ' split on ':' yields exactly the type and the payload.
        vpRs.Open("SELECT ConteudoTipo || ':' || Conteudo AS C FROM Impressao WHERE ControleNota = '" & byControle & "' ORDER BY Sequencia", dbCupomLite, True, 0, 10, 0)
        Dim vpLista As New List(Of String)
        Do While Not vpRs.EOF
            Dim vpPartes = vpRs("C").ToString.Split(":"c)
            ' The stored print text is Base64 of bytes in code page IBM860, so it is decoded with
            ' that code page before any text check.
            vpLista.Add(vpPartes(0) & ":" & Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(vpPartes(1))))
            vpRs.MoveNext()
        Loop
        Return vpLista
    End Function

    ''' <summary>A sale of the two first products paid in cash (40,00, change 6,61), closed by FecharCupom.</summary>
    Private Function Fechar(ByVal byCaixa As Caixa) As String
        ' The two first products total 24,90 + 8,49 = 33,39, so 40,00 in cash leaves 6,61 change,
        ' the figure the receipt test expects.
        Dim vpControle = Vender(byCaixa, 1, 40D, 6.61D, "7891000100103", "7891000200209")
        Assert.True(New CaldaRio.NFCe().FecharCupom(vpControle, False))
        Return vpControle
    End Function

    Private Sub Transmitir(ByVal byControle As String, Optional ByVal byContingencia As Boolean = False)
        ' Runs the transmission to the end before returning, so the test can read the new Status
        ' at once; byContingencia is passed through unchanged.
        Call New CaldaRio.NFCeGera().ProcessarNFEModoSincrono(byControle, dbCupomLite, dbGeralLite, byContingencia)
    End Sub

    Private Function Xml(ByVal byControle As String) As XmlDocument
        Dim vpDoc As New XmlDocument
        vpDoc.LoadXml(Nota(byControle)("Xml").ToString)
        Return vpDoc
    End Function

    Private Function Valor(ByVal byDoc As XmlDocument, ByVal byCaminho As String) As String
        Dim vpEspacos As New XmlNamespaceManager(byDoc.NameTable)
        ' The NF-e elements sit in this default namespace, and XPath needs a prefix to match them,
        ' hence "n:" in every path.
        vpEspacos.AddNamespace("n", "http://www.portalfiscal.inf.br/nfe")
        ' The inner texts of all matching nodes are joined with single spaces, so one value per
        ' item reads like "24.90 8.49 8.49".
        Return String.Join(" ", byDoc.SelectNodes(byCaminho, vpEspacos).Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Function

    Private Function Spool(ByVal byCaixa As Caixa) As Integer
        Dim vpPasta = Path.Combine(byCaixa.Pasta.Pasta, "spool")
        ' Only PDFs are counted, and a missing spool folder counts as 0, so the counts stay valid
        ' before the first print.
        Return If(Directory.Exists(vpPasta), Directory.GetFiles(vpPasta, "*.pdf").Length, 0)
    End Function

    <Fact>
    Public Sub VendaFechadaEAutorizadaEImpressa()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Fechar(vpCaixa)

            Dim vpNota = Nota(vpControle)
            Assert.Equal(3, CInt(vpNota("Status")))
            ' The pattern fixes every digit of the key except the four after the leading 35 and
            ' the last nine.
            Assert.Matches("^35\d{4}11222333000181650010{8}11\d{9}$", vpNota("Chave").ToString)
            Assert.True(CDbl(vpNota("Protocolo")) > 0)
            Assert.Contains("?p=" & vpNota("Chave").ToString & "|2|2|1|", vpNota("QRCodeLink").ToString)
            Dim vpCupom = Assert.Single(Impressos(vpControle))
            Assert.StartsWith("CUPOM:", vpCupom)
            Assert.Contains("Protocolo de autorização: " & CDbl(vpNota("Protocolo")).ToString("0"), vpCupom)
            ' The receipt pads the label with spaces so the amount sits at a fixed column; the
            ' match includes that padding.
            Assert.Contains("Troco R$                                    6,61", vpCupom)
            Dim vpPDF = Assert.Single(Directory.GetFiles(Path.Combine(vpCaixa.Pasta.Pasta, "spool"), "*.pdf"))
            ' A real PDF starts with the %PDF header.
            Assert.StartsWith("%PDF", File.ReadAllText(vpPDF))
        End Using
    End Sub

    <Fact>
    Public Sub SemSefazAVendaImprimeEmContingenciaEFicaPendente()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            vpSefaz.Desligar()
            Dim vpControle = Fechar(vpCaixa)

            Dim vpNota = Nota(vpControle)
            Assert.Equal(8, CInt(vpNota("Status")))
            ' The stored message carries NFCeGera.SemInternet starting at its 22nd character, for
            ' 66 characters.
            Assert.Equal(CaldaRio.NFCeGera.SemInternet, Mid(vpNota("MensagemErro").ToString, 22, 66))
            Assert.Contains("EMITIDA EM CONTINGÊNCIA", Assert.Single(Impressos(vpControle)))
            Assert.Equal(1, Spool(vpCaixa))

            ' SEFAZ back: the same signed note is sent and authorised.
            vpSefaz.Ligar()
            Dim vpXml = vpNota("Xml").ToString
            Transmitir(vpControle)
            vpNota = Nota(vpControle)
            Assert.Equal(3, CInt(vpNota("Status")))
            ' The note is sent as it was signed offline; the stored XML must not change.
            Assert.Equal(vpXml, vpNota("Xml").ToString)
        End Using
    End Sub

    <Fact>
    Public Sub ContingenciaLigadaNaTelaEmiteTpEmis9EDuasVias()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpTela As New CaldaRio.frmNFCeContingencia
            vpTela.Show()
            vpTela.txtJustificativa.Text = "SEFAZ fora do ar"
            vpTela.cmdAtivar.PerformClick()
            Assert.True(CaldaRio.PDV.glEmContingencia)
            Dim vpControle = Fechar(vpCaixa)

            Dim vpNota = Nota(vpControle)
            ' Status 0 and tpEmis 9 are compared as one string, so either value being wrong fails
            ' the test.
            Assert.Equal("0 9", vpNota("Status") & " " & vpNota("tpEmis"))
            Dim vpXml = Xml(vpControle)
            Assert.Equal("9 SEFAZ fora do ar", Valor(vpXml, "//n:ide/n:tpEmis") & " " & Valor(vpXml, "//n:ide/n:xJust"))
            ' The 35th character of the access key carries the same emission type, 9, as tpEmis.
            Assert.Equal("9", Mid(vpNota("Chave").ToString, 35, 1))
            ' Offline QR code: key|2|tpAmb|day|vNF|digVal in hex|token|hash.
            Dim vpDigVal = Valor(vpXml, "//*[local-name()='DigestValue']")
            Dim vpQR = vpNota("QRCodeLink").ToString.Split("|"c)
            ' The first field (link and key) is skipped. 33.39 is 24,90 + 8,49, and the digest is
            ' the hex of its ASCII bytes.
            Assert.Equal(New String() {"2", "2", Now.ToString("dd"), "33.39", BitConverter.ToString(Text.Encoding.ASCII.GetBytes(vpDigVal)).Replace("-", ""), "1"}, vpQR.Skip(1).Take(6).ToArray())
            ' In contingency the receipt is stored twice: the customer's copy and the
            ' establishment's copy, in that order.
            Assert.Equal({"CUPOM", "CUPOM ESTABELECIMENTO"}, Impressos(vpControle).Select(Function(i) i.Split(":"c)(0)).ToArray())
            Assert.Contains("VIA ESTABELECIMENTO", Impressos(vpControle)(1))
            Assert.Contains("Pendente de autorização", Impressos(vpControle)(1))

            vpTela.txtJustificativa.Text = ""
            vpTela.cmdDesativar.PerformClick()
            Assert.False(CaldaRio.PDV.glEmContingencia)
            ' Once contingency is off, the Desativar button is disabled.
            Assert.False(vpTela.cmdDesativar.Enabled)
            vpTela.Close()
            Transmitir(vpControle)
            Assert.Equal(3, CInt(Nota(vpControle)("Status")))
            ' Printed again once authorised (N, Imprimir): the protocol, no longer pending.
            Assert.True(New CaldaRio.NFCe().MontaImpressaoCupom(vpControle))
            Assert.Contains("Protocolo de autorização", Impressos(vpControle)(0))
            Assert.DoesNotContain("Pendente de autorização", Impressos(vpControle)(0))
        End Using
    End Sub

    <Fact>
    Public Sub TeclaIReimprimeANotaEscolhida()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Fechar(vpCaixa)
            Dim vpTela As New CaldaRio.frmImprimirCupom With {.pbSomenteComDocumento = False}
            vpTela.Show()
            ' The first grid row is note 1, authorised, with the sale's total shown in Brazilian
            ' format.
            Assert.Equal("1 Autorizada 33,39", vpTela.grd.Rows(0).Cells("Nota").Value & " " & vpTela.grd.Rows(0).Cells("Situacao").Value & " " & vpTela.grd.Rows(0).Cells("Valor").Value)

            vpTela.cmdImprimir.PerformClick()

            ' The count rises from 1 (the PDF from closing the sale) to 2. The reprint adds a
            ' spool file but no new Impressao row.
            Assert.Equal(2, Spool(vpCaixa))
            Assert.Single(Impressos(vpControle))
            vpTela.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ComprovantesDoFiscal()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Fechar(vpCaixa)
            Dim vpFiscal = CaldaRio.Basico.glFiscal

            ' A card slip of the sale kept for the receipt's reprint, then one printed at once.
            Assert.True(vpFiscal.ecf_ImprimirTexto("VIA CLIENTE" & vbLf & "APROVADO", vpControle, 0, True, False, "", "TEF", True, "COMPROVANTE TEF", False))
            Assert.Equal(1, Spool(vpCaixa))
            Assert.True(vpFiscal.ecf_ImprimirTexto("VIA ESTABELECIMENTO", vpControle, 0, True, False, "", "TEF", False, "COMPROVANTE TEF", False))
            Assert.Equal(2, Spool(vpCaixa))
            Assert.Equal({"CUPOM", "TEF", "TEF"}, Impressos(vpControle).Select(Function(i) i.Split(":"c)(0)).ToArray())
            Assert.Contains("COMPROVANTE TEF", Impressos(vpControle)(1))

            ' Printing the stored slips adds two PDFs, taking the count from 2 to 4.
            vpFiscal.ecf_ImprimirComprovantes(vpControle, False, False)
            Assert.Equal(4, Spool(vpCaixa))
            ' With one copy set for cash movements, the withdrawal slip and the gift slip add one
            ' PDF each, taking the count from 4 to 6.
            CaldaRio.PDV.glSuprimentoSangriaVias = 1
            Assert.True(vpFiscal.ecf_Numerario(2, "150,00", "RECOLHIMENTO", "", False))
            vpFiscal.ecf_ImprimirComprovantePresente(vpControle)
            Assert.Equal(6, Spool(vpCaixa))
        End Using
    End Sub

    <Fact>
    Public Sub ValeTrocoDaRetaguarda()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            ' The change voucher the settlement screen has just written on the back office.
            Dim vpGuid = Guid.NewGuid.ToString
            ' The voucher is written to the back office's GERAL base, keyed by the note's Guid,
            ' which ecf_MontarValeTroco then looks up.
            Assert.True(CaldaRio.Service.ExecuteService("INSERT INTO ValeTroco (NumVale, Data, Valor, GuidNotaEmissao) VALUES (100146200031455, '2026/12/15 00:00:00.000', 12.5, '" & vpGuid & "')", "GERAL", Guid.NewGuid, False, True))
            ' The voucher text uses vbLf line breaks, the value in Brazilian format and the issue
            ' date as dd/MM/yyyy.
            Assert.Equal("VALE TROCO Nº 100146200031455" & vbLf & "Valor: R$ 12,50" & vbLf & "Emitido em 15/12/2026" & vbLf & "Válido para compras nesta loja." & vbLf, CaldaRio.Basico.glFiscal.ecf_MontarValeTroco(vpGuid))
        End Using
    End Sub

    <Fact>
    Public Sub XmlComTotaisEImpostosDaVenda()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            ' The rice is sold once and the second product twice: 24,90 + 8,49 + 8,49 = 41,88,
            ' paid with 30,00 and no change.
            Dim vpControle = Vender(vpCaixa, 1, 30D, 0D, "7891000100103", "7891000200209", "7891000200209")
            ' The sale's discount as the payment screen spreads it on the items.
            Executar("UPDATE MovimentoItem SET ValorDescontoRateio = 3.39 WHERE ItemControle = @p0 AND Item = 1", vpControle)
            Assert.True(New CaldaRio.NFCe().FecharCupom(vpControle, False))

            Assert.Equal(3, CInt(Nota(vpControle)("Status")))
            Dim vpXml = Xml(vpControle)
            Assert.Equal("24.90 8.49 8.49", Valor(vpXml, "//n:det/n:prod/n:vProd"))
            Assert.Equal("3.39", Valor(vpXml, "//n:det/n:prod/n:vDesc"))
            ' Gross 41,88 less the 3,39 discount on item 1 gives the 38,49 note total.
            Assert.Equal("41.88 3.39 38.49", Valor(vpXml, "//n:ICMSTot/n:vProd") & " " & Valor(vpXml, "//n:ICMSTot/n:vDesc") & " " & Valor(vpXml, "//n:ICMSTot/n:vNF"))
            Assert.Equal("102 102 102", Valor(vpXml, "//n:ICMSSN102/n:CSOSN"))
            ' PIS 0,65% and COFINS 3% of each item's net value; IBPT 16,2% of the rice only.
            Assert.Equal("0.14 0.06 0.06 | 0.65 0.25 0.25", Valor(vpXml, "//n:PISAliq/n:vPIS") & " | " & Valor(vpXml, "//n:COFINSAliq/n:vCOFINS"))
            ' PIS 0,14 + 0,06 + 0,06 = 0,26 and COFINS 0,65 + 0,25 + 0,25 = 1,15. For the rice,
            ' 24,90 − 3,39 = 21,51, and 21,51 × 16,2% = 3,48 for vTotTrib.
            Assert.Equal("0.26 1.15 3.48", Valor(vpXml, "//n:ICMSTot/n:vPIS") & " " & Valor(vpXml, "//n:ICMSTot/n:vCOFINS") & " " & Valor(vpXml, "//n:ICMSTot/n:vTotTrib"))
            Assert.Equal("01 30.00", Valor(vpXml, "//n:detPag/n:tPag") & " " & Valor(vpXml, "//n:detPag/n:vPag"))
        End Using
    End Sub

    <Fact>
    Public Sub XmlDoRegimeNormalComICMS()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            ' Regime 3 is set on the geral base's Filial, so the note is built under the normal
            ' regime.
            Using vpCmd As New SQLiteCommand("UPDATE Filial SET CodigoRegimeTributario = 3", dbGeralLite.NetConnection)
                vpCmd.ExecuteNonQuery()
            End Using
            ' Re-reads gltblFilial so the program sees the new regime before the sale is closed.
            CaldaRio.PDV.gltblFilial.Requery()
            Dim vpControle = Vender(vpCaixa, 1, 33.39D, 0D, "7891000100103", "7891000200209")
            ' The first item as a rate with a reduced base would leave it: 18% in full, 12% in effect.
            Executar("UPDATE MovimentoItem SET TributacaoICMS = '20', AliqIcmRed = 12 WHERE ItemControle = @p0 AND Item = 1", vpControle)
            Assert.True(New CaldaRio.NFCe().FecharCupom(vpControle, False))

            Assert.Equal(3, CInt(Nota(vpControle)("Status")))
            Dim vpXml = Xml(vpControle)
            Assert.Equal("3", Valor(vpXml, "//n:emit/n:CRT"))
            ' 12 of 18 leaves a reduction of 1 − 12/18 = 33,3333%. The base is 24,90 × 2/3 =
            ' 16,60, and 18% of that is 2,988, rounded to 2,99.
            Assert.Equal("33.3333 16.60 18.00 2.99", Valor(vpXml, "//n:ICMS20/n:pRedBC") & " " & Valor(vpXml, "//n:ICMS20/n:vBC") & " " & Valor(vpXml, "//n:ICMS20/n:pICMS") & " " & Valor(vpXml, "//n:ICMS20/n:vICMS"))
            ' The seed's rate 1 on the second: CST 00 at 18% of its value.
            Assert.Equal("00 8.49 1.53", Valor(vpXml, "//n:ICMS00/n:CST") & " " & Valor(vpXml, "//n:ICMS00/n:vBC") & " " & Valor(vpXml, "//n:ICMS00/n:vICMS"))
            ' Bases 16,60 + 8,49 = 25,09; ICMS 2,99 + 1,53 = 4,52 (8,49 × 18% = 1,5282).
            Assert.Equal("25.09 4.52", Valor(vpXml, "//n:ICMSTot/n:vBC") & " " & Valor(vpXml, "//n:ICMSTot/n:vICMS"))
        End Using
    End Sub

    <Fact>
    Public Sub DigitoDaChaveModulo11()
        ' The four keys differ only in the last digit of the note number, whose modulo-11 weight
        ' is 3. The first key's weighted sum is 484, remainder 0, so its digit is 0. The others
        ' add 3, 9 and 12: remainder 3 gives 8, remainder 9 gives 2, and remainder 1 gives 10,
        ' which becomes 0.
        Assert.Equal(0, CaldaRio.NFCeGera.DigitoChave("3526121122233300018165001000000001112345678"))
        Assert.Equal(8, CaldaRio.NFCeGera.DigitoChave("3526121122233300018165001000000002112345678"))
        Assert.Equal(2, CaldaRio.NFCeGera.DigitoChave("3526121122233300018165001000000004112345678"))
        Assert.Equal(0, CaldaRio.NFCeGera.DigitoChave("3526121122233300018165001000000005112345678"))
    End Sub

    <Fact>
    Public Sub NotaAlteradaDepoisDeAssinadaERecusadaEGeradaDeNovo()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            ' Stored while SEFAZ was away, then changed before it is sent.
            vpSefaz.Desligar()
            Dim vpControle = Fechar(vpCaixa)
            vpSefaz.Ligar()
            ' Lowering the stored vProd after signing leaves the signature no longer matching the
            ' XML content.
            Executar("UPDATE NFE SET Xml = replace(Xml, '<vProd>24.90</vProd>', '<vProd>2.49</vProd>') WHERE Controle = @p0", vpControle)
            Transmitir(vpControle)
            Dim vpNota = Nota(vpControle)
            ' The altered note ends with Status 2 and SEFAZ's 297 rejection text in MensagemErro.
            Assert.Equal("2 297 - Rejeição: Assinatura difere do calculado", vpNota("Status") & " " & vpNota("MensagemErro"))

            ' A rejected note is made and signed again.
            Transmitir(vpControle)
            Assert.Equal(3, CInt(Nota(vpControle)("Status")))
        End Using
    End Sub

    <Fact>
    Public Sub NumeroJaUsadoERecusadoERespostaPerdidaVemDaConsulta()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpPrimeira = Fechar(vpCaixa)
            ' The answer was lost: sent again, SEFAZ says duplicate and its record gives the protocol.
            Dim vpProtocolo = Nota(vpPrimeira)("Protocolo")
            ' Status 8 and a zero protocol make the authorised note look unsent, as if SEFAZ's
            ' answer had been lost.
            Executar("UPDATE MovimentoNFE SET Status = 8, Protocolo = 0 WHERE Controle = @p0", vpPrimeira)
            Transmitir(vpPrimeira)
            Assert.Equal("3 " & vpProtocolo, Nota(vpPrimeira)("Status") & " " & Nota(vpPrimeira)("Protocolo"))

            Dim vpSegunda = Vender(vpCaixa, 1, 24.9D, 0D, "7891000100103")
            ' The second sale is given the first sale's number and series, so its new key collides
            ' with an authorised note.
            Executar("UPDATE Movimento SET Nota = 1, Serie = '1' WHERE Controle = @p0", vpSegunda)
            ' Re-reads glTblMovimento so it carries the edited number and series before
            ' FecharCupom runs.
            CaldaRio.PDV.glTblMovimento.Requery()
            Assert.True(New CaldaRio.NFCe().FecharCupom(vpSegunda, False))
            Dim vpNota = Nota(vpSegunda)
            Assert.Equal(2, CInt(vpNota("Status")))
            Assert.StartsWith("539 - Rejeição: Duplicidade de NF-e com diferença na Chave de Acesso", vpNota("MensagemErro").ToString)
        End Using
    End Sub

    <Fact>
    Public Sub CancelamentoDaNotaAutorizadaNaSefaz()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Fechar(vpCaixa)

            Call New CaldaRio.NFCeGera().CancelarNFCe(vpControle, 3, dbCupomLite, dbGeralLite)

            Dim vpNota = Nota(vpControle)
            Assert.Equal(3, CInt(vpNota("StatusCancelar")))
            ' The cancellation protocol is issued after the authorisation, so it must be the
            ' larger number.
            Assert.True(CDbl(vpNota("ProtocoloCancelar")) > CDbl(vpNota("Protocolo")))
        End Using
    End Sub

End Class
