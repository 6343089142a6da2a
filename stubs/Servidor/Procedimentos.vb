' Parte do substituto do serviço central da retaguarda: os procedimentos armazenados que o extrato do cliente,
' a liquidação, os contatos, a fidelização, o boleto e a aferição das bombas chamam (RetornaIDTerminal, Exclusao,
' FidelizacaoCriarPontos, AcumulaCaldaRioMovimento, CobrancaGerar, LMCCriaMovimento), e os lotes T-SQL da NF-e da
' retaguarda (F9 no pagamento: o pedido com CriaPedido, CriaPedidoItens, CriaPedidoFim; a NF-e com
' ImprimirCupomVerificar, ImprimirCupomGerar, BuscaCodigoStatusTipo, GravaHistoricoPedido), rodados aqui sobre as
' bases SQLite.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Module Procedimentos

    Private Const Opcoes As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant

    ' DECLARE @x FLOAT  EXEC RetornaIDTerminal n, @x OUTPUT  SELECT @x AS Nome
    Private ReadOnly LoteRetornaID As New Regex("^\s*DECLARE\s+@(\w+)\s+\w+\s+EXEC\s+(?:\w+\.\.)?RetornaIDTerminal\s+(-?\d+)\s*,\s*@\1\s+OUTPUT\s+SELECT\s+@\1\s+AS\s+(\w+)\s*;?\s*$", Opcoes)
    ' EXEC Exclusao 'BASE', 'Tabela', ' where ...', n
    Private ReadOnly LoteExclusao As New Regex("^\s*EXEC\s+(?:\w+\.\.)?Exclusao\s+'(\w+)'\s*,\s*'(\w+)'\s*,\s*'((?:[^']|'')*)'\s*,\s*-?\d+\s*;?\s*$", Opcoes)

    ' EXEC GERAL.DBO.AcumulaCaldaRioMovimento 'controle'
    Private ReadOnly LoteAcumula As New Regex("^\s*EXEC\s+(?:\w+\.\w*\.)?AcumulaCaldaRioMovimento\s+('(?:[^']|'')*')\s*;?\s*$", Opcoes)
    ' exec GERAL..LMCCriaMovimento 'yyyy/MM/dd'
    Private ReadOnly LoteLMC As New Regex("^\s*EXEC\s+(?:\w+\.\w*\.)?LMCCriaMovimento\s+'(\d{4}/\d{2}/\d{2})'\s*;?\s*$", Opcoes)
    ' EXEC CobrancaGerar titulo, 0, 0, '', TipoImpressaoBoleto
    Private ReadOnly LoteCobranca As New Regex("^\s*EXEC\s+(?:\w+\.\w*\.)?CobrancaGerar\s+(\d+)\s*,[^,]*,[^,]*,[^,]*,\s*(\d+)\s*;?\s*$", Opcoes)

    ''' <summary>
    ''' AcumulaCaldaRioMovimento: a venda que o terminal subiu para a CUPOMSMART vira, uma vez só, o título a receber do
    ''' cliente (CRP0001 Titulo, ControleNotaGuid = a venda) com uma parcela por parcela da venda, do tipo de conta da
    ''' condição, e ganha o seu ControleEstoque. Nothing se o SQL não é esse lote.
    ''' </summary>
    Public Function AcumulaCaldaRioMovimento(ByVal bySql As String) As String
        Dim m = LoteAcumula.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Dim c = m.Groups(1).Value
        Return "INSERT INTO CRP0001..Titulo (Controle, Titulo, Forcli, RecPag, Filial, Serie, ControleNotaGuid, DataAlt, OperadorAlt)" &
               " SELECT (SELECT MAX(Controle) FROM CRP0001..Titulo) + 1, (SELECT MAX(Titulo) FROM CRP0001..Titulo) + 1, Forcli, 0, Filial, 'PDV', Controle, GETDATE(), Operador" &
               " FROM CUPOMSMART..Movimento AS m WHERE Controle = " & c & " AND EXISTS (SELECT 1 FROM CUPOMSMART..MovimentoParcelas WHERE ItemControle = m.Controle)" &
               " AND NOT EXISTS (SELECT 1 FROM CRP0001..Titulo WHERE ControleNotaGuid = m.Controle);" &
               " INSERT INTO CRP0001..TituloParcelas (Controle, ControleTitulo, Parcela, Tipo, Valor, Data, DataVcto, Situacao, Terminal, FilialOrigem, DataAlt)" &
               " SELECT (SELECT MAX(Controle) FROM CRP0001..TituloParcelas) + ROW_NUMBER() OVER (ORDER BY p.DataVcto, p.Parcela), t.Controle, p.Parcela, c.TipoContas, p.Valor, m.Data, p.DataVcto, 1, m.Terminal, m.Filial, GETDATE()" &
               " FROM CUPOMSMART..MovimentoParcelas AS p INNER JOIN CUPOMSMART..Movimento AS m ON m.Controle = p.ItemControle" &
               " INNER JOIN CRP0001..Titulo AS t ON t.ControleNotaGuid = m.Controle INNER JOIN GERAL..CondicoesPgto AS c ON c.Codigo = p.CondicaoPgto" &
               " WHERE m.Controle = " & c & " AND NOT EXISTS (SELECT 1 FROM CRP0001..TituloParcelas WHERE ControleTitulo = t.Controle);" &
               " UPDATE CUPOMSMART..Movimento SET ControleEstoque = (SELECT MAX(IFNULL(ControleEstoque, 0)) + 1 FROM CUPOMSMART..Movimento)" &
               " WHERE Controle = " & c & " AND IFNULL(ControleEstoque, 0) = 0"
    End Function

    ''' <summary>
    ''' LMCCriaMovimento: o livro de combustíveis do dia (LMC0001 LMCMovimento), uma linha por bico que ainda não tem a
    ''' sua na data, com o combustível do tanque do bico, à meia-noite e sem aferições. Nothing se o SQL não é esse lote.
    ''' </summary>
    Public Function LMCCriaMovimento(ByVal bySql As String) As String
        Dim m = LoteLMC.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Return "INSERT INTO LMC0001..LMCMovimento (Controle, Combustivel, Tanque, Bico, Data, Afericoes)" &
               " SELECT IFNULL((SELECT MAX(Controle) FROM LMC0001..LMCMovimento), 0) + ROW_NUMBER() OVER (ORDER BY b.Bico), c.Codigo, b.Tanque, b.Bico, '" & m.Groups(1).Value & " 00:00:00.000', 0" &
               " FROM LMC0001..LMCBico AS b INNER JOIN LMC0001..LMCCombustivel AS c ON c.Codigo = b.Tanque" &
               " WHERE NOT EXISTS (SELECT 1 FROM LMC0001..LMCMovimento AS l WHERE l.Bico = b.Bico AND l.Data = '" & m.Groups(1).Value & "')"
    End Function

    ''' <summary>
    ''' CobrancaGerar: o boleto do título, uma página por parcela de tipo que imprime boleto (cedente a filial, sacado o
    ''' cliente, vencimento, valor e o código de barras de 44 dígitos em intercalado 2 de 5). Uma linha (Codigo = o número
    ''' do título, PDFStatus 2 gerado): tipo de impressão 0 ou 1 o PDF em Arquivo (texto de código de página 1252, como o
    ''' varchar da retaguarda); 2 o texto da impressora não fiscal num arquivo da pasta de dados, em CaminhoArquivoNaoFiscal.
    ''' Nothing se o SQL não é esse lote.
    ''' </summary>
    Public Function CobrancaGerar(ByVal bySql As String, ByVal byConexao As SQLiteConnection, ByVal byPasta As String) As DataTable
        Dim m = LoteCobranca.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Dim vParcelas As New DataTable
        Using vAdaptador As New SQLiteDataAdapter("SELECT t.Titulo, p.Parcela, p.Controle AS NossoNumero, p.Valor, replace(substr(p.DataVcto, 1, 10), '/', '-') AS DataVcto, f.RazaoSocial, f.Documento, c.Nome, c.Documento AS DocumentoSacado" &
                                                  " FROM CRP0001.Titulo AS t INNER JOIN CRP0001.TituloParcelas AS p ON p.ControleTitulo = t.Controle" &
                                                  " INNER JOIN CRP0001.TipoContas AS k ON k.Codigo = p.Tipo INNER JOIN CRP0001.Filial AS f ON f.Codigo = t.Filial" &
                                                  " INNER JOIN Forcli AS c ON c.Codigo = t.Forcli WHERE t.Controle = @Titulo AND k.ImprimeBoleto = 1 ORDER BY p.Parcela", byConexao)
            vAdaptador.SelectCommand.Parameters.AddWithValue("@Titulo", CLng(m.Groups(1).Value))
            vAdaptador.Fill(vParcelas)
        End Using
        Dim vResposta As New DataTable("GerandoBoleto")
        vResposta.Columns.Add("Codigo", GetType(Long))
        vResposta.Columns.Add("PDFStatus", GetType(Integer))
        vResposta.Columns.Add("Arquivo", GetType(String))
        vResposta.Columns.Add("CaminhoArquivoNaoFiscal", GetType(String))
        If vParcelas.Rows.Count = 0 Then Return vResposta
        Dim vTexto As New Text.StringBuilder
        Dim vPdf As New IO.MemoryStream
        Dim vDoc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        Dim vEscritor = iTextSharp.text.pdf.PdfWriter.GetInstance(vDoc, vPdf)
        vDoc.Open()
        For Each p As DataRow In vParcelas.Rows
            Dim vVcto = CDate(p("DataVcto")), vValor = CDec(p("Valor"))
            ' Banco (000 sem convênio), moeda 9, DV, fator de vencimento (de 1000 a 9999, recomeçando), valor e o campo livre.
            Dim vBarra = "0009" & ((vVcto - #10/7/1997#).Days - 1000) Mod 9000 + 1000 & Format(vValor * 100, "0000000000") & Format(CLng(p("NossoNumero")), "0000000000000000000000000")
            vBarra = vBarra.Insert(4, Modulo11(vBarra))
            Dim vLinhas As String() = {"BOLETO - PARCELA " & p("Parcela") & " DO TÍTULO " & p("Titulo"), "Cedente: " & p("RazaoSocial") & " - CNPJ " & p("Documento"),
                           "Sacado: " & p("Nome") & " - " & p("DocumentoSacado"), "Nosso número: " & p("NossoNumero") & "   Documento: " & p("Titulo") & "/" & p("Parcela"),
                           "Vencimento: " & vVcto.ToString("dd/MM/yyyy") & "   Valor: R$ " & vValor.ToString("#,##0.00", Globalization.CultureInfo.GetCultureInfo("pt-BR")), vBarra}
            vDoc.NewPage()
            For Each vLinha In vLinhas
                vDoc.Add(New iTextSharp.text.Paragraph(vLinha))
                vTexto.AppendLine(vLinha)
            Next
            Dim vBarras As New iTextSharp.text.pdf.BarcodeInter25 With {.Code = vBarra, .Font = Nothing, .BarHeight = 40}
            vDoc.Add(vBarras.CreateImageWithBarcode(vEscritor.DirectContent, Nothing, Nothing))
        Next
        vDoc.Close()
        Dim vCodigo = CLng(vParcelas.Rows(0)("Titulo"))
        If m.Groups(2).Value = "2" Then
            Dim vArquivo = IO.Path.Combine(byPasta, "Boleto", "Boleto" & vCodigo & ".txt")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(vArquivo))
            IO.File.WriteAllText(vArquivo, vTexto.ToString, Text.Encoding.GetEncoding(860))
            vResposta.Rows.Add(vCodigo, 2, DBNull.Value, "C:\Boleto\Boleto" & vCodigo & ".txt")
        Else
            vResposta.Rows.Add(vCodigo, 2, Text.Encoding.GetEncoding(1252).GetString(vPdf.ToArray), DBNull.Value)
        End If
        Return vResposta
    End Function

    ''' <summary>O dígito do código de barras: módulo 11 com pesos 2 a 9 da direita para a esquerda; 0, 10 e 11 dão 1.</summary>
    Private Function Modulo11(ByVal byNumero As String) As String
        Dim vSoma = byNumero.Reverse.Select(Function(d, i) Val(d) * (2 + i Mod 8)).Sum
        Dim vDigito = 11 - vSoma Mod 11
        Return If(vDigito = 0 OrElse vDigito >= 10, "1", CStr(vDigito))
    End Function

    ''' <summary>
    ''' RetornaIDTerminal: o próximo número da sequência do terminal pedido (-1 = a sequência geral), guardada em
    ''' GERAL.SequenciaTerminal; devolve a consulta "SELECT n AS Nome" que o lote pede, ou Nothing se o SQL não é esse lote.
    ''' </summary>
    Public Function RetornaIDTerminal(ByVal bySql As String, ByVal byConexao As SQLiteConnection, ByVal byBase As String) As String
        Dim m = LoteRetornaID.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Return "SELECT " & ProximoID(byConexao, byBase, CLng(m.Groups(2).Value)) & " AS " & m.Groups(3).Value
    End Function

    Private Function ProximoID(ByVal byConexao As SQLiteConnection, ByVal byBase As String, ByVal byTerminal As Object) As Long
        Return Convert.ToInt64(Rodar(byConexao, byBase, "INSERT OR IGNORE INTO GERAL..SequenciaTerminal (Terminal, Ultimo) VALUES (@p0, 0); " &
                                     "UPDATE GERAL..SequenciaTerminal SET Ultimo = Ultimo + 1 WHERE Terminal = @p0; SELECT Ultimo FROM GERAL..SequenciaTerminal WHERE Terminal = @p0", byTerminal))
    End Function

    ' DECLARE ... SET @mInsert = @mInsert + '...' ... EXEC DIVERSOS..FidelizacaoCriarPontos 0, @mInsert, @mInsertCondPgto, @p OUTPUT, @s OUTPUT
    ' SELECT @p Nome, @s Nome
    Private ReadOnly LoteFidelizacao As New Regex("\bEXEC\s+(?:\w+\.\.)?FidelizacaoCriarPontos\s+\d+\s*,\s*@(\w+)\s*,\s*@(\w+)\s*,\s*@(\w+)\s+OUTPUT\s*,\s*@(\w+)\s+OUTPUT\s+SELECT\s+@\3\s+(?:AS\s+)?(\w+)\s*,\s*@\4\s+(?:AS\s+)?(\w+)\s*;?\s*$", Opcoes)
    Private ReadOnly Acrescimo As New Regex("\bSET\s+@(\w+)\s*=\s*@\1\s*\+\s*'((?:[^']|'')*)'", Opcoes)

    ''' <summary>
    ''' FidelizacaoCriarPontos: roda os INSERT que o lote junta em @mInsert (#TempFidelizacao: os itens da venda, ou a
    ''' operação 'E' de uma venda desfeita) e @mInsertCondPgto (#TempFidelizacaoCP). Numa inclusão, os itens fora de
    ''' promoção dão DIVERSOS..FidelizacaoConfig.Pontos a cada Valor inteiro do seu total, gravados em
    ''' DIVERSOS..FidelizacaoPontos pela venda (GuidOrigem); a exclusão apaga os pontos da venda. Devolve os pontos da
    ''' compra e o saldo do cliente; Nothing se o SQL não é esse lote.
    ''' </summary>
    Public Function FidelizacaoCriarPontos(ByVal bySql As String, ByVal byConexao As SQLiteConnection, ByVal byBase As String) As String
        Dim m = LoteFidelizacao.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Dim vBase = TSQL.Esquema("DIVERSOS", byBase)
        Using vTransacao = byConexao.BeginTransaction(), vComando As New SQLiteCommand("CREATE TEMP TABLE TempFidelizacao (Forcli INT, Produto INT, Quantidade FLOAT, Totalitem FLOAT, Nota INT, Promocao INT, Operacao TEXT, GuidOrigem TEXT); " &
                                                                                    "CREATE TEMP TABLE TempFidelizacaoCP (CondPgto INT, ValorPago FLOAT)", byConexao, vTransacao)
            vComando.ExecuteNonQuery()
            For Each vSet As Match In Acrescimo.Matches(bySql)
                If vSet.Groups(1).Value = m.Groups(1).Value OrElse vSet.Groups(1).Value = m.Groups(2).Value Then
                    vComando.CommandText = vSet.Groups(2).Value.Replace("''", "'").Replace("#", "temp.")
                    vComando.ExecuteNonQuery()
                End If
            Next
            vComando.CommandText = "UPDATE temp.TempFidelizacao SET Forcli = (SELECT Forcli FROM " & vBase & ".FidelizacaoPontos AS p WHERE p.GuidOrigem = TempFidelizacao.GuidOrigem) WHERE Forcli IS NULL; " &
                "DELETE FROM " & vBase & ".FidelizacaoPontos WHERE GuidOrigem IN (SELECT GuidOrigem FROM temp.TempFidelizacao); " &
                "INSERT INTO " & vBase & ".FidelizacaoPontos (Forcli, GuidOrigem, Nota, Pontos, Data) SELECT t.Forcli, t.GuidOrigem, MAX(t.Nota), " &
                "CAST(SUM(CASE WHEN t.Promocao = 0 THEN t.Totalitem ELSE 0 END) / c.Valor AS INTEGER) * c.Pontos, strftime('%Y/%m/%d %H:%M:%f', 'now', 'localtime') " &
                "FROM temp.TempFidelizacao AS t, (SELECT Pontos, Valor FROM " & vBase & ".FidelizacaoConfig WHERE Pontos > 0 AND Valor > 0 LIMIT 1) AS c WHERE t.Operacao = 'I' GROUP BY t.Forcli, t.GuidOrigem; " &
                "SELECT IFNULL(SUM(Pontos), 0) FROM " & vBase & ".FidelizacaoPontos WHERE GuidOrigem IN (SELECT GuidOrigem FROM temp.TempFidelizacao WHERE Operacao = 'I'); " &
                "SELECT IFNULL(SUM(Pontos), 0) FROM " & vBase & ".FidelizacaoPontos WHERE Forcli IN (SELECT Forcli FROM temp.TempFidelizacao); " &
                "DROP TABLE temp.TempFidelizacao; DROP TABLE temp.TempFidelizacaoCP"
            Dim vValores As New List(Of Object)
            Using vLeitor = vComando.ExecuteReader()
                Do
                    While vLeitor.Read() : vValores.Add(vLeitor.GetValue(0)) : End While
                Loop While vLeitor.NextResult()
            End Using
            vTransacao.Commit()
            Return "SELECT " & Convert.ToDecimal(vValores(0)).ToString(CultureInfo.InvariantCulture) & " AS " & m.Groups(5).Value & ", " &
                   Convert.ToDecimal(vValores(1)).ToString(CultureInfo.InvariantCulture) & " AS " & m.Groups(6).Value
        End Using
    End Function

    ''' <summary>Exclusao 'BASE', 'Tabela', 'where', n: o DELETE da tabela da base com o where recebido (Nothing se o SQL não é esse lote).</summary>
    Public Function Exclusao(ByVal bySql As String) As String
        Dim m = LoteExclusao.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Return "DELETE FROM " & m.Groups(1).Value & ".dbo." & m.Groups(2).Value & " " & m.Groups(3).Value.Replace("''", "'")
    End Function

    ' Os procedimentos dos lotes: cada um recebe os valores dos argumentos (os OUTPUT com o valor da variável) e põe
    ' nas posições OUTPUT o que devolve.
    Private ReadOnly Procedimento As New Dictionary(Of String, Action(Of SQLiteConnection, String, Object()))(StringComparer.OrdinalIgnoreCase) From {
        {"RetornaIDTerminal", Sub(c, b, a) a(1) = ProximoID(c, b, a(0))},
        {"Exclusao", Sub(c, b, a) Rodar(c, b, "DELETE FROM " & a(0) & ".dbo." & a(1) & " " & a(2))},
        {"CriaPedido", Sub(c, b, a) ' @Controle OUTPUT, filial, cliente, natureza, condição, lista, pedido do cliente, representante, nível, operador
                           a(0) = ProximoID(c, b, 0)
                           Rodar(c, b, "INSERT INTO GERAL..Movimento (Controle, Filial, Forcli, Natureza, CondicaoPgto, ListaPreco, PedidoCliente, Representante, Nivel, Data, DataAlt, OperadorAlt)" &
                                 " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, GETDATE(), GETDATE(), @p9)", a)
                       End Sub},
        {"CriaPedidoItens", Sub(c, b, a) ' pedido, produto, quantidade, unitário, UN, estoque, desconto, % desconto, operador, @Item OUTPUT, ...
                                a(9) = ProximoID(c, b, 0)
                                Rodar(c, b, "INSERT INTO GERAL..MovimentoItem (Controle, ItemControle, Item, Produto, Descricao, Quantidade, ValorUnitario, UN, ValorDesconto, PercDesconto, TotalItem, DataAlt, OperadorAlt)" &
                                      " SELECT @p9, @p0, (SELECT COUNT(*) + 1 FROM GERAL..MovimentoItem WHERE ItemControle = @p0), Codigo, Nome, @p2, @p3, @p4, @p6, @p7, ROUND(@p2 * @p3 - @p6, 2), GETDATE(), @p8" &
                                      " FROM GERAL..Produto WHERE Codigo = @p1", a)
                            End Sub},
        {"CriaPedidoFim", Sub(c, b, a) Rodar(c, b, "UPDATE GERAL..Movimento SET ValorProdutos = (SELECT IFNULL(SUM(TotalItem), 0) FROM GERAL..MovimentoItem WHERE ItemControle = @p0)," &
                                             " ValorNota = ROUND((SELECT IFNULL(SUM(TotalItem), 0) FROM GERAL..MovimentoItem WHERE ItemControle = @p0) - IFNULL(ValorDesconto, 0) + IFNULL(ValorAcrescimo, 0), 2)," &
                                             " PedidoFinalizado = 1, DataAlt = GETDATE(), OperadorAlt = @p1 WHERE Controle = @p0", a)},
        {"ImprimirCupomVerificar", Sub(c, b, a) ' filial, terminal, operador, pedido, @Mensagem OUTPUT, tipo: por que o pedido não pode ter NF-e, ou NULL
                                       a(4) = Rodar(c, b, "SELECT CASE WHEN Movimento.Controle IS NULL THEN 'Pedido não encontrado.'" &
                                                    " WHEN NOT EXISTS (SELECT 1 FROM GERAL..MovimentoItem WHERE ItemControle = Movimento.Controle) THEN 'Pedido sem itens.'" &
                                                    " WHEN IFNULL(Movimento.Nota, 0) <> 0 THEN 'Pedido já tem a NF-e ' || Movimento.Nota || '.'" &
                                                    " WHEN LENGTH(IFNULL(Forcli.Documento, '')) < 11 THEN 'Cliente sem CPF ou CNPJ: a NF-e exige o destinatário.' END" &
                                                    " FROM (SELECT 1) LEFT JOIN GERAL..Movimento ON Movimento.Controle = @p3 LEFT JOIN GERAL..Forcli ON Forcli.Codigo = Movimento.Forcli", a)
                                   End Sub},
        {"ImprimirCupomGerar", Sub(c, b, a) ' filial, terminal, operador, pedido, ...: a NF-e seguinte da série da filial, gerada (Status 8) para o emissor
                                   Rodar(c, b, "INSERT INTO GERAL..MovimentoNFE (Controle, ControleOriginal, FilialNFE, NotaNFE, SerieNFE, DataNFE, ModeloNFe, Ambiente, Versao, tpEmis, Status, DataAlt, OperadorAlt)" &
                                         " SELECT @p3, @p3, Codigo, (SELECT IFNULL(MAX(NotaNFE), 0) + 1 FROM GERAL..MovimentoNFE WHERE FilialNFE = Codigo AND SerieNFE = Filial.SerieNFE)," &
                                         " SerieNFE, GETDATE(), 55, 2, '4.00', 1, 8, GETDATE(), @p2 FROM CRP0001..Filial WHERE Codigo = @p0;" &
                                         " UPDATE GERAL..Movimento SET Nota = (SELECT NotaNFE FROM GERAL..MovimentoNFE WHERE Controle = @p3), Serie = (SELECT SerieNFE FROM GERAL..MovimentoNFE WHERE Controle = @p3), Especie = '55' WHERE Controle = @p3", a)
                               End Sub},
        {"BuscaCodigoStatusTipo", Sub(c, b, a) a(1) = Rodar(c, b, "SELECT Codigo FROM GERAL..StatusPedido WHERE Tipo = @p0 ORDER BY Codigo LIMIT 1", a)},
        {"GravaHistoricoPedido", Sub(c, b, a) Rodar(c, b, "INSERT INTO GERAL..HistoricoPedido (Movimento, Status, Texto, Data, Operador) VALUES (@p2, @p3, @p5, GETDATE(), @p0)", a)}}

    ''' <summary>
    ''' Um lote T-SQL que começa por DECLARE e só chama (EXEC) procedimentos daqui, rodado comando a comando: DECLARE,
    ''' SET @v = expressão, SELECT @v = ... [FROM ...], IF condição BEGIN / END ELSE BEGIN / END, EXEC, CREATE TABLE #t
    ''' (tabela temporária) e os demais comandos traduzidos por TSQL, com as variáveis como parâmetros. Devolve o último
    ''' SELECT sem atribuição, a rodar com byVariaveis, ou Nothing se o SQL não é um lote desses.
    ''' </summary>
    Public Function Lote(ByVal bySql As String, ByVal byConexao As SQLiteConnection, ByVal byBase As String, ByRef byVariaveis As Dictionary(Of String, Object)) As String
        Dim vLiterais As New List(Of String)
        Dim s = TSQL.Mascarar(If(bySql, ""), vLiterais)
        If Not Regex.IsMatch(s, "^\s*DECLARE\b", Opcoes) OrElse Regex.Matches(s, "\bEXEC\s+(?:\w+\.\.)?(\w+)", Opcoes).Cast(Of Match).Any(Function(e) Not Procedimento.ContainsKey(e.Groups(1).Value)) Then Return Nothing
        Dim vVariaveis As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim vLinhas As Long = 0, vFinal As String = Nothing
        Dim vBlocos As New Stack(Of Boolean)
        ' Um comando (ainda mascarado) em SQLite, com @@ROWCOUNT e as variáveis que cita.
        Dim Comando = Function(c As String)
                          Dim vSql = TSQL.Traduzir(TSQL.Desmascarar(Regex.Replace(c.Replace("@@ROWCOUNT", vLinhas.ToString), "#(\w+)", "temp.$1"), vLiterais), byBase, Servico.Usuario)
                          Dim vComando As New SQLiteCommand(vSql, byConexao)
                          For Each v In vVariaveis.Where(Function(p) Regex.IsMatch(vSql, "@" & p.Key & "\b", Opcoes))
                              vComando.Parameters.AddWithValue("@" & v.Key, v.Value)
                          Next
                          Return vComando
                      End Function
        Dim Valor = Function(e As String) As Object
                        If e.Trim = "" Then Return DBNull.Value
                        Using vComando = Comando("SELECT " & e)
                            Return Normal(vComando.ExecuteScalar())
                        End Using
                    End Function
        For Each c In Regex.Split(s, "^\s*(?=(?:DECLARE|SET|SELECT|IF|EXEC|UPDATE|INSERT|DELETE|CREATE|END)\b)", Opcoes Or RegexOptions.Multiline).Select(Function(t) t.Trim).Where(Function(t) t <> "")
            Dim m = Regex.Match(c, "^IF\s+(.+)\s+BEGIN$", Opcoes Or RegexOptions.Singleline)
            Dim vAtivo = vBlocos.All(Function(b) b)
            If m.Success Then
                vBlocos.Push(vAtivo AndAlso CLng(Valor("CASE WHEN " & m.Groups(1).Value & " THEN 1 ELSE 0 END")) = 1)
            ElseIf Regex.IsMatch(c, "^END\s+ELSE\s+BEGIN$", Opcoes) Then
                vBlocos.Push(Not vBlocos.Pop())
            ElseIf Regex.IsMatch(c, "^END$", Opcoes) Then
                vBlocos.Pop()
            ElseIf Not vAtivo Then
            ElseIf Regex.IsMatch(c, "^DECLARE\s", Opcoes) Then
                vVariaveis(Regex.Match(c, "@(\w+)").Groups(1).Value) = DBNull.Value
            ElseIf Regex.IsMatch(c, "^SET\s+@", Opcoes) Then
                m = Regex.Match(c, "^SET\s+@(\w+)\s*=\s*(.*)$", Opcoes Or RegexOptions.Singleline)
                vVariaveis(m.Groups(1).Value) = Valor(m.Groups(2).Value)
            ElseIf Regex.IsMatch(c, "^EXEC\s", Opcoes) Then
                m = Regex.Match(c, "^EXEC\s+(?:\w+\.\.)?(\w+)\s*(.*)$", Opcoes Or RegexOptions.Singleline)
                Dim vArgumentos = TSQL.DividirArgumentos(m.Groups(2).Value)
                Dim vSaidas = vArgumentos.Select(Function(a) Regex.Match(a, "^@(\w+)\s+OUTPUT$", Opcoes)).ToList
                Dim vValores = vArgumentos.Select(Function(a, i) If(vSaidas(i).Success, vVariaveis(vSaidas(i).Groups(1).Value), Valor(a))).ToArray
                Procedimento(m.Groups(1).Value)(byConexao, byBase, vValores)
                For i = 0 To vSaidas.Count - 1
                    If vSaidas(i).Success Then vVariaveis(vSaidas(i).Groups(1).Value) = Normal(vValores(i))
                Next
            ElseIf Regex.IsMatch(c, "^SELECT\s+@\w+\s*=", Opcoes) Then
                ' SELECT @a = x, @b = y FROM ...: cada linha atribui (fica a última); @@ROWCOUNT as conta.
                m = Regex.Match(c, "^SELECT\s+(.*?)(\s+FROM\b.*)?$", Opcoes Or RegexOptions.Singleline)
                Dim vAtribuicoes = TSQL.DividirArgumentos(m.Groups(1).Value).Select(Function(a) Regex.Match(a, "^@(\w+)\s*=\s*(.*)$", Opcoes Or RegexOptions.Singleline)).ToList
                vLinhas = 0
                Using vComando = Comando("SELECT " & String.Join(", ", vAtribuicoes.Select(Function(a) a.Groups(2).Value)) & m.Groups(2).Value), vLeitor = vComando.ExecuteReader()
                    While vLeitor.Read()
                        vLinhas += 1
                        For i = 0 To vAtribuicoes.Count - 1
                            vVariaveis(vAtribuicoes(i).Groups(1).Value) = Normal(vLeitor.GetValue(i))
                        Next
                    End While
                End Using
            ElseIf Regex.IsMatch(c, "^SELECT\s", Opcoes) Then
                vFinal = TSQL.Desmascarar(c, vLiterais)
            Else
                Using vComando = Comando(Regex.Replace(c, "^CREATE\s+TABLE\s+#(\w+)", "DROP TABLE IF EXISTS temp.$1; CREATE TEMP TABLE $1", Opcoes))
                    vLinhas = vComando.ExecuteNonQuery()
                End Using
            End If
        Next
        byVariaveis = vVariaveis
        Return vFinal
    End Function

    ''' <summary>Um valor lido como o lote o guarda: decimal como double (o SQLite grava decimal como texto).</summary>
    Private Function Normal(ByVal byValor As Object) As Object
        If TypeOf byValor Is Decimal Then Return CDbl(byValor)
        Return If(byValor, DBNull.Value)
    End Function

    ''' <summary>Roda o SQL dos procedimentos (T-SQL traduzido por TSQL) com os valores em @p0, @p1, ...; devolve a primeira coluna.</summary>
    Private Function Rodar(ByVal byConexao As SQLiteConnection, ByVal byBase As String, ByVal bySql As String, ParamArray byValores() As Object) As Object
        Using vComando As New SQLiteCommand(TSQL.Traduzir(bySql, byBase, Servico.Usuario), byConexao)
            For i = 0 To byValores.Length - 1
                vComando.Parameters.AddWithValue("@p" & i, byValores(i))
            Next
            Return Normal(vComando.ExecuteScalar())
        End Using
    End Function

End Module
