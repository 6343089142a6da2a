' Parte do substituto do serviço central da retaguarda: os procedimentos armazenados que o extrato do cliente,
' a liquidação, os contatos e a fidelização chamam (RetornaIDTerminal, Exclusao, FidelizacaoCriarPontos), rodados aqui
' sobre as bases SQLite.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Module Procedimentos

    Private Const Opcoes As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant

    ' DECLARE @x FLOAT  EXEC RetornaIDTerminal n, @x OUTPUT  SELECT @x AS Nome
    Private ReadOnly LoteRetornaID As New Regex("^\s*DECLARE\s+@(\w+)\s+\w+\s+EXEC\s+(?:\w+\.\.)?RetornaIDTerminal\s+(-?\d+)\s*,\s*@\1\s+OUTPUT\s+SELECT\s+@\1\s+AS\s+(\w+)\s*;?\s*$", Opcoes)
    ' EXEC Exclusao 'BASE', 'Tabela', ' where ...', n
    Private ReadOnly LoteExclusao As New Regex("^\s*EXEC\s+(?:\w+\.\.)?Exclusao\s+'(\w+)'\s*,\s*'(\w+)'\s*,\s*'((?:[^']|'')*)'\s*,\s*-?\d+\s*;?\s*$", Opcoes)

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

End Module
