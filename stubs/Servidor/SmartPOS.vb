' Parte do substituto do serviço central: faz o papel do aplicativo da maquininha (Smart POS) que lê
' GERAL..TEFCaldaRioPOS. A cada segundo, cada pagamento pendente que um terminal lhe passou (TEFTransacaoControle
' vazio, ou 999999999 num título) é passado no cartão: aprovado, grava uma linha em GERAL..TEFTransacao com NSU novo e
' as duas vias, e aponta TEFTransacaoControle para ela; um valor com centavos 99 (R$ 9,99) é recusado e a linha
' apagada, como faz a maquininha quando a transação não passa.
Imports System.Data.SQLite
Imports System.Threading

Partial Public Class Servico

    Private fMaquininha As Timer

    Private Sub IniciarSmartPOS()
        fMaquininha = New Timer(AddressOf Maquininha, Nothing, 1000, 1000)
    End Sub

    Private Sub Maquininha(ByVal byEstado As Object)
        SyncLock fTrava
            PassarNaMaquininha()
        End SyncLock
    End Sub

    Private Sub PassarNaMaquininha()
        Dim vConexao = Conexao("GERAL")
        Dim vPendentes As New DataTable
        Using vAdaptador As New SQLiteDataAdapter("SELECT Controle, Valor, Terminal FROM TEFCaldaRioPOS WHERE IFNULL(TEFTransacaoControle, 0) IN (0, 999999999)", vConexao)
            vAdaptador.Fill(vPendentes)
        End Using
        For Each vLinha As DataRow In vPendentes.Rows
            Dim vValor = Convert.ToDecimal(vLinha("Valor"))
            Using vComando As New SQLiteCommand("", vConexao)
                vComando.Parameters.AddWithValue("@Pedido", vLinha("Controle"))
                If Math.Round(vValor * 100) Mod 100 = 99 Then
                    vComando.CommandText = "DELETE FROM TEFCaldaRioPOS WHERE Controle = @Pedido"
                    vComando.ExecuteNonQuery()
                    Console.WriteLine("Smart POS: recusado " & vValor)
                    Continue For
                End If
                vComando.CommandText = "SELECT IFNULL(MAX(Controle), 0) + 1 FROM TEFTransacao"
                Dim vControle = Convert.ToInt64(vComando.ExecuteScalar())
                Dim vNSU = 500000 + vControle
                Dim vVia = "SMART POS - CREDITO A VISTA" & vbNewLine & "VALOR: R$ " & vValor.ToString("#,##0.00", Globalization.CultureInfo.GetCultureInfo("pt-BR")) &
                    vbNewLine & "NSU: " & vNSU & vbNewLine & Now.ToString("dd/MM/yyyy HH:mm:ss") & vbNewLine
                vComando.CommandText = "INSERT INTO TEFTransacao (Controle, DataHoraTransacao, CodigoModalidade, NomeModalidade, Valor, NSU, NSUAutorizador," &
                    " CodigoAutorizadora, NomeInstituicao, NumeroParcelas, BandeiraNFCe, NumeroAutorizacaoNFCe, PrimeiraVia, SegundaVia, Terminal, DataAlt)" &
                    " VALUES (@Controle, @Agora, '10', 'CREDITO', @Valor, @NSU, @NSU, '00005', 'SMART POS', '1', '99', @NSU, @PrimeiraVia, @SegundaVia, @Terminal, @Agora);" &
                    " UPDATE TEFCaldaRioPOS SET TEFTransacaoControle = @Controle WHERE Controle = @Pedido"
                vComando.Parameters.AddWithValue("@Controle", vControle)
                vComando.Parameters.AddWithValue("@Agora", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                vComando.Parameters.AddWithValue("@Valor", vValor)
                vComando.Parameters.AddWithValue("@NSU", vNSU)
                vComando.Parameters.AddWithValue("@PrimeiraVia", Via("VIA CLIENTE" & vbNewLine & vVia))
                vComando.Parameters.AddWithValue("@SegundaVia", Via("VIA ESTABELECIMENTO" & vbNewLine & vVia))
                vComando.Parameters.AddWithValue("@Terminal", vLinha("Terminal"))
                vComando.ExecuteNonQuery()
                Console.WriteLine("Smart POS: aprovado " & vValor & " NSU " & vNSU)
            End Using
        Next
    End Sub

    ''' <summary>A via como o programa a guarda: Base64 dos bytes da página de código 860.</summary>
    Private Shared Function Via(ByVal byTexto As String) As String
        Return Convert.ToBase64String(Text.Encoding.GetEncoding("IBM860").GetBytes(byTexto))
    End Function

End Class
