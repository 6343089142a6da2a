' Settles or transfers the items of restaurant tabs that were loaded into this terminal's
' ComandaTemp working table. AtualizaTemp copies a tab's open Comanda items into ComandaTemp for
' the current PDV terminal. BaixarComanda then reads those rows back for the same terminal, so
' they must be loaded first. For each grid row it spreads the quantity to pay over matching
' ComandaTemp rows, oldest first. Each portion is either written to history or moved to a
' destination tab, and the source rows are then deleted or updated. After each record, the tab's
' customer card is freed if nothing is left open, and an unfinished delivery order is closed and
' its status message sent.
Imports CentralCompumate.Net

Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' byComandaDestino 0 settles the items into history under byControleMovimento, and a positive
    ''' value moves them to that tab and byMesaDestino instead. Grid rows are handled in order.
    ''' Every ComandaTemp record touched is deleted when fully consumed, or has its paid quantity
    ''' raised when only part of it is used.
    ''' </summary>
    Public Sub BaixarComanda(ByVal byControleMovimento As String, Optional ByVal byComandaDestino As Double = 0, Optional ByVal byOperadorOrigem As Integer = 0, Optional ByVal byMesaDestino As Double = 0, Optional byControleGuid As String = "")

        Dim rsComanda As New CentralCompumate.Net.Recordset
        Dim rsComandaTemp As New CentralCompumate.Net.Recordset
        Dim strSQL As String
        Dim dblQtdItem As Decimal
        Dim dblQtdItemTotal As Decimal
        Dim blnDesativarConta As Boolean
        Dim sngRateioBXComanda As Decimal
        Dim rsItem As New CentralCompumate.Net.Recordset
        Dim rsComandaTransf As New CentralCompumate.Net.Recordset
        Dim rsComandaItemObs As New CentralCompumate.Net.Recordset
        ' In the transfer path, dblControleComanda holds the Controle of the newly created
        ' destination Comanda row. Both the transfer record and the copied observations point to
        ' it.
        Dim dblControleComandaTransf As Double = 0
        Dim dblControleComanda As Double = 0
        ' Rows whose QuantidadeAPagar is zero or negative are skipped entirely.
        For i = 0 To grd.RowCount - 1
            If grd.Rows(i).Cells("QuantidadeAPagar").Value > 0 Then

                ' dblQtdItem is the amount of this grid row already allocated to earlier records,
                ' and dblQtdItemTotal is the amount taken from the current record.
                dblQtdItem = 0
                dblQtdItemTotal = 0
                blnDesativarConta = False

                sngRateioBXComanda = 0


                ' The query does not filter on tab number, so when several tabs are loaded for
                ' this terminal, one grid row draws on all of them, oldest Data first.
                strSQL = "SELECT ComandaTemp.*, ComandaCadastro.Cliente"
                strSQL += " FROM ComandaTemp"
                strSQL += " LEFT JOIN ComandaCadastro ON ComandaTemp.Comanda = ComandaCadastro.Codigo"
                strSQL += " WHERE ComandaTemp.PDVTerminal = " & PDV.glTblPDVTerminal("Codigo")
                strSQL += " AND ComandaTemp.Produto = " & grd.Rows(i).Cells("Produto").Value
                ' Turns comma-decimal text into SQL number text: "12,50" becomes "12.50", and
                ' "1.234,50" becomes "1234.50".
                strSQL += " AND ComandaTemp.ValorUnitario = " & Replace(Replace(CStr(grd.Rows(i).Cells("ValorUnitario").Value), ".", ""), ",", ".")
                strSQL += " ORDER BY ComandaTemp.Data"
                MyExtensions.OpenService(rsComandaTemp, strSQL, "ComandaTemp", "GERAL", False, True, 0)

                Do While Not rsComandaTemp.EOF
                    ' Remaining to allocate is compared with the record's open quantity. For
                    ' example, to pay 5 against records open 3 then 4: the first takes 3 and is
                    ' fully consumed, the second takes the last 2 and stays open.
                    If grd.Rows(i).Cells("QuantidadeAPagar").Value - dblQtdItem = rsComandaTemp.Fields("Quantidade") - rsComandaTemp.Fields("QuantidadePaga") Then
                        dblQtdItemTotal = rsComandaTemp.Fields("Quantidade") - rsComandaTemp.Fields("QuantidadePaga")
                        blnDesativarConta = True
                    Else
                        ' Asking for more than the record holds takes only its open quantity and
                        ' marks it fully consumed; the rest goes to the next record.
                        If grd.Rows(i).Cells("QuantidadeAPagar").Value - dblQtdItem > rsComandaTemp.Fields("Quantidade") - rsComandaTemp.Fields("QuantidadePaga") Then
                            dblQtdItemTotal = rsComandaTemp.Fields("Quantidade") - rsComandaTemp.Fields("QuantidadePaga")
                            blnDesativarConta = True
                        Else
                            ' Less than the record holds: the record keeps the difference open and
                            ' is not deleted.
                            dblQtdItemTotal = grd.Rows(i).Cells("QuantidadeAPagar").Value - dblQtdItem
                            blnDesativarConta = False
                        End If
                    End If

                    ' The stored Rateio is one less than the grid's, never below 1: 3 gives 2,
                    ' while 2 and 1 both give 1.
                    sngRateioBXComanda = grd.Rows(i).Cells("Rateio").Value - 1
                    If grd.Rows(i).Cells("Rateio").Value - 1 < 1 Then sngRateioBXComanda = 1


                    '---------------------------------------
                    'TRANSFERE A COMANDA PARA OUTRO CARTÃO
                    '---------------------------------------
                    If byComandaDestino > 0 Then


                        ' A new GUID is drawn on every pass but used only while the parameter is
                        ' empty. Because the parameter is then overwritten, all records moved in
                        ' one call share the first GUID.
                        Dim objControleGuid As Guid = Guid.NewGuid
                        If byControleGuid = "" Then byControleGuid = objControleGuid.ToString

                        ' Exit Sub ends the whole settlement, so records and grid rows processed
                        ' before this one keep their writes.
                        If rsComandaTemp.Fields("Comanda") = byComandaDestino Then
                            MsgBox("Comanda Origem Igual Comanda Destino. Verifique!", MsgBoxStyle.Critical, "Mensagem")
                            Exit Sub
                        Else
                            ' When the Comanda row behind this temp record is missing, nothing is
                            ' copied, but the delete or update steps further down still run for
                            ' it.
                            MyExtensions.OpenService(rsItem, "Select * From Comanda Where Controle = " & rsComandaTemp.Fields("Controle"), "Comanda", "GERAL", False, True, 0)

                            If Not rsItem.EOF Then

                                'CRIA COMANDA ORIGINAL DOS PRODUTOS TRANSFERIDOS
                                rsComandaTransf.Add()
                                ' The destination row carries only the quantity being moved, with
                                ' nothing paid, and copies the production, combo and seller fields
                                ' so the item keeps its kitchen state.
                                rsComandaTransf.Add("Comanda", byComandaDestino, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Mesa", byMesaDestino, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Produto", rsItem.Fields("Produto"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Quantidade", CDec(dblQtdItemTotal))
                                rsComandaTransf.Add("QuantidadePaga", 0)
                                rsComandaTransf.Add("Rateio", sngRateioBXComanda)
                                rsComandaTransf.Add("ValorUnitario", rsItem.Fields("ValorUnitario"))
                                rsComandaTransf.Add("Status", rsItem.Fields("Status"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Encerrada", rsItem.Fields("Encerrada"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Data", rsItem.Fields("Data"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataProducaoIni", rsItem.Fields("DataProducaoIni"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataProducaoFim", rsItem.Fields("DataProducaoFim"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataEntrega", rsItem.Fields("DataEntrega"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("ComboQuantidade", rsItem.Fields("ComboQuantidade"))
                                rsComandaTransf.Add("ProdutoCombo", rsItem.Fields("ProdutoCombo"))
                                rsComandaTransf.Add("ProdutoComboControle", rsItem.Fields("ProdutoComboControle"))
                                rsComandaTransf.Add("Observacao", rsItem.Fields("Observacao"), Recordset.TP.tpstring)
                                rsComandaTransf.Add("Vendedor", rsItem.Fields("Vendedor"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Guid", rsItem.Fields("Guid"), Recordset.TP.tpstring)
                                rsComandaTransf.Add("StatusSeparando", rsItem.Fields("StatusSeparando"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("ControleGuid", byControleGuid, Recordset.TP.tpstring)
                                rsComandaTransf.Add("DataAlt", rsItem.Fields("DataAlt"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("OperadorAlt", rsItem.Fields("OperadorAlt"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("DataTransmissao", rsItem.Fields("DataTransmissao"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("id", rsItem.Fields("id"), Recordset.TP.tpnumeric)
                                ' The "@Controle" placeholder is filled by the insert, and the
                                ' value ExecuteServiceID returns is taken as the new row's
                                ' Controle.
                                rsComandaTransf.Add("Controle", "@Controle", Recordset.TP.tpnumeric)
                                Dim GuidComanda As Guid = System.Guid.NewGuid
                                ' Retries the same insert with the same GUID until a positive
                                ' Controle comes back; there is no other way out of this loop.
                                Do
                                    dblControleComanda = ExecuteServiceID("INSERT INTO Comanda " & rsComandaTransf.Insert, "GERAL", GuidComanda, False, True)
                                Loop While dblControleComanda <= 0


                                'CRIA COMANDA PARA CONTROLE DE TRANSFERENCIA
                                rsComandaTransf.Add()
                                ' Links the transfer record to the new destination row. Quantidade
                                ' is the source item's open quantity before the move,
                                ' QuantidadeTransferida is the part moved, and the Origem fields
                                ' keep where it came from.
                                rsComandaTransf.Add("ControleComanda", dblControleComanda, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Comanda", byComandaDestino, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Mesa", byMesaDestino, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Produto", rsItem.Fields("Produto"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Quantidade", rsItem.Fields("Quantidade") - rsItem.Fields("QuantidadePaga"))
                                rsComandaTransf.Add("QuantidadeTransferida", dblQtdItemTotal)
                                rsComandaTransf.Add("Rateio", sngRateioBXComanda)
                                rsComandaTransf.Add("ValorUnitario", rsItem.Fields("ValorUnitario"))
                                rsComandaTransf.Add("Status", rsItem.Fields("Status"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Encerrada", rsItem.Fields("Encerrada"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Data", rsItem.Fields("Data"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataProducaoIni", rsItem.Fields("DataProducaoIni"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataProducaoFim", rsItem.Fields("DataProducaoFim"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("DataEntrega", rsItem.Fields("DataEntrega"), Recordset.TP.tpdate)
                                rsComandaTransf.Add("ComboQuantidade", rsItem.Fields("ComboQuantidade"))
                                rsComandaTransf.Add("ProdutoCombo", rsItem.Fields("ProdutoCombo"))
                                rsComandaTransf.Add("ProdutoComboControle", rsItem.Fields("ProdutoComboControle"))
                                rsComandaTransf.Add("ControleGuid", rsItem.Fields("ControleGuid").ToString, Recordset.TP.tpstring)
                                rsComandaTransf.Add("Observacao", rsItem.Fields("Observacao"), Recordset.TP.tpstring)
                                rsComandaTransf.Add("Vendedor", rsItem.Fields("Vendedor"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("Guid", rsItem.Fields("Guid"), Recordset.TP.tpstring)
                                rsComandaTransf.Add("OperadorOrigem", byOperadorOrigem, Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("ComandaOrigem", rsItem.Fields("Comanda"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("MesaOrigem", rsItem.Fields("Mesa"), Recordset.TP.tpnumeric)
                                rsComandaTransf.Add("StatusSeparando", rsItem.Fields("StatusSeparando"), Recordset.TP.tpnumeric)
                                PDV.glCommander.AtribuirDataOperador(rsComandaTransf)
                                rsComandaTransf.Add("Controle", "@Controle", Recordset.TP.tpnumeric)
                                Dim Guid As Guid = Guid.NewGuid
                                Do
                                    dblControleComandaTransf = ExecuteServiceID("INSERT INTO ComandaTransferencia " & rsComandaTransf.Insert, "GERAL", Guid, False, True)
                                Loop While dblControleComandaTransf <= 0

                                ' On a partial move, the moved amount is counted as paid on the
                                ' source Comanda row so it no longer shows as open: open 4, moving
                                ' 2, raises QuantidadePaga by 2. ComandaTemp is not changed here.
                                If Not blnDesativarConta Then
                                    Guid = Guid.NewGuid()
                                    rsComandaTransf.Add()
                                    rsComandaTransf.Add("QuantidadePaga", rsItem.Fields("QuantidadePaga") + dblQtdItemTotal)
                                    ExecuteService("UPDATE Comanda " & rsComandaTransf.Update & " WHERE Controle = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)
                                End If

                                If dblControleComandaTransf > 0 Then
                                    ' The source item's observations are re-inserted under the new
                                    ' destination Controle. The originals stay on the source row
                                    ' and are deleted below only when that row is fully consumed.
                                    MyExtensions.OpenService(rsComandaItemObs, "SELECT * FROM ComandaItemObservacao WHERE ControleComanda = " & rsComandaTemp.Fields("Controle"), "ComandaItemObservacao", "GERAL", False, True, 0)
                                    Do While Not rsComandaItemObs.EOF
                                        rsComandaItemObs.Fields("ControleComanda") = dblControleComanda
                                        rsComandaItemObs.EndAdd()

                                        rsComandaItemObs.Add("Controle", "@Controle", Recordset.TP.tpnumeric)
                                        Dim Guid12 As Guid = Guid.NewGuid

                                        ' On a failed insert the operator may retry or cancel;
                                        ' cancelling leaves that observation uncopied and moves on
                                        ' to the next one.
                                        Do While ExecuteServiceID("INSERT INTO ComandaItemObservacao " & rsComandaItemObs.Insert(True), "GERAL", Guid12, False, True) <= 0
                                            If MsgBox("Falha ao gravar o item. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Do
                                        Loop

                                        rsComandaItemObs.MoveNext()
                                    Loop
                                End If

                            End If
                        End If

                    Else

                        ' Settlement path. History gets the net unit value (ValorUnitario minus
                        ' ValorComplemento, e.g. 15 and 3 give 12) alongside both parts. A missing
                        ' customer is recorded as "**", and a record with no ControleGuid gets a
                        ' fresh GUID.
                        GravarComandaHistorico(rsComandaTemp.Fields("Comanda"),
                                               rsComandaTemp.Fields("Produto"),
                                               dblQtdItemTotal,
                                               CDec(rsComandaTemp.Fields("ValorUnitario") - rsComandaTemp.Fields("ValorComplemento")),
                                               CDec(rsComandaTemp.Fields("ValorUnitario")),
                                               CDec(rsComandaTemp.Fields("ValorComplemento")),
                                               rsComandaTemp.Fields("Encerrada"),
                                               rsComandaTemp.Fields("Data"),
                                               byControleMovimento,
                                               rsComandaTemp.Fields("Mesa"),
                                               rsComandaTemp.Fields("Vendedor"),
                                               PDV.glCommander.ValNull(rsComandaTemp.Fields("Cliente"), "**"),
                                               rsComandaTemp.Fields("Controle"),
                                               PDV.glCommander.ValNull(rsComandaTemp.Fields("DataProducaoIni"), ""),
                                               PDV.glCommander.ValNull(rsComandaTemp.Fields("DataProducaoFim"), ""),
                                               PDV.glCommander.ValNull(rsComandaTemp.Fields("DataEntrega"), ""),
                                               rsComandaTemp.Fields("Status"),
                                               rsComandaTemp.Fields("StatusSeparando"),
                                               rsComandaTemp.Fields("Observacao"),
                                               rsComandaTemp.Fields("ComboQuantidade"),
                                               rsComandaTemp.Fields("ProdutoCombo"),
                                               rsComandaTemp.Fields("ProdutoComboControle"),
                                               IIf(rsComandaTemp.Fields("ControleGuid").ToString = "", Guid.NewGuid, rsComandaTemp.Fields("ControleGuid")))

                    End If

                    ' Adds this record's share to the running total for the grid row; the exit
                    ' test below compares against it.
                    dblQtdItem = dblQtdItem + dblQtdItemTotal

                    ' strWhere matches every Comanda row of the same tab, product and unit price,
                    ' not only this record, with the same decimal normalisation as the query
                    ' above.
                    Dim strWhere As String = " Comanda = " & rsComandaTemp.Fields("Comanda") & " AND Produto = " & rsComandaTemp.Fields("Produto") & " "
                    strWhere += " AND ValorUnitario = " & Replace(Replace(rsComandaTemp.Fields("ValorUnitario"), ".", ""), ",", ".") & " "

                    ' A fully consumed record is removed from Comanda, ComandaTemp and its
                    ' observations, in both the settlement and the transfer paths.
                    If blnDesativarConta Then
                        Dim Guid As Guid = Guid.NewGuid
                        ExecuteService("DELETE FROM Comanda WHERE Controle = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)
                        Guid = Guid.NewGuid
                        ExecuteService("DELETE FROM ComandaTemp WHERE Controle = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)
                        Guid = Guid.NewGuid
                        ExecuteService("DELETE FROM ComandaItemObservacao WHERE ControleComanda = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)
                    Else
                        'Atualiza tabela item para quantidade baixada
                        If byComandaDestino = 0 Then
                            rsComanda.Add()
                            rsComanda.Add("QuantidadePaga", rsComandaTemp.Fields("QuantidadePaga") + dblQtdItemTotal)
                            rsComanda.Add("Rateio", sngRateioBXComanda)
                            PDV.glCommander.AtribuirDataOperador(rsComanda)
                            Dim Guid As Guid = Guid.NewGuid
                            ExecuteService("UPDATE Comanda " & rsComanda.Update & " WHERE Controle = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)
                            Guid = Guid.NewGuid
                            ExecuteService("UPDATE ComandaTemp " & rsComanda.Update & " WHERE Controle = " & rsComandaTemp.Fields("Controle"), "GERAL", Guid, False, True)

                        End If
                    End If

                    ' Rateio is written to all matching rows of the tab in Comanda and, for this
                    ' terminal only, in ComandaTemp, whichever path was taken.
                    rsComanda.Add()
                    rsComanda.Add("Rateio", sngRateioBXComanda)
                    PDV.glCommander.AtribuirDataOperador(rsComanda)
                    Dim Guid1 As Guid = Guid.NewGuid
                    ExecuteService("UPDATE Comanda " & rsComanda.Update & " WHERE " & strWhere, "GERAL", Guid1, False, True)
                    Guid1 = Guid.NewGuid
                    ExecuteService("UPDATE ComandaTemp " & rsComanda.Update & " WHERE PDVTerminal = " & PDV.glTblPDVTerminal("Codigo") & " and " & strWhere, "GERAL", Guid1, False, True)

                    ' Checked after each record, so the card is freed as soon as the tab's last
                    ' open item is settled or moved.
                    RemoveClienteComandaCadastro(rsComandaTemp.Fields("Comanda"), False)

                    Dim rsComandaTeleEntrega As New CentralCompumate.Net.Recordset
                    Dim strSQLTele As String = ""
                    strSQLTele = "SELECT StatusPedido FROM ComandaTeleEntrega WHERE ComandaTeleEntrega = " & rsComandaTemp.Fields("Comanda")
                    ' If this query fails, the delivery status is not updated for this record and
                    ' settlement goes on.
                    Dim blnTeleEntregaAberta As Boolean = MyExtensions.OpenService(rsComandaTeleEntrega, strSQLTele, "ComandaTeleEntrega", "GERAL", False, True, 0)

                    If blnTeleEntregaAberta AndAlso Not rsComandaTeleEntrega.EOF Then
                        ' Only orders not yet finalised are closed and messaged, so settling the
                        ' tab again sends no second message. This also runs in the transfer path,
                        ' keyed on the source tab.
                        If rsComandaTeleEntrega.Fields("StatusPedido") <> EnvioWhatsApp.Enums.StatusPedido.FinalizadoSemAvaliacao And
                           rsComandaTeleEntrega.Fields("StatusPedido") <> EnvioWhatsApp.Enums.StatusPedido.FinalizadoComAvaliacao Then
                            AtualizaStatusEntrega(rsComandaTemp.Fields("Comanda"))
                            EnviarMensagemStatus(rsComandaTemp.Fields("Comanda"))
                        End If
                    End If

                    ' Stops once the allocated total equals the requested quantity. If the records
                    ' run out first, the loop ends at EOF and the remainder is left unallocated.
                    If dblQtdItem = grd.Rows(i).Cells("QuantidadeAPagar").Value Then Exit Do
                    rsComandaTemp.MoveNext()

                Loop
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads this terminal's ComandaTemp rows for one tab: its Comanda items with a quantity still
    ''' to pay, under the same Controle, with the product's name. byOpcao True adds the tab to those
    ''' already loaded (Enter on txtCodigo); False leaves it the only one (self-checkout sale
    ''' screen). The tab's customer and block show beside the code.
    ''' </summary>
    Public Sub AtualizaTemp(ByVal byComanda As Double, ByVal byOpcao As Boolean)
        ' Used twice: as the target column list, and with "Comanda." prefixed so "Controle,
        ' Comanda, Mesa" becomes "Comanda.Controle, Comanda.Comanda, Comanda.Mesa".
        Const lColunas As String = "Controle, Comanda, Mesa, Produto, Quantidade, QuantidadePaga, Rateio, ValorUnitario, ValorComplemento, Status, Encerrada, Data, DataProducaoIni, DataProducaoFim, DataEntrega, ComboQuantidade, ProdutoCombo, ProdutoComboControle, Observacao, Vendedor, Guid, StatusSeparando, ControleGuid, DataAlt, OperadorAlt"
        Dim rsCadastro As New CentralCompumate.Net.Recordset
        Dim lTerminal As Long = PDV.glTblPDVTerminal("Codigo")
        Dim lComanda As Long = byComanda

        ' Deleting before inserting keeps a reload of the same tab from duplicating its rows. The
        ' True form clears only this tab for this terminal, while False clears everything the
        ' terminal had loaded.
        If byOpcao Then
            ExecuteService("DELETE FROM ComandaTemp WHERE PDVTerminal = " & lTerminal & " AND Comanda = " & lComanda, "GERAL", Guid.NewGuid, False, True)
        Else
            ExecuteService("DELETE FROM ComandaTemp WHERE PDVTerminal = " & lTerminal, "GERAL", Guid.NewGuid, False, True)
        End If
        ' Only items with an open quantity are copied, each with the product name joined from
        ' Produto.
        ExecuteService("INSERT INTO ComandaTemp (PDVTerminal, ProdutoNome, " & lColunas & ")" &
                       " SELECT " & lTerminal & ", Produto.Nome, Comanda." & lColunas.Replace(", ", ", Comanda.") &
                       " FROM Comanda INNER JOIN Produto ON Produto.Codigo = Comanda.Produto" &
                       " WHERE Comanda.Comanda = " & lComanda & " AND Comanda.Quantidade > Comanda.QuantidadePaga", "GERAL", Guid.NewGuid, False, True)

        MyExtensions.OpenService(rsCadastro, "SELECT ComandaCadastro.Bloqueada, Forcli.Nome FROM ComandaCadastro LEFT JOIN Forcli ON Forcli.Codigo = ComandaCadastro.Cliente WHERE ComandaCadastro.Codigo = " & lComanda, "ComandaCadastro", "GERAL", False, True, 0)
        ' When the tab has no card row, the customer and block labels keep whatever they showed
        ' before.
        If Not rsCadastro.EOF Then
            lblNomeCliente.Text = PDV.glCommander.ValNull(rsCadastro.Fields("Nome"), "")
            lblBloqueada.Visible = (rsCadastro.Fields("Bloqueada") = 1)
        End If
    End Sub

    ''' <summary>
    ''' Called by BaixarComanda with (tab, False) once a record is settled: when none of the tab's
    ''' items is open any more (or at once with byOpcao True) its card is freed of the customer.
    ''' </summary>
    Private Sub RemoveClienteComandaCadastro(ByVal byComanda As Double, ByVal byOpcao As Boolean)
        Dim rsAberto As New CentralCompumate.Net.Recordset

        If Not byOpcao Then
            MyExtensions.OpenService(rsAberto, "SELECT COUNT(*) AS Itens FROM Comanda WHERE Comanda = " & CLng(byComanda) & " AND Quantidade > QuantidadePaga", "Comanda", "GERAL", False, True, 0)
            ' No result row, or any item still open, keeps the customer on the card.
            If rsAberto.EOF OrElse rsAberto.Fields("Itens") > 0 Then Exit Sub
        End If
        ' Cliente is set to 0 to clear the card's customer.
        ExecuteService("UPDATE ComandaCadastro SET Cliente = 0 WHERE Codigo = " & CLng(byComanda), "GERAL", Guid.NewGuid, False, True)
    End Sub

    ''' <summary>
    ''' Called by BaixarComanda for a delivery tab that is not finalised yet: paid at the till, the
    ''' order is finished (without review), the status the WhatsApp message then reports.
    ''' </summary>
    Private Sub AtualizaStatusEntrega(ByVal byComanda As Double)
        ' The enum value is written as its integer in the SQL text.
        ExecuteService("UPDATE ComandaTeleEntrega SET StatusPedido = " & CInt(EnvioWhatsApp.Enums.StatusPedido.FinalizadoSemAvaliacao) & " WHERE ComandaTeleEntrega = " & CLng(byComanda), "GERAL", Guid.NewGuid, False, True)
    End Sub

End Class
