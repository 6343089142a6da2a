' Parte do substituto do serviço central: os serviços REST de fora que o programa chama, no mesmo endereço
' (http://127.0.0.1:porta/crescevendas e /mercafacil, para onde as configurações CresceVendasURL e
' TerminalPDVMercafacilURL apontam o programa). CresceVendas (clube de fidelidade, pelo CPF/CNPJ do cliente): a
' compra inicial dá 10% de desconto no preço de cada item, a final dá um ponto por real inteiro pago, o cancelamento
' tira os pontos da compra e a consulta dá o saldo. Mercafacil: guarda os operadores do caixa que recebe em
' <pasta>/mercafacil/operadores.json. Pede as credenciais nos cabeçalhos; os saldos ficam na memória enquanto o
' serviço roda.
Imports System.Net
Imports Newtonsoft.Json.Linq

Public Module Rest

    Private ReadOnly fSaldos As New Dictionary(Of String, Decimal)                            ' CPF/CNPJ -> pontos
    Private ReadOnly fCompras As New Dictionary(Of String, KeyValuePair(Of String, Decimal))  ' cupom -> (CPF/CNPJ, pontos)
    Private ReadOnly fCanceladas As New HashSet(Of String)
    Private fPasta As String

    Public Sub Iniciar(ByVal porta As Integer, ByVal pasta As String)
        fPasta = IO.Path.Combine(pasta, "mercafacil")
        ' O prefixo * usa o soquete que o ServiceHost já abriu nesta porta (com 127.0.0.1 o Mono tentaria abrir outro).
        Dim vOuvinte As New HttpListener
        vOuvinte.Prefixes.Add("http://*:" & porta & "/crescevendas/")
        vOuvinte.Prefixes.Add("http://*:" & porta & "/mercafacil/")
        vOuvinte.Start()
        Call New Threading.Thread(Sub()
                                      Do
                                          Atender(vOuvinte.GetContext())
                                      Loop
                                  End Sub) With {.IsBackground = True}.Start()
    End Sub

    ''' <summary>Cada resposta leva em "code" o status HTTP; as da CresceVendas vão dentro de "response".</summary>
    Private Sub Atender(ByVal byContexto As HttpListenerContext)
        Dim vResposta As JObject
        Try
            Dim vPedido = JObject.Parse(New IO.StreamReader(byContexto.Request.InputStream).ReadToEnd())
            Dim vCaminho = byContexto.Request.Url.AbsolutePath
            Console.WriteLine(Now.ToString("HH:mm:ss") & " POST " & vCaminho & ": " & vPedido.ToString(Newtonsoft.Json.Formatting.None))
            If vCaminho.StartsWith("/mercafacil/") Then
                vResposta = Mercafacil(vCaminho.Substring(11), byContexto.Request.Headers("token"), vPedido)
            Else
                vResposta = CresceVendas(vCaminho.Substring(13), byContexto.Request.Headers("X-AdminUser-Email"), byContexto.Request.Headers("X-AdminUser-Token"), vPedido)
            End If
        Catch ex As Exception
            vResposta = Erro(400, ex.Message, "400")
        End Try
        byContexto.Response.StatusCode = CInt(vResposta("code"))
        Dim vCorpo = Text.Encoding.UTF8.GetBytes(If(byContexto.Request.Url.AbsolutePath.StartsWith("/mercafacil/"), vResposta, New JObject From {{"response", vResposta}}).ToString())
        byContexto.Response.ContentType = "application/json; charset=utf-8"
        byContexto.Response.OutputStream.Write(vCorpo, 0, vCorpo.Length)
        byContexto.Response.Close()
    End Sub

    Private Function Erro(ByVal byStatus As Integer, ByVal byMensagem As String, ByVal byCodigo As String) As JObject
        Return New JObject From {{"code", byStatus}, {"msg", byMensagem}, {"errors", New JArray(New JObject From {{"message", byMensagem}, {"code", byCodigo}})}}
    End Function

    Private Function Usuario(ByVal byRegistro As String) As JObject
        Dim vSaldo = If(fSaldos.ContainsKey(byRegistro), fSaldos(byRegistro), 0D)
        Return New JObject From {{"name", byRegistro}, {"total_points", vSaldo.ToString("0")}, {"total_balance", vSaldo.ToString("0")}}
    End Function

    Private Function CresceVendas(ByVal byCaminho As String, ByVal byEmail As String, ByVal byToken As String, ByVal byPedido As JObject) As JObject
        If String.IsNullOrEmpty(byEmail) OrElse String.IsNullOrEmpty(byToken) Then Return Erro(401, "Usuário não autenticado", "10001")
        Dim vRegistro = CStr(byPedido("registration"))
        Dim vCupom = CStr(If(byPedido("coupon"), byPedido.SelectToken("payment.coupon")))
        Select Case byCaminho
            Case "/admin/api/v2/shops"
                If String.IsNullOrEmpty(vRegistro) Then Return Erro(422, "CPF/CNPJ não informado", "20001")
                If vCupom Is Nothing Then
                    ' Compra inicial: cada produto (as linhas do mesmo código juntas) com 10% a menos no preço.
                    Dim vProdutos As New JArray(byPedido("items").GroupBy(Function(i) CStr(i("code"))).Select(
                        Function(g) New JObject From {{"code", g.Key}, {"unit_value", Math.Round(CDec(g.First()("unit_value")) * 0.9D, 2)}, {"quantity", g.Sum(Function(i) CDec(i("quantity")))},
                                                      {"discount_value", g.Sum(Function(i) Math.Round(CDec(i("unit_value")) * 0.1D, 2) * CDec(i("quantity")))}}))
                    Return New JObject From {{"code", 200}, {"shop_id", Guid.NewGuid.ToString}, {"user", Usuario(vRegistro)}, {"discounts", New JObject From {{"products", vProdutos}, {"subtotal", 0}}}}
                End If
                If fCompras.ContainsKey(vCupom) Then Return Erro(422, "Compra já registrada", "21901")
                Dim vPontos = Math.Floor(CDec(byPedido.SelectToken("payment.total")))
                fCompras(vCupom) = New KeyValuePair(Of String, Decimal)(vRegistro, vPontos)
                fSaldos(vRegistro) = If(fSaldos.ContainsKey(vRegistro), fSaldos(vRegistro), 0D) + vPontos
                Return New JObject From {{"code", 200}, {"points", vPontos}, {"balance", fSaldos(vRegistro)}, {"user", Usuario(vRegistro)}}
            Case "/admin/api/v2/shops/cancel"
                If vCupom Is Nothing OrElse Not fCompras.ContainsKey(vCupom) Then Return Erro(404, "Compra não encontrada", "21902")
                If Not fCanceladas.Add(vCupom) Then Return Erro(422, "Compra já cancelada", "21903")
                fSaldos(fCompras(vCupom).Key) -= fCompras(vCupom).Value
                Return New JObject From {{"code", 200}}
            Case "/admin/api/v2/users/get"
                If vRegistro Is Nothing OrElse Not fSaldos.ContainsKey(vRegistro) Then Return Erro(404, "Usuário não encontrado", "20404")
                Return New JObject From {{"code", 200}, {"user", Usuario(vRegistro)}}
        End Select
        Return Erro(404, "Recurso não encontrado", "404")
    End Function

    ''' <summary>Mercafacil /api/v2/operators: cada operador precisa de id e nome.</summary>
    Private Function Mercafacil(ByVal byCaminho As String, ByVal byToken As String, ByVal byPedido As JObject) As JObject
        If String.IsNullOrEmpty(byToken) Then Return Erro(401, "Token inválido", "401")
        If byCaminho <> "/api/v2/operators" Then Return Erro(404, "Recurso não encontrado", "404")
        Dim vOperadores = byPedido("operators").ToList()
        If vOperadores.Any(Function(o) String.IsNullOrEmpty(CStr(o("id"))) OrElse String.IsNullOrEmpty(CStr(o("name")))) Then Return Erro(422, "Operador sem id ou nome", "422")
        IO.Directory.CreateDirectory(fPasta)
        IO.File.WriteAllText(IO.Path.Combine(fPasta, "operadores.json"), byPedido("operators").ToString())
        Return New JObject From {{"code", 200}, {"datetime", Now.ToString("yyyy-MM-ddTHH:mm:ss")}, {"msg", vOperadores.Count & " operadores recebidos"},
                                 {"requestId", Guid.NewGuid.ToString}, {"token", byToken}}
    End Function

End Module
