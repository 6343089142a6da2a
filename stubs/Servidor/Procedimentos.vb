' Parte do substituto do serviço central da retaguarda: os procedimentos armazenados que o extrato do cliente,
' a liquidação, os contatos e o boleto chamam (RetornaIDTerminal, Exclusao, AcumulaCaldaRioMovimento, CobrancaGerar),
' rodados aqui sobre as bases SQLite.
Imports System.Data.SQLite
Imports System.Text.RegularExpressions

Public Module Procedimentos

    Private Const Opcoes As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant

    ' DECLARE @x FLOAT  EXEC RetornaIDTerminal n, @x OUTPUT  SELECT @x AS Nome
    Private ReadOnly LoteRetornaID As New Regex("^\s*DECLARE\s+@(\w+)\s+\w+\s+EXEC\s+(?:\w+\.\.)?RetornaIDTerminal\s+(-?\d+)\s*,\s*@\1\s+OUTPUT\s+SELECT\s+@\1\s+AS\s+(\w+)\s*;?\s*$", Opcoes)
    ' EXEC Exclusao 'BASE', 'Tabela', ' where ...', n
    Private ReadOnly LoteExclusao As New Regex("^\s*EXEC\s+(?:\w+\.\.)?Exclusao\s+'(\w+)'\s*,\s*'(\w+)'\s*,\s*'((?:[^']|'')*)'\s*,\s*-?\d+\s*;?\s*$", Opcoes)

    ' EXEC GERAL.DBO.AcumulaCaldaRioMovimento 'controle'
    Private ReadOnly LoteAcumula As New Regex("^\s*EXEC\s+(?:\w+\.\w*\.)?AcumulaCaldaRioMovimento\s+('(?:[^']|'')*')\s*;?\s*$", Opcoes)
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
        Dim vTabela = TSQL.Esquema("GERAL", byBase) & ".SequenciaTerminal"
        Using vTransacao = byConexao.BeginTransaction(), vComando As New SQLiteCommand("INSERT OR IGNORE INTO " & vTabela & " (Terminal, Ultimo) VALUES (@Terminal, 0); " &
                                                                                    "UPDATE " & vTabela & " SET Ultimo = Ultimo + 1 WHERE Terminal = @Terminal; " &
                                                                                    "SELECT Ultimo FROM " & vTabela & " WHERE Terminal = @Terminal", byConexao, vTransacao)
            vComando.Parameters.AddWithValue("@Terminal", CLng(m.Groups(2).Value))
            Dim vNumero = Convert.ToInt64(vComando.ExecuteScalar())
            vTransacao.Commit()
            Return "SELECT " & vNumero & " AS " & m.Groups(3).Value
        End Using
    End Function

    ''' <summary>Exclusao 'BASE', 'Tabela', 'where', n: o DELETE da tabela da base com o where recebido (Nothing se o SQL não é esse lote).</summary>
    Public Function Exclusao(ByVal bySql As String) As String
        Dim m = LoteExclusao.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Return "DELETE FROM " & m.Groups(1).Value & ".dbo." & m.Groups(2).Value & " " & m.Groups(3).Value.Replace("''", "'")
    End Function

End Module
