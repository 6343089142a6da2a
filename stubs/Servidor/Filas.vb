' Parte do substituto do serviço central: faz o papel dos programas da retaguarda que atendem as filas das bases.
' A cada segundo: o emissor de NF-e autoriza cada NF-e modelo 55 gerada (GERAL..MovimentoNFE Status 8, que o
' ImprimirCupomGerar do F9 cria): chave de acesso da filial, protocolo, Status 3 (sem PDF do DANFE: DANFE 2); e a consulta
' de GTIN responde cada consulta enfileirada (GERAL..ConsultaGTIN Status 0) pelo cadastro de produtos daqui (a barra ou a
' barra texto): descrição, NCM e CEST com Status 3, ou Status 2 quando o GTIN não está nele.
Imports System.Data.SQLite
Imports System.Threading

Partial Public Class Servico

    Private fFilas As Timer

    Private Sub IniciarFilas()
        fFilas = New Timer(Sub(e)
                               SyncLock fTrava
                                   AutorizarNFe()
                                   ResponderGTIN()
                               End SyncLock
                           End Sub, Nothing, 1000, 1000)
    End Sub

    Private Sub AutorizarNFe()
        Dim vConexao = Conexao("GERAL")
        Dim vNotas As New DataTable
        Using vAdaptador As New SQLiteDataAdapter("SELECT MovimentoNFE.Controle, MovimentoNFE.NotaNFE, MovimentoNFE.SerieNFE, MovimentoNFE.tpEmis, Filial.Documento, UfRegiao.CodigoIBGE FROM MovimentoNFE" &
                                                  " INNER JOIN CRP0001.Filial ON Filial.Codigo = MovimentoNFE.FilialNFE LEFT JOIN UfRegiao ON UfRegiao.Estado = Filial.UF" &
                                                  " WHERE MovimentoNFE.Status = 8 AND MovimentoNFE.ModeloNFe = 55", vConexao)
            vAdaptador.Fill(vNotas)
        End Using
        For Each vNota As DataRow In vNotas.Rows
            Dim vControle = Convert.ToInt64(vNota("Controle"))
            Dim vChave = Convert.ToInt64(vNota("CodigoIBGE")).ToString("00") & Now.ToString("yyMM") & Text.RegularExpressions.Regex.Replace(vNota("Documento").ToString, "\D", "").PadLeft(14, "0"c) &
                         "55" & CInt(vNota("SerieNFE")).ToString("000") & Convert.ToInt64(vNota("NotaNFE")).ToString("000000000") & vNota("tpEmis").ToString & (vControle Mod 100000000).ToString("00000000")
            ' Dígito verificador: módulo 11 com pesos 2 a 9 da direita para a esquerda.
            Dim vSoma = vChave.Reverse.Select(Function(d, i) (AscW(d) - 48) * (i Mod 8 + 2)).Sum
            vChave &= If(vSoma Mod 11 < 2, 0, 11 - vSoma Mod 11).ToString
            Using vComando As New SQLiteCommand("UPDATE MovimentoNFE SET Status = 3, DANFE = 2, Chave = @Chave, Protocolo = @Protocolo, DataProtocolo = @Agora," &
                                                " MensagemErro = 'Autorizado o uso da NF-e', DataAlt = @Agora WHERE Controle = @Controle", vConexao)
                vComando.Parameters.AddWithValue("@Chave", vChave)
                vComando.Parameters.AddWithValue("@Protocolo", vChave.Substring(0, 2) & Now.ToString("yy") & vControle.ToString("00000000000"))
                vComando.Parameters.AddWithValue("@Agora", Now.ToString("yyyy/MM/dd HH:mm:ss.fff"))
                vComando.Parameters.AddWithValue("@Controle", vControle)
                vComando.ExecuteNonQuery()
            End Using
            Console.WriteLine("NF-e autorizada: " & vChave)
        Next
    End Sub

    Private Sub ResponderGTIN()
        Using vComando As New SQLiteCommand("UPDATE ConsultaGTIN SET Status = 3, xProd = p.Nome, NCM = p.NCM, CEST = REPLACE(p.CodigoCest, '.', ''), MensagemConsulta = 'GTIN encontrado.'" &
                                            " FROM (SELECT ProdutoBarra.Barra, ProdutoBarra.BarraTexto, Produto.Nome, Produto.NCM, Produto.CodigoCest FROM ProdutoBarra" &
                                            " INNER JOIN Produto ON Produto.Codigo = ProdutoBarra.Produto) AS p WHERE ConsultaGTIN.Status = 0 AND ConsultaGTIN.GTIN IN (p.Barra, p.BarraTexto);" &
                                            " UPDATE ConsultaGTIN SET Status = 2, MensagemConsulta = 'GTIN não encontrado.' WHERE Status = 0", Conexao("GERAL"))
            vComando.ExecuteNonQuery()
        End Using
    End Sub

End Class
