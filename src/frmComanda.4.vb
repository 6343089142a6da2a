' Checkout for this terminal's open tabs. AtualizaGrid loads the unpaid items into grd, then
' AtualizaTotal computes the totals. Each edit to the amount to pay or to Rateio goes through
' Grd_CellValueChanged, which recomputes that row and calls AtualizaTotal again. AtualizaTotal
' sums the rows and calls ApuraBrindes, which rebuilds TempComandaBrinde and fTotalBrinde from the
' promotions. It then applies glComandaDesconto and the KG/Livre discount, and ends with
' CalculaExibeAcrescimoGarcom for the service fee. The fCalculando flag stops the handler from
' reacting to cells the code itself writes.
Imports System.Data.SqlClient
Imports System.Media
Imports CentralPix
Imports CentralCommander
Imports CentralCommander.SQLiteFunctions
Imports CentralCompumate.Net
Imports Newtonsoft.Json
Imports CentralCommander.ApiEndPoints
Imports CaldaRio.My.Resources
Imports System.Drawing.Printing


Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every gift from scratch on each call. A promotion's matching grid rows receive
    ''' QuantidadeBrinde and ValorBrinde, and every matched row also gets a TempComandaBrinde
    ''' record, even when its quantity works out to 0.
    ''' </summary>
    Private Sub ApuraBrindes()
        Dim lRSComanda As New Recordset, lRSComandaItemPromo As New Recordset, lRsComandaTemp As New Recordset, lTotal As Double, lComandaAnterior As Boolean, lGerouBrinde As Integer
        Dim lRSProduto As New Recordset, lValorUnitario As Double, lRSTempComandaBrinde As New Recordset
        ' The reset is needed because AtualizaTotal calls this on every edit; without it, gift
        ' values and records would pile up.
        fTotalBrinde = 0
        dbCupomLite.Execute("DELETE FROM TempComandaBrinde")
        For li As Integer = 0 To grd.RowCount - 1
            grd.Rows(li).Cells("QuantidadeBrinde").Value = 0
            grd.Rows(li).Cells("ValorBrinde").Value = 0
        Next
        ' An aggregate without GROUP BY gives a single row, so the outer loop runs once. Every
        ' gift is recorded under the lowest tab number. With no items the dates are NULL, which
        ' the next check skips.
        lRSComanda.OpenService("SELECT Min(Comanda) as Comanda, MIN(Data) AS DataInicio, MAX(Data) AS DataFim FROM ComandaTemp WHERE PDVTerminal = " & glTblPDVTerminal("Codigo"), "ComandaTemp", "GERAL", False, True, 0)
        While lRSComanda.EOF = False
            If Not IsDBNull(lRSComanda.Fields("DataInicio")) And Not IsDBNull(lRSComanda.Fields("DataFim")) Then
                ' A promotion qualifies only when the first or the last order time falls inside
                ' its ApartirDataHora to AteDataHora window.
                lRSComandaItemPromo.OpenService("SELECT * FROM ComandaItemPromo WHERE ((" & glCommander.DataPesquisaHora(lRSComanda.Fields("DataInicio")) & " Between ApartirDataHora AND AteDataHora) OR (" & glCommander.DataPesquisaHora(lRSComanda.Fields("DataFim")) & " Between ApartirDataHora and AteDataHora))", "ComandaItemPromo", "GERAL", False, True, 0)
                While lRSComandaItemPromo.EOF = False
                    ' Sums the promoted product's quantity ordered inside the window.
                    ' MIN(ValorUnitario) is the cheapest price, which values a same-product gift
                    ' further down.
                    lRsComandaTemp.OpenService("SELECT SUM(Quantidade) AS Quantidade, MIN(ValorUnitario) AS ValorUnitario FROM ComandaTemp WHERE PDVTerminal = " & glTblPDVTerminal("Codigo") & " AND Produto = " & lRSComandaItemPromo.Fields("Produto") & " AND Data BETWEEN " & glCommander.DataPesquisaHora(lRSComandaItemPromo.Fields("ApartirDataHora")) & " AND " & glCommander.DataPesquisaHora(lRSComandaItemPromo.Fields("AteDataHora")), "ComandaTemp", "GERAL", False, True, 0)
                    ' SUM over no rows is NULL, so a promotion with no matching orders gives
                    ' nothing.
                    If lRsComandaTemp.EOF = False AndAlso Not IsDBNull(lRsComandaTemp.Fields("Quantidade")) Then
                        ' Commits any pending cell edit so that QuantidadeAPagar is read as typed.
                        ' A resulting CellValueChanged returns early because fCalculando is set by
                        ' the callers.
                        grd.EndEdit()
                        For li As Integer = 0 To grd.RowCount - 1
                            If lRSComandaItemPromo.Fields("Produto") = grd.Rows(li).Cells("Produto").Value Then
                                ' Same-product gifts need strictly more than QtdeApartirDe to pay;
                                ' with QtdeApartirDe 2, the row must pay 3. A different-product
                                ' gift needs at least QtdeApartirDe and is blocked once
                                ' lComandaAnterior is set.
                                If ((lRSComandaItemPromo.Fields("Produto") = lRSComandaItemPromo.Fields("Brinde") And grd.Rows(li).Cells("QuantidadeAPagar").Value > lRSComandaItemPromo.Fields("QtdeApartirDe"))) _
                                    Or ((lRSComandaItemPromo.Fields("Produto") <> lRSComandaItemPromo.Fields("Brinde") And (grd.Rows(li).Cells("QuantidadeAPagar").Value >= lRSComandaItemPromo.Fields("QtdeApartirDe") And Not lComandaAnterior))) Then
                                    lTotal = 1
                                    If lRSComandaItemPromo.Fields("QtdeBrinde") > 0 Then lTotal = lRSComandaItemPromo.Fields("QtdeBrinde")
                                    ' Unico 0 repeats the gift per group bought. Any other value
                                    ' grants it once, in the Else branch below.
                                    If lRSComandaItemPromo.Fields("Unico") = 0 Then
                                        If lRSComandaItemPromo.Fields("QtdeApartirDe") > 0 Then
                                            If lRSComandaItemPromo.Fields("Produto") <> lRSComandaItemPromo.Fields("Brinde") Then
                                                'comprou o produto a partir de x , ganha o produto de graça
                                                Dim lQuantidadeAPagar As Decimal = 0, lQuantidadeBrinde As Decimal = 0, lMaiorMultiploQtde As Decimal = 0
                                                For ll As Integer = 0 To Me.grd.RowCount - 1
                                                    If Me.grd.Rows(ll).Cells("Produto").Value = lRSComandaItemPromo.Fields("Brinde") Then
                                                        Dim lRsCOmandaTempQuantidade As New Recordset
                                                        lQuantidadeAPagar = Me.grd.Rows(ll).Cells("QuantidadeAPagar").Value

                                                        Exit For
                                                    End If
                                                Next
                                                lMaiorMultiploQtde = Math.Floor(lRsComandaTemp.Fields("Quantidade") / lRSComandaItemPromo.Fields("QtdeApartirDe")) * lRSComandaItemPromo.Fields("QtdeApartirDe") * lRSComandaItemPromo.Fields("QtdeBrinde") / lRSComandaItemPromo.Fields("QtdeApartirDe")
                                                If lMaiorMultiploQtde > lQuantidadeAPagar Then lMaiorMultiploQtde = lQuantidadeAPagar
                                                lQuantidadeAPagar = lRSComandaItemPromo.Fields("QtdeApartirDe")
                                                lQuantidadeBrinde = lRSComandaItemPromo.Fields("QtdeBrinde")
                                                'VAI SOMANDO AS QUANTIDADES A PAGAR ATÉ CHEGAR NA QTDE DO ITEM E PROMOÇÃO, SE FICAR IGUAL, DÁ O BRINDE E RECOMEÇA
                                                'SE FOR MENOR, SOMA MAIS UMA VEZ E CHEGA NA QTDE A PAGAR PARA DAR MAIS UM BRINDE
                                                'SE FICAR DE SOBRA, PADRÃO =1, ACEITAR MAIS 1 PRODUTO SEM DAR OUTRO BRINDE
                                                '-----------------------------------------------------------------------------------------------------
                                                lTotal = Math.Floor(lRsComandaTemp.Fields("Quantidade") / lRSComandaItemPromo.Fields("QtdeApartirDe")) * lRSComandaItemPromo.Fields("QtdeBrinde")
                                                ' The line above sets lTotal to floor(Quantidade /
                                                ' QtdeApartirDe) × QtdeBrinde, using the quantity
                                                ' summed in the window. For example, 7 ordered with
                                                ' 3 and 1 gives 2. The result is capped here at this
                                                ' row's quantity to pay.
                                                If lTotal > grd.Rows(li).Cells("QuantidadeAPagar").Value Then lTotal = grd.Rows(li).Cells("QuantidadeAPagar").Value
                                            Else

                                                'COMPROU O PRODUTO ESTE, GANHA ESTE MESMO DE BRINDE
                                                lTotal = 0
                                                Dim lTotalCompra As Decimal, lTotalPromocao As Decimal, lTotalSomadoAPromocao As Decimal = 0, lTotalJaContabilizado As Decimal = 0
                                                Dim lQuantidadeAPagar As Decimal
                                                lTotalCompra = grd.Rows(li).Cells("QuantidadeAPagar").Value

                                                lQuantidadeAPagar = lRSComandaItemPromo.Fields("QtdeApartirDe")

                                                ' Walks complete groups of QtdeApartirDe paid plus
                                                ' QtdeBrinde free, up to the quantity to pay. Each
                                                ' group adds QtdeBrinde to lTotal. For example, 2
                                                ' paid plus 1 free with 7 to pay gives groups at 3
                                                ' and 6, so lTotal is 2.
                                                For lTotalPromocao = lRSComandaItemPromo.Fields("QtdeApartirDe") + lRSComandaItemPromo.Fields("QtdeBrinde") To grd.Rows(li).Cells("QuantidadeAPagar").Value Step lRSComandaItemPromo.Fields("QtdeApartirDe") + lRSComandaItemPromo.Fields("QtdeBrinde")
                                                    lTotalSomadoAPromocao += lRSComandaItemPromo.Fields("QtdeApartirDe")
                                                    lTotalJaContabilizado += lRSComandaItemPromo.Fields("QtdeBrinde")
                                                    If lTotalCompra >= (lTotalSomadoAPromocao + lTotalJaContabilizado) Then
                                                        lTotal = lTotalJaContabilizado
                                                    Else
                                                    End If
                                                Next

                                                'se a qtde apartir de for maior que o brinde verifica se sobrou um brinde a ser dado 
                                                If lRSComandaItemPromo.Fields("QtdeApartirDe") <> lRSComandaItemPromo.Fields("QtdeBrinde") Then
                                                    ' Handles a partial group after the loop: units
                                                    ' beyond QtdeApartirDe in the remainder also become
                                                    ' gifts. For example, 2 paid plus 3 free with 9 to
                                                    ' pay: one group gives 3, and the remainder of 4
                                                    ' exceeds 2 by 2, so lTotal is 5.
                                                    If (lTotalJaContabilizado + lTotalSomadoAPromocao) < grd.Rows(li).Cells("QuantidadeAPagar").Value Then
                                                        If grd.Rows(li).Cells("QuantidadeAPagar").Value - (lTotalJaContabilizado + lTotalSomadoAPromocao) > lRSComandaItemPromo.Fields("QtdeApartirDe") Then
                                                            lTotal = lTotal + (grd.Rows(li).Cells("QuantidadeAPagar").Value - lTotalJaContabilizado - lTotalSomadoAPromocao - lRSComandaItemPromo.Fields("QtdeApartirDe"))
                                                        Else
                                                        End If
                                                    Else

                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' With no minimum set, the whole quantity to pay
                                            ' becomes the gift.
                                            lTotal = grd.Rows(li).Cells("QuantidadeAPagar").Value
                                        End If
                                    Else
                                        'So dava um se fosse apenas 1 produto na comanda 
                                        If (lTotal = 1 And grd.Rows.Count = 1 And grd.Rows(li).Cells("QuantidadeAPagar").Value = 1) Then lTotal = 0
                                        'não pode ficar sobrando
                                        If lTotal > grd.Rows(li).Cells("QuantidadeAPagar").Value - lRSComandaItemPromo.Fields("QtdeApartirDe") And grd.Rows(li).Cells("QuantidadeAPagar").Value - lRSComandaItemPromo.Fields("QtdeApartirDe") > 0 Then lTotal = grd.Rows(li).Cells("QuantidadeAPagar").Value - lRSComandaItemPromo.Fields("QtdeApartirDe")
                                        'não pode ganhar mais do que tem, nem 3 para ganhar um em promoções de 3 compre 1
                                        If lTotal > lRSComandaItemPromo.Fields("Quantidade") Then lTotal = lRSComandaItemPromo.Fields("Quantidade")
                                        ' Only the first single grant in a pass counts; later ones
                                        ' become 0. Setting the flag also blocks later
                                        ' different-product gifts in the test above.
                                        If lComandaAnterior Then lTotal = 0
                                        lComandaAnterior = True
                                    End If
                                    ' A different product is priced from the terminal's price list
                                    ' at the server's current date. It must be active and have a
                                    ' positive price, otherwise the gift is valued at 0. The
                                    ' promoted row's QuantidadeBrinde stays 0, since only its
                                    ' value reflects the gift.
                                    If lRSComandaItemPromo.Fields("Brinde") > 0 And lRSComandaItemPromo.Fields("Brinde") <> lRSComandaItemPromo.Fields("Produto") Then
                                        lGerouBrinde = lRSComandaItemPromo.Fields("Brinde")
                                        Dim lSQL As String
                                        lSQL = "select Produto.Codigo, Produto.Nome, Tabela.Preco as EXPrecoVenda "
                                        lSQL = lSQL & "from Produto "
                                        lSQL = lSQL & "inner join tabelalistapreco(" & glTblPDVTerminal("ListaPreco") & ",getdate(),0,0) as tabela on tabela.Produto = Produto.Codigo and Produto.Unidade = tabela.un "
                                        lSQL = lSQL & "where produto.inativo = 0 And Tabela.Preco > 0 and produto.codigo = " & lRSComandaItemPromo.Fields("Brinde")
                                        lRSProduto.OpenService(lSQL, "Produto", "GERAL", False, True, 0)
                                        If lRSProduto.EOF = False Then
                                            lValorUnitario = lRSProduto.Fields("EXPrecoVenda")
                                        Else
                                            lValorUnitario = 0
                                        End If
                                        grd.Rows(li).Cells("QuantidadeBrinde").Value = 0
                                    Else
                                        ' For a same-product gift, the cheapest unit price found
                                        ' in the window sets its value.
                                        lGerouBrinde = lRSComandaItemPromo.Fields("Produto")
                                        lValorUnitario = lRsComandaTemp.Fields("ValorUnitario")
                                        grd.Rows(li).Cells("QuantidadeBrinde").Value = lTotal
                                    End If
                                    grd.Rows(li).Cells("ValorBrinde").Value = lTotal * lValorUnitario
                                    lRSTempComandaBrinde.Add("")
                                    lRSTempComandaBrinde.Add("Comanda", lRSComanda.Fields("Comanda"))
                                    lRSTempComandaBrinde.Add("Produto", lGerouBrinde)
                                    lRSTempComandaBrinde.Add("Quantidade", lTotal)
                                    lRSTempComandaBrinde.Add("ValorUnitario", lValorUnitario)
                                    dbCupomLite.Execute("INSERT INTO TempComandaBrinde " & lRSTempComandaBrinde.Insert)
                                    ' fTotalBrinde accumulates across all promotions and rows.
                                    ' AtualizaTotal subtracts it from the total to pay.
                                    fTotalBrinde += lTotal * lValorUnitario
                                End If
                            End If
                        Next
                    End If
                    lRSComandaItemPromo.MoveNext()
                End While
            End If
            lComandaAnterior = True
            lRSComanda.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' The handler writes cells that raise this event again. The flag turns those nested calls into
    ''' no-ops, and Finally clears it even when an error or message box interrupts.
    ''' </summary>
    Private Sub Grd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellValueChanged
        If fCalculando Then Exit Sub
        fCalculando = True
        Try
            If grd.Columns("QuantidadeAPagar").Index = e.ColumnIndex Then
                If IsNumeric(grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value) Then
                    ' The quantity to pay must lie between 0 and the row's Quantidade. Anything
                    ' else, including non-numeric text, zeroes both the quantity and its total.
                    If grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value >= 0 And grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value <= grd.Rows(e.RowIndex).Cells("Quantidade").Value Then
                        grd.Rows(e.RowIndex).Cells("ValorTotal").Value = grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value * grd.Rows(e.RowIndex).Cells("ValorUnitario").Value
                    Else
                        MsgBox("Quantidade inválida!", MsgBoxStyle.Critical, "Mensagem")
                        grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = 0
                        grd.Rows(e.RowIndex).Cells("ValorTotal").Value = 0
                    End If
                Else
                    grd.Rows(e.RowIndex).Cells("ValorTotal").Value = 0
                    grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = 0
                End If
                AtualizaTotal()
            End If
            If grd.Columns("ValorTotal").Index = e.ColumnIndex Then
                If IsNumeric(grd.Rows(e.RowIndex).Cells("ValorTotal").Value) Then
                    If grd.Rows(e.RowIndex).Cells("ValorTotal").Value >= 0 And grd.Rows(e.RowIndex).Cells("ValorTotal").Value <= grd.Rows(e.RowIndex).Cells("ValorUnitario").Value * grd.Rows(e.RowIndex).Cells("Quantidade").Value Then
                        ' Equals ValorTotal / ValorUnitario. For example, 25.00 at a unit price of
                        ' 12.50 gives 2. The allowed range is 0 to ValorUnitario × Quantidade.
                        grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = grd.Rows(e.RowIndex).Cells("Quantidade").Value / (grd.Rows(e.RowIndex).Cells("ValorUnitario").Value * grd.Rows(e.RowIndex).Cells("Quantidade").Value) * grd.Rows(e.RowIndex).Cells("ValorTotal").Value
                    Else
                        MsgBox("Valor inválido!", MsgBoxStyle.Critical, "Mensagem")
                        grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = 0
                        grd.Rows(e.RowIndex).Cells("ValorTotal").Value = 0
                    End If
                Else
                    grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = 0
                    grd.Rows(e.RowIndex).Cells("ValorTotal").Value = 0
                End If
                AtualizaTotal()
            End If
            If grd.Columns("Rateio").Index = e.ColumnIndex Then
                If IsNumeric(grd.Rows(e.RowIndex).Cells("Rateio").Value) Then
                    ' Rateio must be a whole number of at least 1; otherwise it falls back to 1.
                    If grd.Rows(e.RowIndex).Cells("Rateio").Value >= 1 And CInt(grd.Rows(e.RowIndex).Cells("Rateio").Value) = grd.Rows(e.RowIndex).Cells("Rateio").Value Then

                    Else
                        MsgBox("Rateio inválido!", MsgBoxStyle.Critical, "Mensagem")
                        grd.Rows(e.RowIndex).Cells("Rateio").Value = 1
                    End If
                Else
                    grd.Rows(e.RowIndex).Cells("Rateio").Value = 1
                End If
                ' Splits the quantity evenly and stores it as text with two decimals. For example,
                ' 3 split 2 ways gives 1.50, and the total is then computed from that text.
                grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = Format(grd.Rows(e.RowIndex).Cells("Quantidade").Value / grd.Rows(e.RowIndex).Cells("Rateio").Value, "#,###,##0.00")
                grd.Rows(e.RowIndex).Cells("ValorTotal").Value = grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value * grd.Rows(e.RowIndex).Cells("ValorUnitario").Value
                AtualizaTotal()
            Else
                ' Any other edit on a row whose Rateio exceeds 1 restores Quantidade / Rateio, so
                ' the split overrides a typed quantity or total.
                If grd.Rows(e.RowIndex).Cells("Rateio").Value > 1 Then
                    grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value = Format(grd.Rows(e.RowIndex).Cells("Quantidade").Value / grd.Rows(e.RowIndex).Cells("Rateio").Value, "#,###,##0.00")
                    grd.Rows(e.RowIndex).Cells("ValorTotal").Value = grd.Rows(e.RowIndex).Cells("QuantidadeAPagar").Value * grd.Rows(e.RowIndex).Cells("ValorUnitario").Value
                    AtualizaTotal()
                End If
            End If
        Finally
            fCalculando = False
        End Try

    End Sub

    Private Sub AtualizaTotal()
        Dim lTotal As Double = 0
        For li As Integer = 0 To grd.RowCount - 1
            ' Split rows add the unrounded quantity share times price. Other rows add their
            ' ValorTotal cell.
            If grd.Rows(li).Cells("Rateio").Value > 1 Then
                lTotal = lTotal + (grd.Rows(li).Cells("Quantidade").Value / grd.Rows(li).Cells("Rateio").Value) * grd.Rows(li).Cells("ValorUnitario").Value
            Else
                lTotal = lTotal + glCommander.ValNull(grd.Rows(li).Cells("ValorTotal").Value, "**")
            End If
        Next

        ' Gifts are rebuilt before the labels, because fTotalBrinde is read just below.
        ApuraBrindes()
        If fTotalBrinde = 0 And glComandaDesconto = 0 Then
            lblSubTotal.Text = ""
            lblBrinde.Text = ""
        Else
            lblSubTotal.Text = "Subtotal: " & Format(lTotal, "###,##0.00")
            If fTotalBrinde > 0 And glComandaDesconto = 0 Then lblBrinde.Text = "Brinde: " & Format(fTotalBrinde, "###,##0.00")
            If fTotalBrinde = 0 And glComandaDesconto > 0 Then lblBrinde.Text = "Desconto: " & Format(glComandaDesconto, "###,##0.00")
            If fTotalBrinde > 0 And glComandaDesconto > 0 Then lblBrinde.Text = "Brinde + Desconto: " & Format(fTotalBrinde + glComandaDesconto, "###,##0.00")
        End If
        ' pbTotalAPagar is the subtotal minus gifts and glComandaDesconto. The KG/Livre discount
        ' is subtracted only in the displayed total. For example, a 100.00 subtotal with 10.00 of
        ' gifts and 5.00 of discount gives 85.00.
        pbTotalAPagar = lTotal - fTotalBrinde - glComandaDesconto
        lblTotal.Text = "Total: " & Format(pbTotalAPagar, "###,##0.00")

        ' Reset each time, so the KG/Livre discount is 0 whenever fBalancaSomenteUmLivre is off.
        pbValorDescontoKGLivre = 0.00
        lblDesconto.Text = ""
        If fBalancaSomenteUmLivre Then
            If grd.RowCount > 0 Then
                pbValorDescontoKGLivre = CalculaDescontoBalancaRefeicao(0)
                pbValorDescontoKGLivre += CalculaDescontoBalancaRefeicao(1)
                If pbValorDescontoKGLivre > 0 Then lblDesconto.Visible = True Else lblDesconto.Visible = False
                lblDesconto.Text = "Descontos KG/Livre: R$ " & Format(pbValorDescontoKGLivre, "###,###,##0.00")
                ' If the KG/Livre discount would exceed the total, RemoverDescontoKGLivre turns
                ' fBalancaSomenteUmLivre off. Later calls then skip the discount until that flag
                ' is set again.
                If pbTotalAPagar >= pbValorDescontoKGLivre Then
                    lblTotal.Text = "Total: " & Format(pbTotalAPagar - pbValorDescontoKGLivre, "###,##0.00")
                Else
                    RemoverDescontoKGLivre()
                    lblTotal.Text = "Total: " & Format(pbTotalAPagar, "###,##0.00")
                End If
            Else
                lblDesconto.Visible = False
            End If
        End If
        ' Must run last, because it reads pbTotalAPagar and pbValorDescontoKGLivre and may
        ' overwrite lblTotal.
        CalculaExibeAcrescimoGarcom()
    End Sub

    ''' <summary>
    ''' Computes the service fee as a percentage of pbTotalAPagar and keeps it in fAcrescimoValor.
    ''' fAcrescimoValor stays 0 when fUsarAcrecimoServGarcom is off.
    ''' </summary>
    Public Sub CalculaExibeAcrescimoGarcom()
        Dim lTotalAcrecimo As Double = 0

        lblAcrescimo.Text = ""
        fAcrescimoValor = 0.00

        If fUsarAcrecimoServGarcom Then
            ' The fee is truncated, not rounded. For example, 87.35 at 10% is 8.735, which becomes
            ' 8.73.
            lTotalAcrecimo = TruncateDecimal(pbTotalAPagar * fAcrescimo / 100, 2)
            fAcrescimoValor = lTotalAcrecimo
            If lTotalAcrecimo = 0 Then
                lblAcrescimo.Text = ""
            Else
                lblAcrescimo.Text = "Acrés. " & Format(fAcrescimo, "###,##0.##") & "% serv./garçom: " & Format(lTotalAcrecimo, "###,##0.00")
            End If
            lblTotal.Text = "Total: " & Format(pbTotalAPagar + lTotalAcrecimo, "###,##0.00")
            ' The fee is taken on the total before the KG/Livre discount, but the discount is
            ' still subtracted from the total shown.
            If pbTotalAPagar >= pbValorDescontoKGLivre Then lblTotal.Text = "Total: " & Format(pbTotalAPagar - pbValorDescontoKGLivre + lTotalAcrecimo, "###,##0.00")
        End If
    End Sub

    ''' <summary>
    ''' Cuts toward zero at the given number of decimals. For example, with precision 2, 8.735
    ''' becomes 873.5, then 873, then 8.73; and -1.239 becomes -1.23.
    ''' </summary>
    Public Function TruncateDecimal(value As Decimal, precision As Integer) As Decimal
        Dim stepValue As Decimal = CDec(Math.Pow(10, CDbl(precision)))
        Dim tmp As Decimal = Math.Truncate(stepValue * value)
        Return tmp / stepValue
    End Function

    Private Sub Grd_DoubleClick(sender As Object, e As EventArgs) Handles grd.DoubleClick
        If grd.CurrentCell Is Nothing Then Exit Sub
        ' Double-clicks on the editable columns are left to cell editing. Any other cell opens the
        ' item-notes dialog for that row's product.
        If grd.CurrentCell.ColumnIndex = grd.Columns("QuantidadeAPagar").Index Or grd.CurrentCell.ColumnIndex = grd.Columns("ValorTotal").Index Or grd.CurrentCell.ColumnIndex = grd.Columns("Rateio").Index Then Exit Sub
        If grd.RowCount > 0 Then
            frmComandaItemObservacao.pbProduto = grd.Rows(grd.CurrentCell.RowIndex).Cells("Produto").Value
            frmComandaItemObservacao.pbProdutoNome = grd.Rows(grd.CurrentCell.RowIndex).Cells("ProdutoNome").Value
            frmComandaItemObservacao.ShowDialog()
        End If
    End Sub

    Private Sub TxtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        ' Only digits and Backspace reach txtCodigo; every other key is suppressed.
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar = Chr(Keys.Back) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid from this terminal's ComandaTemp: one row per product and unit price with
    ''' the quantity still open, all of it to pay, and the tabs loaded in lblComandas; then the
    ''' totals. frmComandaAdicionarItem and frmComandaTransferencia call it on the default instance.
    ''' </summary>
    Public Sub AtualizaGrid()
        Dim rsItens As New Recordset
        Dim lComandas As String = ""
        Dim lTerminal As Long = glTblPDVTerminal("Codigo")

        ' The columns are built once, on the first load; later reloads only clear the rows.
        If grd.ColumnCount = 0 Then MontaGrid()
        ' Suppresses Grd_CellValueChanged while rows are added and totals recomputed.
        fCalculando = True
        Try
            grd.Rows.Clear()
            ' The query groups by product, name and price, so one product ordered at two prices
            ' appears as two rows. The quantity shown is net of what has already been paid.
            MyExtensions.OpenService(rsItens, "SELECT Produto, ProdutoNome, ValorUnitario, SUM(Quantidade - QuantidadePaga) AS Quantidade, MIN(Data) AS Data FROM ComandaTemp WHERE PDVTerminal = " & lTerminal & " GROUP BY Produto, ProdutoNome, ValorUnitario ORDER BY MIN(Data)", "ComandaTemp", "GERAL", False, True, 0)
            Do While Not rsItens.EOF
                Dim lBalancaTipo As Object
                ' Reads the scale type from the local Produto table inside dbGeralLite's current
                ' transaction. The value feeds the hidden BalancaTipo column.
                Using vpCmd As New System.Data.SQLite.SQLiteCommand("SELECT BalancaTipo FROM Produto WHERE Codigo = @Codigo", dbGeralLite.NetConnection, dbGeralLite.NetTransaction)
                    vpCmd.Parameters.AddWithValue("@Codigo", CLng(rsItens.Fields("Produto")))
                    lBalancaTipo = vpCmd.ExecuteScalar()
                End Using
                ' Values follow the column order from MontaGrid: gift columns start at 0, the
                ' whole quantity is set to pay, and Rateio starts at 1.
                grd.Rows.Add(rsItens.Fields("Produto"), rsItens.Fields("ProdutoNome"), rsItens.Fields("Quantidade"), rsItens.Fields("ValorUnitario"), 0, 0,
                             rsItens.Fields("Quantidade"), rsItens.Fields("Quantidade") * rsItens.Fields("ValorUnitario"), rsItens.Fields("Data"), glCommander.ValNull(lBalancaTipo, ""), 1)
                rsItens.MoveNext()
            Loop

            ' Lists each loaded tab number once, in ascending order, separated by commas.
            MyExtensions.OpenService(rsItens, "SELECT DISTINCT Comanda FROM ComandaTemp WHERE PDVTerminal = " & lTerminal & " ORDER BY Comanda", "ComandaTemp", "GERAL", False, True, 0)
            Do While Not rsItens.EOF
                If lComandas <> "" Then lComandas &= ", "
                lComandas &= glCommander.ValNull(rsItens.Fields("Comanda"), "**")
                rsItens.MoveNext()
            Loop
            lblComandas.Text = "Comandas: " & lComandas
            AtualizaTotal()
        Finally
            fCalculando = False
        End Try
    End Sub

    ''' <summary>
    ''' The grid's columns; QuantidadeAPagar, ValorTotal and Rateio (6, 7 and 10, the positions
    ''' ValidKeyPress filters) are the ones the cashier edits.
    ''' </summary>
    Private Sub MontaGrid()
        grd.Columns.Clear()
        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.RowHeadersVisible = False
        grd.Columns.Add("Produto", "Cód.")
        grd.Columns.Add("ProdutoNome", "Descrição")
        grd.Columns.Add("Quantidade", "Qtde")
        grd.Columns.Add("ValorUnitario", "Preço UN")
        grd.Columns.Add("QuantidadeBrinde", "Qtde Brinde")
        grd.Columns.Add("ValorBrinde", "Valor Brinde")
        grd.Columns.Add("QuantidadeAPagar", "Qtde a Pagar")
        grd.Columns.Add("ValorTotal", "Total a Pagar")
        grd.Columns.Add("Data", "Pedido")
        grd.Columns.Add("BalancaTipo", "Balança")
        grd.Columns.Add("Rateio", "Rateio")
        For Each lColuna As DataGridViewColumn In grd.Columns
            ' All columns except QuantidadeAPagar, ValorTotal and Rateio are read-only.
            lColuna.ReadOnly = lColuna.Name <> "QuantidadeAPagar" And lColuna.Name <> "ValorTotal" And lColuna.Name <> "Rateio"
        Next
        ' Hidden from the cashier, but CalculaDescontoBalancaRefeicao reads this column.
        grd.Columns("BalancaTipo").Visible = False
        grd.Columns("ProdutoNome").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        grd.Columns("ValorUnitario").DefaultCellStyle.Format = "###,##0.00"
        grd.Columns("ValorBrinde").DefaultCellStyle.Format = "###,##0.00"
        grd.Columns("ValorTotal").DefaultCellStyle.Format = "###,##0.00"
    End Sub

    ''' <summary>
    ''' The scale's meals with only one charged per kind (fBalancaSomenteUmLivre): byTipo 0 the rows
    ''' weighed by the kilo (BalancaTipo "P"), 1 the other scale rows ("Livre"). The discount is what
    ''' the rows of that kind add up to beyond the dearest of them. AtualizaTotal adds the results
    ''' for 0 and for 1 into pbValorDescontoKGLivre.
    ''' </summary>
    Private Function CalculaDescontoBalancaRefeicao(ByVal byTipo As Integer) As Decimal
        Dim lTotal As Decimal = 0, lMaior As Decimal = 0

        For li As Integer = 0 To grd.RowCount - 1
            Dim lBalancaTipo As String = grd.Rows(li).Cells("BalancaTipo").Value
            ' Rows with no scale type are skipped, and every non-empty type other than "P" counts
            ' as kind 1. For example, P rows totalling 30, 25 and 20 give 75 − 30 = 45.
            If lBalancaTipo <> "" AndAlso (lBalancaTipo = "P") = (byTipo = 0) Then
                ' Uses ValorTotal, so editing the amount to pay on a scale row changes the
                ' discount.
                Dim lValor As Decimal = glCommander.ValNull(grd.Rows(li).Cells("ValorTotal").Value, "**")
                lTotal += lValor
                If lValor > lMaior Then lMaior = lValor
            End If
        Next
        Return lTotal - lMaior
    End Function

    ''' <summary>
    ''' R, or AtualizaTotal when the KG/Livre discount exceeds the total: the discount is dropped
    ''' for the tabs on the screen.
    ''' </summary>
    Private Sub RemoverDescontoKGLivre()
        ' Clearing the flag lasts beyond this call, so AtualizaTotal stops applying the KG/Livre
        ' discount afterwards.
        fBalancaSomenteUmLivre = False
        pbValorDescontoKGLivre = 0
        lblDesconto.Text = ""
        lblDesconto.Visible = False
    End Sub

End Class
