' Parte do substituto do serviço central da retaguarda: os procedimentos armazenados que o extrato do cliente,
' a liquidação e os contatos chamam (RetornaIDTerminal, Exclusao), rodados aqui sobre as bases SQLite.
Imports System.Data.SQLite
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

    ''' <summary>Exclusao 'BASE', 'Tabela', 'where', n: o DELETE da tabela da base com o where recebido (Nothing se o SQL não é esse lote).</summary>
    Public Function Exclusao(ByVal bySql As String) As String
        Dim m = LoteExclusao.Match(If(bySql, ""))
        If Not m.Success Then Return Nothing
        Return "DELETE FROM " & m.Groups(1).Value & ".dbo." & m.Groups(2).Value & " " & m.Groups(3).Value.Replace("''", "'")
    End Function

End Module
