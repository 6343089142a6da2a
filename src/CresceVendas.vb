' Sends the current point-of-sale sale to a remote loyalty service over JSON/HTTPS and writes the
' service's answers back into the local SQLite sale tables. A caller picks the operation through
' Processa, which stores it in fCompra and dispatches once through IniciaProcesso. The four
' operations are a pre-sale discount query, the final sale post, a cancellation and a customer
' lookup, and each one goes through SendRequest. The discount query must run before the final
' post: it tags discounted items in RefProduto and sets PDV.glCresceVendasDescontoSubtotal, and
' the final post reads both back. Movimento.CresceVendas holds a send status that the final post
' writes and the cancellation reads.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class CresceVendas
    ''' <summary>
    ''' Operation chosen by the last Processa call; IniciaProcesso dispatches on it.
    ''' </summary>
    Private fCompra As Tipo
    Private db As CentralCompumate.Net.Connection
    Private fCommander As CentralCompumate.Net.Commander
    ''' <summary>
    ''' Re-entry guard: set while an operation runs, so a second call on the same instance returns
    ''' at once. Processa clears it when an exception escapes.
    ''' </summary>
    Private fRodando As Boolean
    ''' <summary>
    ''' Endpoint and credentials that SendRequest uses. It is replaced in the constructor only when
    ''' email, token and URL are all non-empty; otherwise it keeps this empty instance.
    ''' </summary>
    Private fConfig As New Configuracao
    ''' <summary>
    ''' Controle of the sale to cancel. Only the two-argument Processa sets it, and
    ''' EnviaCancelamento does nothing while it is empty.
    ''' </summary>
    Private fControleCancela As String
    ''' <summary>
    ''' Chooses what goes in each item's code field: 1 sends barcodes, 2 sends barcodes except for
    ''' weighed products, and any other value sends the internal product code. EnviaCompraFinal only
    ''' tests for 1.
    ''' </summary>
    Private fCresceVendasProdutoCodigoEnviar as Integer

    ''' <summary>
    ''' Reads the environment, credentials and product-code mode from PDV globals, then builds
    ''' fConfig.
    ''' </summary>
    Public Sub New()
        Dim lAmbiente As Ambiente
        Dim lEmail As String
        Dim lToken As String
        Dim lUrl As String

        ' Default environment, kept when reading the global fails under the Resume Next below.
        lAmbiente = Ambiente.Homologacao

        ' Any error while reading the PDV globals is skipped, so the locals keep their defaults or
        ' stay unset instead of stopping construction.
        On Error Resume Next

        lAmbiente = PDV.glCresceVendasAmbiente
        lEmail = PDV.glCresceVendasEmail
        lToken = PDV.glCresceVendasToken
        fCresceVendasProdutoCodigoEnviar = PDV.glCresceVendasProdutoCodigoEnviar

        On Error GoTo 0

        ' Production uses the live host; Homologacao and any other value use the demo host.
        If lAmbiente = Ambiente.Producao Then
            lUrl = "https://api.crescevendas.com"
        Else
            lUrl = "https://demo.apicrescevendas.com"
        End If

        ' CresceVendasURL, when set, names the service's address instead (a stand-in on this machine).
        Dim lUrlLocal As String = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasURL", SQLiteFunctions.dbGeralLite)
        If lUrlLocal <> "" Then lUrl = lUrlLocal

        ' All three values are needed. With any of them empty, fConfig stays the empty instance
        ' from its declaration.
        If lEmail <> "" And lToken <> "" And lUrl <> "" Then
            fConfig = New Configuracao With {.email = lEmail, .token = lToken, .url = lUrl}
        End If
    End Sub

    ''' <summary>
    ''' Runs an operation that needs no extra data. Any exception is logged and clears fRodando so
    ''' that later calls are not blocked by the guard.
    ''' </summary>
    Public Sub Processa(ByVal byCompra As Tipo)
        fCompra = byCompra
        Try
            IniciaProcesso()
        Catch ex As Exception
            fRodando = False
            PDV.glCommander.GravarLog("CresceVendas Processa - Erro : " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the one-argument overload, but also records the sale Controle that EnviaCancelamento
    ''' needs. Pass Tipo.Cancelamento with it.
    ''' </summary>
    Public Sub Processa(ByVal byCompra As Tipo, ByVal byControleCancela As String)
        fCompra = byCompra
        fControleCancela = byControleCancela
        Try
            IniciaProcesso()
        Catch ex As Exception
            fRodando = False
            PDV.glCommander.GravarLog("CresceVendas Processa - Erro : " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Endpoint and credentials read by SendRequest.
    ''' </summary>
    Private Class Configuracao
        Public Property email As String
        Public Property token As String
        Public Property url As String
    End Class

    ''' <summary>
    ''' Payload for the discount query: the customer document as digits plus the cart items.
    ''' </summary>
    Private Class CompraI
        Public Property registration As String
        Public Property items As List(Of ItemI)
    End Class

    Private Class ItemI
        Public Property category As String
        Public Property subcategory As String
        Public Property product_name As String
        Public Property code As String
        Public Property unit_type As String
        Public Property unit_value As Double
        Public Property quantity As Double
    End Class

    ''' <summary>
    ''' Customer block returned by the service. The numeric fields are declared as strings.
    ''' </summary>
    Private Class Usuario
        Public Property name As String
        Public Property total_points As String
        Public Property total_balance As String
        Public Property st_token As String
    End Class

    ''' <summary>
    ''' Discount answer: per-product discounted prices and an optional subtotal discount.
    ''' </summary>
    Private Class DescontoI
        Public Property products As List(Of Produtos)
        Public Property subtotal As Double
    End Class

    Private Class Produtos
        Public Property code As String
        Public Property unit_value As Double
        Public Property quantity As Double
        ''' <summary>
        ''' Declared in the response shape; the shown code reads only code, unit_value and quantity.
        ''' </summary>
        Public Property discount_value As Double
        Public Property discount_item As Double
    End Class

    ''' <summary>
    ''' Payload for the final sale post. It reaches the same endpoint as CompraI but also carries
    ''' identification, payment and the discounts that were applied.
    ''' </summary>
    Private Class CompraF
        Public Property registration As String
        Public Property identification As Identificacao
        Public Property payment As Pagamento
        Public Property discounts As List(Of DescontoF)
        Public Property items As List(Of ItemF)
    End Class

    Private Class Cancelamento
        Public Property coupon As String
    End Class

    Private Class ConsultaUsuario
        Public Property registration As String
    End Class

    Private Class Identificacao
        Public Property pdv As String
        ''' <summary>
        ''' Brackets escape the VB keyword; Newtonsoft still serializes the name as "operator".
        ''' </summary>
        Public Property [operator] As String
    End Class

    ''' <summary>
    ''' Payment summary taken from the sale's largest payment row (see EnviaCompraFinal).
    ''' </summary>
    Private Class Pagamento
        Public Property coupon As String
        Public Property total As Double
        Public Property method As Integer
        Public Property installments As Integer
        Public Property splits As Integer
        Public Property [date] As String
    End Class

    ''' <summary>
    ''' One applied discount: a product code and the summed discounted quantity. Code 0 with
    ''' quantity 1 marks the subtotal discount.
    ''' </summary>
    Private Class DescontoF
        Public Property code As String
        Public Property quantity As Double
    End Class

    Private Class ItemF
        Public Property category As String
        Public Property subcategory As String
        Public Property product_name As String
        Public Property code As String
        Public Property unit_type As String
        Public Property unit_value As Double
        Public Property quantity As Double
        Public Property total_value As Double
    End Class

    Private Class Endereco
        Public Property street As String
        Public Property number As Double
        Public Property district As String
        Public Property adjunct As String
        Public Property city As String
        Public Property state As String
        Public Property zipcode As String
    End Class

    Private Class Fechamento
        Public Property quantity As Integer
        Public Property total As Double
        Public Property [date] As Date
    End Class

    ''' <summary>
    ''' Property names must match the JSON inside the service's "response" object, because
    ''' SendRequest deserializes only that object into T.
    ''' </summary>
    Private Class RetornoCompraI
        Public Property code As HttpStatusCode
        Public Property shop_id As String
        Public Property user As Usuario
        Public Property discounts As DescontoI
    End Class

    Private Class RetornoCompraF
        Public Property code As HttpStatusCode
        Public Property points As Double
        Public Property balance As Double
        Public Property user As Usuario
        Public Property address As Endereco
    End Class

    Private Class RetornoUsuario
        Public Property code As HttpStatusCode
        Public Property user As Usuario
    End Class

    ''' <summary>
    ''' Status reply whose errors list EnviaCancelamento reads when a request fails.
    ''' </summary>
    Private Class RetornoStatus
        Public Property code As HttpStatusCode
        Public Property errors As List(Of Erro)
    End Class

    Private Class Erro
        Public Property message As String
        Public Property code As String
    End Class

    ''' <summary>
    ''' Result of SendRequest. A non-empty message means failure. values may still hold the parsed
    ''' error body, or stay Nothing after a timeout or a network failure.
    ''' </summary>
    Private Class Retorno(Of T)
        Public Property message As String = ""
        Public Property values As T
    End Class

    ''' <summary>
    ''' The integer values are what fCompra holds and what IniciaProcesso switches on.
    ''' </summary>
    Public Enum Tipo
        CompraInicial = 1
        CompraFinal = 2
        Cancelamento = 3
        ConsultarUsuario = 4
    End Enum

    Public Enum Ambiente
        Homologacao = 1
        Producao = 2
    End Enum

    ''' <summary>
    ''' Dispatches fCompra to its handler. If a handler throws, the line that clears fRodando is
    ''' skipped, which is why both Processa overloads clear it in their Catch.
    ''' </summary>
    Private Sub IniciaProcesso()
        ' Sets TLS 1.2 for the whole process before any request is created here.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        If fRodando Then
            Exit Sub
        End If

        fRodando = True

        ' A value outside the enum matches no case, so nothing is sent.
        Select Case fCompra
            Case Tipo.CompraInicial
                EnviaCompraInicial()

            Case Tipo.CompraFinal
                EnviaCompraFinal()

            Case Tipo.Cancelamento
                EnviaCancelamento()

            Case Tipo.ConsultarUsuario
                ConsultarUsuario()
        End Select

        fRodando = False
    End Sub

    ''' <summary>
    ''' Sends the cart to get discounts, then writes them into MovimentoItem and Movimento. It also
    ''' leaves a RefProduto tag on each discounted item and sets PDV.glCresceVendasDescontoSubtotal;
    ''' EnviaCompraFinal depends on both.
    ''' </summary>
    Private Sub EnviaCompraInicial()
        Dim lRSSend As New CentralCompumate.Net.Recordset
        Dim lRSQuery As New SQLiteData.RecordsetSQLite
        Dim lRSItem As New SQLiteData.RecordsetSQLite
        Dim lSQL As String
        Dim lSQLItem As String
        Dim lCompra As New CompraI()
        Dim lProduto As String
        Dim lBarraPadrao As String
        Dim lBodyJson As String
        Dim lRetorno As Retorno(Of RetornoCompraI)
        Dim lRetornoJson As String
        Dim lIndex As Long
        Dim lRetornoCompraI As RetornoCompraI

        lProduto = ""
        lBarraPadrao = ""

        ' The code below reads the current sale from PDV.glTblMovimento after this call. At EOF
        ' nothing is sent.
        PDV.LerMovimento("")

        If Not PDV.glTblMovimento.EOF Then
            ' Only the digits of the customer document are sent as registration.
            lCompra.registration = PDV.glCommander.SoNumeros(PDV.glTblMovimento("DocumentoDesconto"))

            lSQL = "SELECT Item.Produto, Item.Descricao, Item.Quantidade, Item.QuantidadeCaixa, Item.ValorUnitario, Item.ValorUnitarioAux,"
            lSQL &= " Item.TotalItem, Produto.Unidade, Item.UN, Produto.GrupoNome, Item.BarraItem, Produto.BalancaTipo"
            lSQL &= " FROM MovimentoItem Item"
            lSQL &= " INNER JOIN PDV.Produto AS Produto ON Item.Produto = Produto.Codigo"
            ' Items belong to the sale whose Controle equals their ItemControle.
            lSQL &= " WHERE Item.ItemControle = '" & PDV.glTblMovimento("Controle").ToString & "'"
            lSQL &= " ORDER BY Item.Item"
            lRSQuery.Open(lSQL, SQLiteFunctions.dbCupomLite, True)

            lCompra.items = New List(Of ItemI)

            While Not lRSQuery.EOF
                ' Mode 1 uses the scanned barcode, or looks one up when none was scanned. Mode 2
                ' does the same except for products whose BalancaTipo is "P", which send the
                ' internal code. Any other mode sends the internal code.
                Select Case fCresceVendasProdutoCodigoEnviar
                    Case 1
                        If PDV.glCommander.ValNull(lRSQuery("BarraItem"), "") <> "" Then
                            lProduto = lRSQuery("BarraItem")
                        Else
                            lProduto = BuscaBarraProduto(lRSQuery("Produto"), lRSQuery("UN"))
                        End If

                    Case 2
                        If PDV.glCommander.ValNull(lRSQuery("BalancaTipo"), "") = "P" Then
                            lProduto = lRSQuery("Produto")
                        Else
                            If PDV.glCommander.ValNull(lRSQuery("BarraItem"), "") <> "" Then
                                lProduto = lRSQuery("BarraItem")
                            Else
                                lProduto = BuscaBarraProduto(lRSQuery("Produto"), lRSQuery("UN"))
                            End If
                        End If

                    Case Else
                        lProduto = lRSQuery("Produto")

                End Select

                ' Category is fixed to "GERAL". Price and quantity go through Format before being
                ' assigned to the Double properties, which rounds them to 2 and 3 decimals.
                lCompra.items.Add(New ItemI() With {.category = "GERAL", .subcategory = lRSQuery("GrupoNome"), .product_name = Trim(lRSQuery("Descricao")), .code = lProduto, .unit_type = lRSQuery("Unidade"), .unit_value = Format(lRSQuery("ValorUnitario"), "###,##0.00"), .quantity = Format(lRSQuery("Quantidade"), "###,##0.000")})
                lRSQuery.MoveNext()
            End While

            lBodyJson = JsonConvert.SerializeObject(lCompra)

            PDV.glCommander.GravarLog("CresceVendas Busca Descontos - Inicio : " & Now, True)

            lRetorno = SendRequest(Of RetornoCompraI)("POST", "/admin/api/v2/shops", lCompra)

            lRetornoJson = JsonConvert.SerializeObject(lRetorno)

            If lRetorno.message <> "" Then
                PDV.glCommander.GravarLog("CresceVendas Busca Descontos - Erro : " & lRetorno.message, True)
            End If

            ' Both globals are cleared before the reply is checked, so a failed query leaves no
            ' discount from an earlier sale.
            PDV.glCresceVendasTotalDescontoItem = 0
            PDV.glCresceVendasDescontoSubtotal = 0

            ' After a timeout or network failure values is Nothing and this read throws; Processa
            ' catches it.
            If lRetorno.values.code = HttpStatusCode.OK Then
                lRetornoCompraI = lRetorno.values

                If Not lRetornoCompraI.discounts.products Is Nothing Then
                    For Each lProdutoDesconto As Produtos In lRetornoCompraI.discounts.products
                        Dim lQtdProduto As Double = lProdutoDesconto.quantity
                        Dim lValorDescontoItem As Decimal
                        Dim lValorUnitarioDesconto As Decimal
                        Dim lValorTotalItem As Decimal

                        lSQLItem = "SELECT Item.Controle, Item.ItemControle, Item.Quantidade, Item.QuantidadeCaixa, Item.ValorUnitario, Item.ValorUnitarioAux, Item.ValorDesconto, Item.TotalItem"
                        lSQLItem &= " FROM MovimentoItem Item"
                        ' Codes of 8, 12, 13 or 14 characters (the GTIN lengths) are matched
                        ' through the product's barcodes. Any other code is parsed as the internal
                        ' product number.
                        If Len(Trim(lProdutoDesconto.code)) = 8 Or Len(Trim(lProdutoDesconto.code)) = 12 Or Len(Trim(lProdutoDesconto.code)) = 13 Or Len(Trim(lProdutoDesconto.code)) = 14 Then
                            lSQLItem &= " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON Item.Produto = ProdutoBarra.Produto"
                            lSQLItem &= " WHERE ProdutoBarra.Barra = '" & Replace(lProdutoDesconto.code, "'", "''") & "'"
                        Else
                            lSQLItem &= " WHERE Item.Produto = " & CLng(lProdutoDesconto.code)
                        End If
                        lSQLItem &= " AND Item.ItemControle = '" & PDV.glTblMovimento("Controle").ToString & "'"
                        lSQLItem &= " ORDER BY Item.Item"
                        ' Reuses lRSQuery, because the item loop above has finished with it.
                        lRSQuery.Open(lSQLItem, SQLiteFunctions.dbCupomLite, True)

                        While Not lRSQuery.EOF
                            Dim lQtdItem As Decimal

                            ' Spreads the discounted quantity over the matching rows in item
                            ' order. A row fully covered takes the discounted price. For example,
                            ' 3 discounted units at 8.00 against a row of 2 at 10.00 give total
                            ' 16.00 and discount 4.00, and 1 unit carries to the next row.
                            If lQtdProduto >= lRSQuery("Quantidade") Then
                                lQtdItem = lRSQuery("Quantidade")
                                lValorTotalItem = Math.Round(lProdutoDesconto.unit_value * lRSQuery("Quantidade"), 2)
                                lValorUnitarioDesconto = lProdutoDesconto.unit_value
                                lValorDescontoItem = (lRSQuery("ValorUnitario") - lProdutoDesconto.unit_value) * lQtdItem
                            Else
                                ' Row only partly covered: its total mixes discounted and
                                ' full-price units and the unit price is averaged. For example, 1
                                ' unit at 8.00 in a row of 3 at 10.00 gives total 28.00, unit
                                ' 9.3333 and discount 2.00.
                                lQtdItem = lQtdProduto
                                lValorTotalItem = Math.Round(lProdutoDesconto.unit_value * lQtdProduto + lRSQuery("ValorUnitario") * (lRSQuery("Quantidade") - lQtdProduto), 2) 'o valor total do item para cada tratativa varia de acordo com a quantidade do produto
                                lValorUnitarioDesconto = lValorTotalItem / lRSQuery("Quantidade")                                                                    'os produtos divididos é para ratear o desconto,por exemplo, o valor total do item dividido pela quantidade, assim da para voltar o valor unitario
                                lValorDescontoItem = (lRSQuery("ValorUnitario") - lProdutoDesconto.unit_value) * lQtdItem                                           'multiplicamos o valor unitario que foi o obtido do produto com o desconto pela quantidade de itens que foram lançados
                            End If

                            ' Rounds the discount to cents. Rows whose price is not above the
                            ' offered price get no update.
                            lValorDescontoItem = Format(lValorDescontoItem, "0.00")
                            If lValorDescontoItem > 0 Then
                                lRSSend.Add("")
                                lRSSend.Add("ValorDesconto", lValorDescontoItem)
                                lRSSend.Add("ValorUnitario", lValorUnitarioDesconto)
                                If lRSQuery("ValorUnitario") <> lRSQuery("ValorUnitarioAux") Then
                                    ' When the box price differs from the unit price, the box
                                    ' price is rescaled by Quantidade / QuantidadeCaixa from the
                                    ' new unit price.
                                    lRSSend.Add("ValorUnitarioAux", lValorUnitarioDesconto * (lRSQuery("Quantidade") / lRSQuery("QuantidadeCaixa")))
                                Else
                                    lRSSend.Add("ValorUnitarioAux", lValorUnitarioDesconto)
                                End If
                                lRSSend.Add("TotalItem", lValorTotalItem)
                                ' The tag reads "CresceVendas - <qty> - <discount>", with any
                                ' decimal comma in qty turned into a dot. EnviaCompraFinal finds
                                ' discounted items by the first 12 characters and sums the qty
                                ' that starts at character 16.
                                lRSSend.Add("RefProduto", "CresceVendas - " & Replace(lQtdItem, ",", ".") & " - " & lValorDescontoItem, CentralCompumate.Net.Recordset.TP.Txt)
                                lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                                lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                                SQLiteFunctions.dbCupomLite.Execute("UPDATE MovimentoItem " & lRSSend.Update(False) & " WHERE Controle = '" & lRSQuery("Controle").ToString & "'")
                            End If

                            ' Passes the leftover discounted quantity to the next matching row.
                            ' Rounding to 5 decimals stops floating-point residue from counting as
                            ' a leftover.
                            If lQtdProduto > Math.Round(lRSQuery("Quantidade"), 2) Then
                                lQtdProduto = Math.Round(lQtdProduto - lRSQuery("Quantidade"), 5)
                            Else
                                lQtdProduto = 0
                            End If

                            lRSQuery.MoveNext()
                        End While
                    Next
                End If

                ' The subtotal discount applies only when it is positive and below the sale's
                ' computed total. It is stored on the sale, and every item of the sale gets
                ' NaoPermitirDesconto = 0.
                If lRetornoCompraI.discounts.subtotal > 0 And PDV.glTblMovimento("TotalNotaCalc") > lRetornoCompraI.discounts.subtotal Then
                    PDV.glCresceVendasDescontoSubtotal = lRetornoCompraI.discounts.subtotal
                    lRSSend.Add("")
                    lRSSend.Add("ValorDesconto", lRetornoCompraI.discounts.subtotal)
                    lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                    lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                    SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lRSSend.Update(False) & " WHERE Controle = '" & PDV.glTblMovimento("Controle").ToString & "'")

                    lRSSend.Add("")
                    lRSSend.Add("NaoPermitirDesconto", 0, CentralCompumate.Net.Recordset.TP.Num)
                    lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                    lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                    SQLiteFunctions.dbCupomLite.Execute("UPDATE MovimentoItem " & lRSSend.Update(False) & " WHERE ItemControle = '" & PDV.glTblMovimento("Controle").ToString & "'")
                End If
            End If

            PDV.glCommander.GravarLog("CresceVendas Busca Descontos - Fim : " & Now, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns the barcode to send for a product, or the product code itself as a string. Weighed
    ''' products (BalancaTipo "P") always return the code.
    ''' </summary>
    Private Function BuscaBarraProduto(ByVal byProduto As Integer, ByVal byUN As String) As String
        Dim lRSQuery As New SQLiteData.RecordsetSQLite

        lRSQuery.Open("SELECT BalancaTipo FROM Produto WHERE Codigo = " & byProduto, SQLiteFunctions.dbGeralLite, True)

        If Not lRSQuery.EOF Then
            If UCase(Trim(lRSQuery("BalancaTipo"))) = "P" Then
                Return byProduto
            End If
        End If

        ' Prefers a single-unit barcode for the sold unit that is not flagged IgnorarNFe, then
        ' falls back to any such barcode of the product.
        lRSQuery.Open("SELECT Barra FROM PDV.ProdutoBarra AS ProdutoBarra WHERE Produto = " & byProduto & " AND UnidadeBarra = '" & byUN & "' AND Quantidade = 1 AND IgnorarNFe <> 1", SQLiteFunctions.dbCupomLite, True)

        If lRSQuery.EOF Then
            lRSQuery.Open("SELECT Barra FROM PDV.ProdutoBarra AS ProdutoBarra WHERE Produto = " & byProduto & " AND Quantidade = 1 AND IgnorarNFe <> 1", SQLiteFunctions.dbCupomLite, True)
        End If

        If Not lRSQuery.EOF Then
            ' Only GTIN-length barcodes are returned. Any other barcode length, or no barcode,
            ' falls back to the product code.
            If Len(Trim(lRSQuery("BARRA")).ToString) = 8 Or Len(Trim(lRSQuery("Barra")).ToString) = 12 Or Len(Trim(lRSQuery("Barra")).ToString) = 13 Or Len(Trim(lRSQuery("Barra")).ToString) = 14 Then
                Return Trim(lRSQuery("Barra"))
            Else
                Return byProduto
            End If
        Else
            Return byProduto
        End If
    End Function

    ''' <summary>
    ''' Posts the completed sale with payment, applied discounts and items. On success it stores the
    ''' points and token texts and sets Movimento.CresceVendas to 2; on failure it sets it to 1.
    ''' </summary>
    Private Sub EnviaCompraFinal()
        Dim lRSQuery As New SQLiteData.RecordsetSQLite
        Dim lRSQueryItem As New SQLiteData.RecordsetSQLite
        Dim lSQL As String
        Dim lBodyJson As String
        Dim lCompra As New CompraF
        Dim lMethod As Integer
        Dim lInstallments As Integer
        Dim lSplits As Integer
        Dim lProduto As String
        Dim lRetorno As Retorno(Of RetornoCompraF)

        lProduto = ""

        PDV.LerMovimento("")

        PDV.glCommander.GravarLog("CresceVendas Envia Cupom (" & PDV.glTblMovimento("Nota") & " - Inicio : " & Now, True)

        ' Same registration rule as the discount query, so both calls name the same customer.
        lCompra.registration = PDV.glCommander.SoNumeros(PDV.glTblMovimento("DocumentoDesconto"))

        lCompra.identification = New Identificacao() With {.[operator] = PDV.glCodigoOperador, .pdv = PDV.glTblPDVTerminal("Codigo")}

        lSQL = "SELECT MovimentoCondicaoPgto.Valor - MovimentoCondicaoPgto.Troco AS ValorPago,"
        lSQL &= " CondicoesPgto.Parcelas, CondicoesPgto.IndiceNFe, CondicoesPgto.IndiceFormaPgto"
        lSQL &= " FROM MovimentoCondicaoPgto"
        lSQL &= " INNER JOIN PDV.CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
        lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & PDV.glTblMovimento("Controle") & "'"
        ' The largest net payment (Valor minus Troco) comes first, so method and installments come
        ' from the first row only.
        lSQL &= " ORDER BY MovimentoCondicaoPgto.Valor - MovimentoCondicaoPgto.Troco DESC"
        lRSQuery.Open(lSQL, SQLiteFunctions.dbCupomLite, True)

        If Not lRSQuery.EOF Then
            lRSQuery.MoveFirst()

            Dim lIndiceFoma As Object = lRSQuery("IndiceFormaPgto")

            ' Maps the payment form index to the service's method code 1 to 6. Index 8 splits on
            ' IndiceNFe: 4 gives 2, anything else gives 3. Unlisted indexes give 6.
            If lIndiceFoma = 1 _
            Or lIndiceFoma = 2 _
            Or lIndiceFoma = 3 _
            Or lIndiceFoma = 10 Then
                lMethod = 1

            ElseIf lIndiceFoma = 8 Then
                If lRSQuery("IndiceNFe") = 4 Then
                    lMethod = 2
                Else
                    lMethod = 3
                End If

            ElseIf lIndiceFoma = 4 Then
                lMethod = 4

            ElseIf lIndiceFoma = 5 _
                Or lIndiceFoma = 6 _
                Or lIndiceFoma = 7 Then
                lMethod = 5

            Else
                lMethod = 6
            End If

            ' Zero or negative installment counts are sent as 1.
            If lRSQuery("Parcelas") > 0 Then
                lInstallments = lRSQuery("Parcelas")

            Else
                lInstallments = 1
            End If

            ' splits is the number of payment rows, capped at 9.
            If lRSQuery.RecordCount > 9 Then
                lSplits = 9
            Else
                lSplits = lRSQuery.RecordCount
            End If
        Else
            ' A sale with no payment rows is sent as a single payment of method 1.
            lMethod = 1
            lInstallments = 1
            lSplits = 1
        End If

        ' coupon is the sale's Controle, the same value EnviaCancelamento sends, so both calls
        ' refer to the same sale.
        ' The total is the sale's computed total (TotalNotaCalc).
        lCompra.payment = New Pagamento() With {.coupon = PDV.glTblMovimento("Controle"), .total = Format(PDV.glTblMovimento("TotalNotaCalc"), "###,##0.00"), .method = lMethod, .installments = lInstallments, .splits = lSplits, .[date] = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")}

        ' Adds up, per product, unit and barcode, the discounted quantities written into
        ' RefProduto by EnviaCompraFinal's predecessor step. For "CresceVendas - 2.5 - 1.50", the
        ' text from character 16 is "2.5 - 1.50", instr finds " - " at 4, and the substring taken
        ' is "2.5 ".
        lSQL = "SELECT Produto, BarraItem, UN, SUM(substr(RefProduto, 16, instr(substr(RefProduto, 16, length(RefProduto)), ' - '))) as qtdDesconto"
        lSQL &= " FROM MovimentoItem"
        lSQL &= " WHERE ItemControle = '" & PDV.glTblMovimento("Controle") & "'"
        lSQL &= " AND substr(RefProduto, 1, 12) = 'CresceVendas'"
        lSQL &= " GROUP BY Produto, UN, BarraItem"
        lSQL &= " ORDER BY Item"
        lRSQuery.Open(lSQL, SQLiteFunctions.dbCupomLite, True)

        lCompra.discounts = New List(Of DescontoF)

        While Not lRSQuery.EOF
            ' Only mode 1 sends barcodes here; every other mode sends the internal product code.
            If fCresceVendasProdutoCodigoEnviar = 1 Then
                If PDV.glCommander.ValNull(lRSQuery("BarraItem"), "") <> "" Then
                    lProduto = lRSQuery("BarraItem")
                Else
                    lProduto = BuscaBarraProduto(lRSQuery("Produto"), lRSQuery("UN"))
                End If
            Else
                lProduto = lRSQuery("Produto")
            End If

            lCompra.discounts.Add(New DescontoF() With {.code = lProduto, .quantity = Format(lRSQuery("qtdDesconto"), "###,##0.000")})
            lRSQuery.MoveNext()
        End While

        ' A subtotal discount from the discount query is reported as a pseudo-item with code 0 and
        ' quantity 1.
        If PDV.glCresceVendasDescontoSubtotal > 0 Then
            lCompra.discounts.Add(New DescontoF() With {.code = 0, .quantity = Format(1, "###,##0.000")})
        End If

        lCompra.items = New List(Of ItemF)

        lSQL = "SELECT Item.Controle, Item.ItemControle, Item.Produto, Item.Descricao, Item.Quantidade, Item.QuantidadeCaixa, Item.ValorUnitario, Item.ValorUnitarioAux, Item.ValorDesconto,"
        lSQL &= " Item.TotalItem, Item.UN, Produto.Unidade, Produto.GrupoNome, CASE WHEN substr(RefProduto, 1, 12) = 'CresceVendas' THEN substr(RefProduto, 16, instr(substr(RefProduto, 16, length(RefProduto)), ' - ')) ELSE '' END AS RefProduto, Item.BarraItem"
        lSQL &= " FROM MovimentoItem Item"
        lSQL &= " INNER JOIN PDV.Produto AS Produto ON Item.Produto = Produto.Codigo"
        lSQL &= " WHERE Item.ItemControle = '" & PDV.glTblMovimento("Controle") & "'"
        lSQL &= " ORDER BY Item.Item"

        lRSQuery.Open(lSQL, SQLiteFunctions.dbCupomLite, True)

        lCompra.items = New List(Of ItemF)

        While Not lRSQuery.EOF
            Dim lValorDesconto As Double

            If Trim(lRSQuery("RefProduto")) <> "" Then
                ' For tagged items, ValorDesconto divided by quantity gives the discount per unit.
                ' For example, a discount of 4.00 on 2 units gives 2.00.
                lValorDesconto = Math.Round(PDV.glCommander.ValNull(lRSQuery("ValorDesconto"), "**") / CDec(lRSQuery("Quantidade")), 2)
            Else
                lValorDesconto = 0
            End If

            If fCresceVendasProdutoCodigoEnviar = 1 Then
                If PDV.glCommander.ValNull(lRSQuery("BarraItem"), "") <> "" Then
                    lProduto = lRSQuery("BarraItem")
                Else
                    lProduto = BuscaBarraProduto(lRSQuery("Produto"), lRSQuery("UN"))
                End If
            Else
                lProduto = lRSQuery("Produto")
            End If

            ' Adding the per-unit discount back sends the price before the discount. For example,
            ' a stored 8.00 plus 2.00 is sent as 10.00, while total_value is the discounted
            ' TotalItem.
            lCompra.items.Add(New ItemF() With {.category = "GERAL", .subcategory = lRSQuery("GrupoNome"), .product_name = Trim(lRSQuery("Descricao")), .code = lProduto, .unit_type = lRSQuery("Unidade"),
                                                .unit_value = Format(lRSQuery("ValorUnitario") + lValorDesconto, "###,##0.00"), .quantity = Format(lRSQuery("Quantidade"), "###,##0.000"), .total_value = Format(lRSQuery("TotalItem"), "###,##0.00")})
            lRSQuery.MoveNext()
        End While

        lRetorno = SendRequest(Of RetornoCompraF)("POST", "/admin/api/v2/shops", lCompra)

        ' Any failure flags the sale with CresceVendas = 1. EnviaCancelamento skips sales with
        ' that status.
        If lRetorno.message <> "" Then
            PDV.glCommander.GravarLog("CresceVendas Envia Cupom (" & PDV.glTblMovimento("Nota") & " - Erro : " & lRetorno.message, True)

            Dim lRSSend As New CentralCompumate.Net.Recordset
            lRSSend.Add("")
            lRSSend.Add("CresceVendas", 1, CentralCompumate.Net.Recordset.TP.Num)
            lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
            lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

            SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lRSSend.Update(False) & " WHERE Controle = '" & PDV.glTblMovimento("Controle") & "'")
        Else
            If lRetorno.values.code = HttpStatusCode.OK Then
                Dim lRetornoCompraF As RetornoCompraF = lRetorno.values
                Dim lControle As Guid
                Dim lRSSend As New CentralCompumate.Net.Recordset

                ' Each informational text is a new MovimentoTexto row with its own Guid. Ordem 2
                ' is this sale's points and Ordem 3 is the running total. TipoOBS is 2 when the
                ' matching print setting is on and 0 otherwise.
                If lRetornoCompraF.points > 0 Then
                    lControle = Guid.NewGuid
                    lRSSend.Clear()
                    lRSSend.Add("Controle", lControle.ToString, CentralCompumate.Net.Recordset.TP.Txt)
                    lRSSend.Add("ItemControle", PDV.glTblMovimento("Controle"), CentralCompumate.Net.Recordset.TP.Txt)
                    lRSSend.Add("CFOP", "", CentralCompumate.Net.Recordset.TP.Txt)
                    lRSSend.Add("Ordem", 2, CentralCompumate.Net.Recordset.TP.Num)

                    If PDV.glCresceVendasImprimirPontosDaCompra Then
                        lRSSend.Add("TipoOBS", 2, CentralCompumate.Net.Recordset.TP.Num)
                    Else
                        lRSSend.Add("TipoOBS", 0, CentralCompumate.Net.Recordset.TP.Num)
                    End If

                    lRSSend.Add("Texto", "Pontos desta compra: " & lRetornoCompraF.points, CentralCompumate.Net.Recordset.TP.Txt)
                    lRSSend.Add("OrigemDoTexto", "Cupom Fiscal", CentralCompumate.Net.Recordset.TP.Txt)
                    lRSSend.Add("Informado", 1, CentralCompumate.Net.Recordset.TP.Num)
                    lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                    lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                    SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTexto " & lRSSend.Insert(False))
                End If

                ' Any error while writing the total-points text is swallowed, so the token text
                ' and the status update still run.
                Try
                    If lRetornoCompraF.user.total_points > 0 Then
                        lControle = Guid.NewGuid
                        lRSSend.Clear()
                        lRSSend.Add("Controle", lControle.ToString, CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("ItemControle", PDV.glTblMovimento("Controle"), CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("CFOP", "", CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("Ordem", 3, CentralCompumate.Net.Recordset.TP.Num)

                        If PDV.glCresceVendasImprimirTotalPontosAcumulado Then
                            lRSSend.Add("TipoOBS", 2, CentralCompumate.Net.Recordset.TP.Num)
                        Else
                            lRSSend.Add("TipoOBS", 0, CentralCompumate.Net.Recordset.TP.Num)
                        End If

                        lRSSend.Add("Texto", "Total de pontos acumulados: " & lRetornoCompraF.user.total_points, CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("OrigemDoTexto", "Cupom Fiscal", CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("Informado", 1, CentralCompumate.Net.Recordset.TP.Num)
                        lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                        lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                        SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTexto " & lRSSend.Insert(False))
                    End If
                Catch ex As Exception

                End Try

                If Not lRetornoCompraF.user Is Nothing Then
                    ' Keeps the token returned for the customer as a text row of this sale, with
                    ' its own origin label.
                    If lRetornoCompraF.user.st_token <> "" Then
                        lControle = Guid.NewGuid
                        lRSSend.Clear()
                        lRSSend.Add("Controle", lControle.ToString, CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("ItemControle", PDV.glTblMovimento("Controle").ToString, CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("TipoOBS", 0, CentralCompumate.Net.Recordset.TP.Num)
                        lRSSend.Add("Texto", lRetornoCompraF.user.st_token, CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("OrigemDoTexto", "PromoShopper - Token", CentralCompumate.Net.Recordset.TP.Txt)
                        lRSSend.Add("Informado", 1, CentralCompumate.Net.Recordset.TP.Num)
                        lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                        lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                        SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTexto " & lRSSend.Insert(False))
                    End If
                End If

                ' Status 2 marks the sale as accepted by the service, which makes it eligible for
                ' EnviaCancelamento.
                lRSSend.Add("")
                lRSSend.Add("CresceVendas", 2, CentralCompumate.Net.Recordset.TP.Num)
                lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
                lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

                SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lRSSend.Update(False) & " WHERE Controle = '" & PDV.glTblMovimento("Controle") & "'")

                PDV.glCommander.GravarLog("CresceVendas Envia Cupom (" & PDV.glTblMovimento("Nota") & " - Sucesso : " & Now, True)
            End If
        End If

        PDV.glCommander.GravarLog("CresceVendas Envia Cupom (" & PDV.glTblMovimento("Nota") & " - Fim : " & Now, True)
    End Sub

    ''' <summary>
    ''' Cancels, at the service, the sale in fControleCancela, then records the outcome in
    ''' Movimento.CresceVendas: 3 on failure, 4 on success.
    ''' </summary>
    Private Sub EnviaCancelamento()
        Dim lCancelamento As New Cancelamento()
        Dim lRSQuery As New SQLiteData.RecordsetSQLite()
        Dim lSQL As String
        Dim lBodyJson As String
        Dim lRetorno As Retorno(Of RetornoStatus)
        Dim lRSSend As CentralCompumate.Net.Recordset
        Dim lStatus As Integer
        Dim lMsgErro As String

        lSQL = ""

        If fControleCancela <> "" Then
            PDV.glCommander.GravarLog("CresceVendas Cancelamento - Inicio : " & Now, True)

            lSQL = "SELECT Nota, CresceVendas, DocumentoDesconto"
            lSQL &= " FROM Movimento"
            lSQL &= " WHERE Controle = '" & fControleCancela & "'"
            ' Reads the sale's number and send status.
            OpenService(lRSQuery, lSQL, "Movimento", "CUPOMSMART", False)

            ' Only sales accepted earlier (2) or with a failed earlier cancellation (3) are sent,
            ' so a status-3 sale is retried on the next call.
            If lRSQuery("CresceVendas") <> 2 And lRSQuery("CresceVendas") <> 3 Then
                Exit Sub
            End If

            ' The coupon is the sale's Controle, the same value EnviaCompraFinal sent as
            ' payment.coupon.
            lCancelamento.coupon = fControleCancela

            lRetorno = SendRequest(Of RetornoStatus)("POST", "/admin/api/v2/shops/cancel", lCancelamento)

            lRSSend = New CentralCompumate.Net.Recordset()
            lRSSend.Add("")

            If Not lRetorno.message = "" Then
                lStatus = 3
                lMsgErro = ""

                ' Joins every returned error as "message (code) | " and drops the final three
                ' characters. For example, two errors become "A (1) | B (2)". An error code of
                ' 21903 records status 4 instead of 3.
                If Not lRetorno.values Is Nothing AndAlso lRetorno.values.errors.Count > 0 Then
                    For Each lErro In lRetorno.values.errors
                        lMsgErro &= lErro.message & " (" & lErro.code & ") | "

                        If lErro.code = 21903 Then
                            lStatus = 4
                        End If
                    Next

                    If lMsgErro <> "" Then lMsgErro = "Nota: " & lRSQuery("Nota") & " -> " & lMsgErro.Substring(0, lMsgErro.Length - 3)
                Else
                    lMsgErro = "Nota: " & lRSQuery("Nota") & " -> " & lRetorno.message
                End If

                PDV.glCommander.GravarLog("CresceVendas Cancelamento - Erro : " & lRetorno.message & " | " & lMsgErro, True)

                lRSSend.Add("CresceVendas", lStatus, CentralCompumate.Net.Recordset.TP.Num)
            Else
                ' When there is no message and the code is not OK, no status is set; only DataAlt
                ' and OperadorAlt are updated.
                If lRetorno.values.code = HttpStatusCode.OK Then
                    PDV.glCommander.GravarLog("CresceVendas Cancelamento - Sucesso : " & Now, True)

                    lRSSend.Add("CresceVendas", 4, CentralCompumate.Net.Recordset.TP.Num)
                End If
            End If

            lRSSend.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data1900)
            lRSSend.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Num)

            SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lRSSend.Update(False) & " WHERE Controle = '" & fControleCancela & "'")

            PDV.glCommander.GravarLog("CresceVendas Cancelamento - Fim : " & Now, True)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the customer from PDV.glCresceVendasDocumento (digits only) and shows the name,
    ''' points and balance in a message box when the reply is OK.
    ''' </summary>
    Private Sub ConsultarUsuario()
        Dim lUsuario As New ConsultaUsuario()
        Dim lBodyJson As String
        Dim lRetorno As Retorno(Of RetornoUsuario)

        lUsuario.registration = PDV.glCommander.SoNumeros(PDV.glCresceVendasDocumento)

        PDV.glCommander.GravarLog("CresceVendas Consultar Usuario - Inicio : " & Now, True)

        lRetorno = SendRequest(Of RetornoUsuario)("POST", "/admin/api/v2/users/get", lUsuario)

        If lRetorno.message <> "" Then
            PDV.glCommander.GravarLog("CresceVendas Consultar Usuario - Erro : " & lRetorno.message, True)
        End If

        If lRetorno.values.code = HttpStatusCode.OK Then
            Dim lRery As RetornoUsuario = lRetorno.values
            Dim lMsg As String

            lMsg = "Nome: " & lRery.user.name & vbCrLf
            lMsg &= "Total de Pontos: " & lRery.user.total_points & vbCrLf
            lMsg &= "Total Balanço: " & lRery.user.total_balance

            MsgBox(lMsg, MsgBoxStyle.Information, "Cresce Vendas")
        End If

        PDV.glCommander.GravarLog("CresceVendas Consultar Usuario - Fim : " & Now, True)
    End Sub

    Private Sub EnviaFechamento()
        Dim RSquery As New SQLiteData.RecordsetSQLite
        Dim RsDados As New CentralCompumate.Net.Recordset
        Dim lSQL As String
        Dim lJsonBody As String
        Dim lFechamento As New Fechamento
        Dim lData As String
        Dim lDataFechamento As Date
        Dim lRetorno As Retorno(Of RetornoStatus)

        PDV.glCommander.GravarLog("CresceVendas Fechamento - Inicio : " & Now, True)

        lData = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasDataFechamento", SQLiteFunctions.dbGeralLite)

        If lData <> "" And IsDate(lData) Then
            lDataFechamento = CDate(lData).AddDays(1)
        Else
            lDataFechamento = Today.AddDays(-1)
        End If

        If (Today - lDataFechamento).TotalDays >= 1 Then
            For Each lDia As Date In DateRange(lDataFechamento, Today)
                If lDia <> Today Then 'Verifica se dia é diferente do dia de hoje (dia atual)
                    lSQL = " SELECT COUNT(*) AS Qtd, SUM(Movimento.ValorNota) AS Total"
                    lSQL &= " FROM MovimentoNFE"
                    lSQL &= " INNER JOIN Movimento ON MovimentoNFE.ControleOriginal = Movimento.Controle"
                    lSQL &= " WHERE Movimento.Filial = " & PDV.glTblPDVTerminal("Filial")
                    lSQL &= " AND MovimentoNFE.ModeloNFE = 65"
                    lSQL &= " AND MovimentoNFE.Status IN (3,4)"
                    lSQL &= " AND MovimentoNFE.DataNFE = '" & lDia.ToString("yyyy-MM-dd") & "'"
                    OpenService(RsDados, lSQL, "Movimento", "CUPOMSMART", False)

                    If Not RsDados.EOF Then 'Verifica se recordset está vazio
                        lFechamento.quantity = RsDados.Fields("Qtd")
                        lFechamento.total = RsDados.Fields("Total")
                        lFechamento.[date] = CDate(lDia.ToString("yyyy-MM-dd"))
                        lRetorno = SendRequest(Of RetornoStatus)("POST", "/admin/api/v2/shops/overall", lFechamento)

                        If lRetorno.message <> "" Then
                            PDV.glCommander.GravarLog("CresceVendas Fechamento - Erro : " & lRetorno.message, True)
                            Exit For
                        Else
                            If lRetorno.values.code = HttpStatusCode.OK Then
                                MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasDataFechamento", lDia, SQLiteFunctions.dbGeralLite)
                            Else
                                PDV.glCommander.GravarLog("CresceVendas Fechamento - Erro : " & lRetorno.values.code & " - " & lRetorno.message, True)
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End If

        PDV.glCommander.GravarLog("CresceVendas Fechamento - Fim : " & Now, True)
    End Sub

    Public Sub GravaBarraProdutosSemBarra(ByVal byMovimento_Controle As String)
    End Sub

    ''' <summary>
    ''' Yields each date from Start through Thru, both ends included, with times dropped from the
    ''' count. A Start two days before Thru yields three dates. Thru one day before Start yields
    ''' none, and an earlier Thru makes Enumerable.Range throw.
    ''' </summary>
    Public Shared Function DateRange(ByVal Start As Date, ByVal Thru As Date) As IEnumerable(Of Date)
        Return Enumerable.Range(0, (Thru.Date - Start.Date).Days + 1).Select(Function(i) Start.AddDays(i))
    End Function

    ''' <summary>
    ''' Posts obj as UTF-8 JSON with the credentials in headers. Web failures come back in message
    ''' rather than as exceptions.
    ''' </summary>
    Private Function SendRequest(Of T)(ByVal method As String, ByVal byEndPoint As String, ByVal obj As Object) As Retorno(Of T)
        Dim lByte As Byte()
        Dim lRequest As WebRequest
        Dim lResponse As HttpWebResponse = Nothing
        Dim lReader As StreamReader = Nothing

        lByte = Text.UTF8Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(obj))

        ' The endpoint path is appended to the base URL chosen in the constructor.
        lRequest = WebRequest.Create(fConfig.url & byEndPoint)
        lRequest.Method = method
        lRequest.Headers.Add("X-AdminUser-Email", fConfig.email)
        lRequest.Headers.Add("X-AdminUser-Token", fConfig.token)
        lRequest.ContentType = "application/json"
        lRequest.ContentLength = lByte.Length
        ' The 10000 ms timeout applies to GetRequestStream and GetResponse; going past it ends in
        ' the Timeout branch below.
        lRequest.Timeout = 10000

        Try
            Using stream = lRequest.GetRequestStream()
                stream.Write(lByte, 0, lByte.Length)
            End Using

            lResponse = lRequest.GetResponse
            lReader = New StreamReader(lResponse.GetResponseStream)

            ' Every reply body is expected to be a JSON object with a "response" property, and
            ' only that property is deserialized into T. Error-status replies reach the
            ' WebException handler instead, because GetResponse throws for them.
            If lResponse.StatusCode = HttpStatusCode.OK Then
                Return New Retorno(Of T) With {.values = JsonConvert.DeserializeObject(Of T)(JObject.Parse(lReader.ReadToEnd()).Item("response").ToString())}
            Else
                Return New Retorno(Of T) With {.message = "Erro: " & lResponse.StatusDescription, .values = JsonConvert.DeserializeObject(Of T)(JObject.Parse(lReader.ReadToEnd()).Item("response").ToString())}
            End If
        Catch ex As WebException
            ' Timeouts and name-resolution failures return only a message, so values stays
            ' Nothing.
            If ex.Status = WebExceptionStatus.Timeout Then
                Return New Retorno(Of T) With {.message = "Tempo excedido:  " & CStr(ex.Status) & " - " & ex.Message}
            Else
                If ex.Status = WebExceptionStatus.NameResolutionFailure Then
                    Return New Retorno(Of T) With {.message = "Sem Conexão:  " & CStr(ex.Status) & " - " & ex.Message}
                Else
                    If ex.Response Is Nothing Then
                        Return New Retorno(Of T) With {.message = "Erro: " & CStr(ex.Status) & " - " & ex.Message}
                    End If
                    ' For other web errors with a body, the "response" object is still parsed.
                    ' This lets callers such as EnviaCancelamento read the service's errors list
                    ' along with the message.
                    lReader = New StreamReader(ex.Response.GetResponseStream)
                    Return New Retorno(Of T) With {.message = "Erro: " & ex.Message, .values = JsonConvert.DeserializeObject(Of T)(JObject.Parse(lReader.ReadToEnd()).Item("response").ToString())}
                End If
            End If
        Finally
            ' Runs on every return path and releases the reader and the response opened in the
            ' Try.
            If lReader IsNot Nothing Then lReader.Dispose()
            If lResponse IsNot Nothing Then lResponse.Close()
        End Try
    End Function

    Private Function ConvertJsonDateToDateString(ByVal m As Match) As String
        Dim result As String = String.Empty
        Dim dt As New DateTime(1970, 1, 1)
        dt = dt.AddMilliseconds(Long.Parse(m.Groups(1).Value))
        dt = dt.ToLocalTime()
        result = dt.ToString("yyyy-MM-dd HH:mm:ss")
        Return result
    End Function

    Private Function ConvertDateStringToJsonDate(ByVal m As Match) As String
        Dim result As String = String.Empty
        Dim dt As DateTime = DateTime.Parse(m.Groups(0).Value)
        dt = dt.ToUniversalTime()
        Dim ts As TimeSpan = dt - DateTime.Parse("1970-01-01")
        result = String.Format("\/Date({0}+0800)\/", ts.TotalMilliseconds)
        Return result
    End Function
End Class
