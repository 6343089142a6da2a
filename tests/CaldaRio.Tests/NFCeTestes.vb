Imports System.Data.SQLite
Imports System.Xml
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' A finished sale becomes an NFC-e: items typed at the sale screen, the payment rows the payment
''' screen writes, then NFCe.FecharCupom, with the SEFAZ stand-in answering.
''' </summary>
Public Class NFCeTestes

    ''' <summary>The items by barcode and one payment row (condition, value, change); returns the sale's Controle.</summary>
    Private Function Vender(ByVal byCaixa As Caixa, ByVal byPagamento As Integer, ByVal byValor As Decimal, ByVal byTroco As Decimal, ParamArray byBarras() As String) As String
        Dim vpTela = byCaixa.Tela()
        For Each vpBarra In byBarras
            vpTela.txtCodigo.Text = vpBarra
            vpTela.AdicionarItem()
        Next
        Dim vpControle = CaldaRio.PDV.glTblMovimento("Controle").ToString
        Executar("INSERT INTO MovimentoCondicaoPgto (Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, DataAlt, OperadorAlt)" &
                 " VALUES (@p0, @p1, @p2, @p3, 0, 0, @p4, '2026/01/01 00:00:00.000', 1)", Guid.NewGuid.ToString, vpControle, byPagamento, byValor, byTroco)
        Return vpControle
    End Function

    Private Sub Executar(ByVal bySql As String, ParamArray byValores() As Object)
        Using vpCmd As New SQLiteCommand(bySql, dbCupomLite.NetConnection)
            For i = 0 To byValores.Length - 1
                vpCmd.Parameters.AddWithValue("@p" & i, byValores(i))
            Next
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Nota(ByVal byControle As String) As RecordsetSQLite
        Dim vpRs As New RecordsetSQLite
        vpRs.Open("SELECT MovimentoNFE.*, NFE.Xml, NFE.retConsReciNFe FROM MovimentoNFE LEFT JOIN NFE ON NFE.Controle = MovimentoNFE.Controle WHERE MovimentoNFE.Controle = '" & byControle & "'", dbCupomLite, True, 0, 10, 0)
        Return vpRs
    End Function

    Private Function Impressos(ByVal byControle As String) As List(Of String)
        Dim vpRs As New RecordsetSQLite
        vpRs.Open("SELECT ConteudoTipo || ':' || Conteudo AS C FROM Impressao WHERE ControleNota = '" & byControle & "' ORDER BY Sequencia", dbCupomLite, True, 0, 10, 0)
        Dim vpLista As New List(Of String)
        Do While Not vpRs.EOF
            Dim vpPartes = vpRs("C").ToString.Split(":"c)
            vpLista.Add(vpPartes(0) & ":" & Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(vpPartes(1))))
            vpRs.MoveNext()
        Loop
        Return vpLista
    End Function

    <Fact>
    Public Sub VendaFechadaEAutorizadaEImpressa()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Vender(vpCaixa, 1, 40D, 6.61D, "7891000100103", "7891000200209")

            Assert.True(New CaldaRio.NFCe().FecharCupom(vpControle, False))

            Dim vpNota = Nota(vpControle)
            Assert.Equal(3, CInt(vpNota("Status")))
            Assert.Matches("^35\d{4}11222333000181650010{8}11\d{9}$", vpNota("Chave").ToString)
            Assert.True(CDbl(vpNota("Protocolo")) > 0)
            Assert.Contains("?p=" & vpNota("Chave").ToString & "|2|2|1|", vpNota("QRCodeLink").ToString)
            Dim vpCupom = Assert.Single(Impressos(vpControle))
            Assert.StartsWith("CUPOM:", vpCupom)
            Assert.Contains("Protocolo de autorização: " & CDbl(vpNota("Protocolo")).ToString("0"), vpCupom)
            Assert.Contains("Troco R$                                    6,61", vpCupom)
            Dim vpPDF = Assert.Single(Directory.GetFiles(Path.Combine(vpCaixa.Pasta.Pasta, "spool"), "*.pdf"))
            Assert.StartsWith("%PDF", File.ReadAllText(vpPDF))
        End Using
    End Sub

End Class
