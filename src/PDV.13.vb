' Turns a locally stored sale (cupom) held in the SQLite database into an order on the central
' server by building one T-SQL batch and sending it through the service in a single call. The
' batch first removes any order an earlier run created for the same cupom, then creates the order
' header, its items, its payments and their card transactions, and finally closes the order. The
' sale's local recordsets are read in that order so that the server variables each step needs are
' already set. The server's returned total is then checked against the sale's total, which decides
' whether the caller must charge again.
Imports CaldaRio.SQLiteData
Imports CentralCompumate.Net

Partial Module PDV

    ''' <summary>
    ''' Returns True only when the server returns an order with no error message and a total that
    ''' matches the sale. Every other path returns False, including the ones that reach the end
    ''' without a Return, because a Boolean function returns False by default.
    ''' </summary>
    Public Function RetaguardaCriarPedido(ByVal byControle As String) As Boolean
        Dim tblParcelas = New RecordsetSQLite
        Dim tblMovimentoCupom = New RecordsetSQLite

        ' This check runs before the wait dialog is created, so nothing has to be disposed on this
        ' exit.
        If glON = False Then
            MsgBox("Servidor precisa estar disponível para cadastrar contatos!", MsgBoxStyle.Information, "Mensagem")
            Exit Function
        End If

        Dim lstrSql As String

        ' Both branch settings are checked before any database work, so a misconfigured branch
        ' never leaves a half-built order on the server.
        If glCommander.ValNull(gltblFilial.Item("UsarNFE"), 0) = 0 Then
            MsgBoxNovo("Filial não configurada para emissão de NF-e", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)
            Return False
        End If

        If glCommander.ValNull(gltblFilial.Item("SerieNFe"), "") = "" Then
            MsgBoxNovo("Série para NF-e não informada na Filial", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)
            Return False
        End If

        ' DoEvents lets the dialog paint before the long build and the remote call block the UI
        ' thread. Every path that follows must dispose it.
        Dim wncMensagem As New frmMensagem("Gerando Pedido...", "Aguarde", frmMensagem.TipoMensagem.Mensagem, 1)
        wncMensagem.Show()
        DoEvents()

        ' Only a sale without an invoice number gets an order. When Nota is nonzero, the dialog is
        ' closed at the end and the function returns the default False.
        If glTblMovimento("Nota") = 0 Then
            lstrSql = "SELECT Movimento.*"
            lstrSql &= " FROM Movimento"
            lstrSql &= " WHERE Movimento.Controle = '" & Replace(byControle, "'", "''") & "'"
            tblMovimentoCupom.Open(lstrSql, dbCupomLite, True, 0, 10, 0)

            If tblMovimentoCupom.EOF = False Then
                ' Takes the single payment condition with the highest amount and uses it as the
                ' order header's condition. With payments of 80 and 20, the 80 one is chosen.
                tblParcelas.Open("SELECT CondicaoPgto from MovimentoCondicaoPgto WHERE ItemControle = '" & tblMovimentoCupom("Controle").ToString & "' ORDER BY Valor DESC LIMIT 1", dbCupomLite, True, 0, 10, 0)

                ' The nature code is the customer's own code only when it starts with a digit of 5
                ' or more. Otherwise '5102' is used. Any order left by an earlier run is found by
                ' the Comprovantes text, and its dependent rows are deleted before the order
                ' itself. @MovimentoControle is then reset to 0, so CriaPedido creates a fresh
                ' order. The UPDATE writes back exactly the text the lookup searches for. If the
                ' two strings drift apart, a retry would create a duplicate order.
                lstrSql = "DECLARE @MovimentoControle FLOAT
                            DECLARE @MovimentoItemControle FLOAT
                            DECLARE @MovimentoCondicaoPgtoControle FLOAT
                            DECLARE @TEFTransacaoControle FLOAT
                            DECLARE @Nivel TINYINT
                            DECLARE @PedidoCliente VARCHAR(100)
                            DECLARE @TipoEstoque INT 
                            DECLARE @MensagemRetorno VARCHAR(4000)
                            DECLARE @StatusMovimento INT
                            DECLARE @ValorNota MONEY
							DECLARE @Where VARCHAR(4000)

                            DECLARE @Nota INT
                            DECLARE @Serie VARCHAR(3)
                            DECLARE @Ambiente INT
                            DECLARE @Versao VARCHAR(10)
                            DECLARE @Status INT
                            DECLARE @StatusCancelar INT
                            DECLARE @tpEmis INT
                            DECLARE @TemControleOrigemItem INT
                            DECLARE @NaturezaForcli VARCHAR(10)

                            SET @Nivel = 3
                            SET @PedidoCliente = ''
                            SET @TipoEstoque = 0
                            SET @Nota = 0
                            SET @Serie = ''
                            SET @Ambiente = 0
                            SET @Versao = ''
                            SET @tpEmis = 0
                            SET @TemControleOrigemItem = 0
                            SELECT @NaturezaForcli = CASE WHEN Natureza <> '' AND TRY_CAST(LEFT(Natureza, 1) AS INT) >= 5 THEN Natureza ELSE '5102' END FROM Forcli WHERE Codigo = " & tblMovimentoCupom("Forcli") & "

                            CREATE TABLE #TempAgroMovimentoItem (ControleOrigem FLOAT, ControleDestino FLOAT)

							SELECT @MovimentoControle = Controle FROM GERAL..Movimento WHERE Comprovantes = 'Pedido gerado pelo CaldaRio Controle = " & Replace(byControle, "'", "''") & "'
							IF @@ROWCOUNT > 0 BEGIN
								SET @Where = ' WHERE ControleOrigem IN (SELECT Controle FROM GERAL..MovimentoCondicaoPgto WHERE ItemControle = ' + CONVERT(VARCHAR(50), CONVERT(NUMERIC,@MovimentoControle)) + ')'
								EXEC GERAL..Exclusao 'GERAL', 'TEFTransacao', @Where, " & tblMovimentoCupom("OperadorAlt") & "
										
								SET @Where = ' WHERE ItemControle = ' + CONVERT(VARCHAR(50), CONVERT(NUMERIC,@MovimentoControle))
								EXEC GERAL..Exclusao 'GERAL', 'MovimentoCondicaoPgto', @Where, " & tblMovimentoCupom("OperadorAlt") & "

								SET @Where = ' WHERE ItemControle = ' + CONVERT(VARCHAR(50), CONVERT(NUMERIC,@MovimentoControle))
								EXEC GERAL..Exclusao 'GERAL', 'MovimentoItem', @Where, " & tblMovimentoCupom("OperadorAlt") & "										
										
								SET @Where = ' WHERE Controle = ' + CONVERT(VARCHAR(50), CONVERT(NUMERIC,@MovimentoControle))
								EXEC GERAL..Exclusao 'GERAL', 'Movimento', @Where, " & tblMovimentoCupom("OperadorAlt") & "

								SET @MovimentoControle = 0
							END

                            EXEC GERAL..CriaPedido @MovimentoControle OUTPUT, " & tblMovimentoCupom("Filial") & ", " & tblMovimentoCupom("Forcli") & ", @NaturezaForcli, " & tblParcelas("CondicaoPgto") & ", " & glTblPDVTerminal("ListaPreco") & ", @PedidoCliente, " & tblMovimentoCupom("Representante") & ", @Nivel, " & tblMovimentoCupom("OperadorAlt") & "
                            UPDATE Movimento SET Comprovantes = 'Pedido gerado pelo CaldaRio Controle = " & Replace(byControle, "'", "''") & "', 
                                PedidoFinalizado = 1, 
                                DataEntrega = Data,
                                IndicadorPresenca = 1,
                                ValorAcrescimo = " & Replace(tblMovimentoCupom("ValorAcrescimo"), ",", ".") & ",
                                ValorDesconto = " & Replace(tblMovimentoCupom("ValorDesconto"), ",", ".") & ",
                                Transportadora = " & glCommander.ValNull(tblMovimentoCupom("Transportadora"), "**") & ",
                                TipoFrete = " & glCommander.ValNull(tblMovimentoCupom("TipoFrete"), "**") & "
                                WHERE Controle = @MovimentoControle
                                "

                Dim tblMovimentoItem As New RecordsetSQLite
                ' Items are read in Item order, so the server items are created in the same
                ' sequence as on the cupom.
                tblMovimentoItem.Open("SELECT * FROM MovimentoItem WHERE ItemControle = '" & tblMovimentoCupom("Controle").ToString & "' ORDER BY Item ASC", dbCupomLite, True, 0, 10, 0)

                While tblMovimentoItem.EOF = False
                    lstrSql = lstrSql & " SET @MovimentoItemControle = 0
                                  /*EXEC GERAL..CriaPedidoItens @MovimentoControle, " & tblMovimentoItem("Produto") & ", " & Replace(tblMovimentoItem("Quantidade"), ",", ".") & ", " & Replace(tblMovimentoItem("ValorUnitario"), ",", ".") & ", '" & Replace(Replace(tblMovimentoItem("UN"), "'", "''"), "*/", "* /") & "', @TipoEstoque, " & Replace(glCommander.ValNull(tblMovimentoItem("ValorDesconto"), "**"), ",", ".") & ", " & Replace(glCommander.ValNull(tblMovimentoItem("PercDesconto"), "**"), ",", ".") & ", " & tblMovimentoItem("OperadorAlt") & ", @MovimentoItemControle OUTPUT*/
                                  EXEC GERAL..CriaPedidoItens @MovimentoControle, " & tblMovimentoItem("Produto") & ", " & Replace(tblMovimentoItem("QuantidadeCaixa"), ",", ".") & ", " & Replace((tblMovimentoItem("TotalItem") + glCommander.ValNull(tblMovimentoItem("ValorDesconto"), "**")) / tblMovimentoItem("QuantidadeCaixa"), ",", ".") & ", '" & Replace(tblMovimentoItem("UN"), "'", "''") & "', @TipoEstoque, " & Replace(glCommander.ValNull(tblMovimentoItem("ValorDesconto"), "**"), ",", ".") & ", " & Replace(glCommander.ValNull(tblMovimentoItem("PercDesconto"), "**"), ",", ".") & ", " & tblMovimentoItem("OperadorAlt") & ", @MovimentoItemControle OUTPUT, 0, 0,'', '{""PDVSmart"": ""S""}'

                                  /*Calnorix 27.08.2026 - GalreZo, setando a descrição informada no pedido original. Cliente trabalha com lote.*/
                                  UPDATE MovimentoItem SET Descricao = '" & Replace(tblMovimentoItem("Descricao"), "'", "''") & "' WHERE Controle = @MovimentoItemControle
                                  "

                    ' Runs only for items copied from an earlier item with a numeric key. The rows
                    ' that still point at the origin item are moved to the new item, and each
                    ' origin-to-destination pair is recorded in the temporary table. Both branches
                    ' of the IF insert the same pair; the first one also sets the flag.
                    If tblMovimentoItem("ControleOrigemItem") <> "" And IsNumeric(tblMovimentoItem("ControleOrigemItem")) Then
                        lstrSql = lstrSql & " UPDATE DIVERSOS..AgroMovimentoItem SET ControleOrigem = @MovimentoItemControle, DataAlt = GETDATE(), DataTransmissao = GETDATE(), OperadorAlt = " & glCodigoOperador & " WHERE ControleOrigem = " & tblMovimentoItem("ControleOrigemItem") & "
                                      IF @TemControleOrigemItem = 0 BEGIN          
                                          SET @TemControleOrigemItem = 1
                                          --SELECT " & tblMovimentoItem("ControleOrigemItem") & " AS ControleOrigem, @MovimentoItemControle AS ControleDestino INTO #TempAgroMovimentoItem 
                                          INSERT INTO #TempAgroMovimentoItem SELECT " & tblMovimentoItem("ControleOrigemItem") & " AS ControleOrigem, @MovimentoItemControle AS ControleDestino
                                      END ELSE BEGIN  
                                          INSERT INTO #TempAgroMovimentoItem SELECT " & tblMovimentoItem("ControleOrigemItem") & " AS ControleOrigem, @MovimentoItemControle AS ControleDestino
                                      END
                                      
                                      /*Calnorix 25.03.2026 - GalreZo, alterando o vinculo com o MovimentoItemAux para a baixa do Lote ficar vinculado ao cupom emitido.*/
                                      UPDATE GERAL..MovimentoItemAux SET ControleDoItem = @MovimentoItemControle, DataAlt = GETDATE(), DataTransmissao = GETDATE(), OperadorAlt = " & glCodigoOperador & " WHERE ControleDoItem = " & tblMovimentoItem("ControleOrigemItem") & "
                                      
                                      /*Calnorix 27.08.2026 - GalreZo, alterando o vinculo com o MovimentoItemTexto ter os dados do Lote.*/
                                      UPDATE GERAL..MovimentoItemTexto SET ControleDoItem = @MovimentoItemControle, DataAlt = GETDATE(), DataTransmissao = GETDATE(), OperadorAlt = " & glCodigoOperador & " WHERE ControleDoItem = " & tblMovimentoItem("ControleOrigemItem") & "
                                      "
                    End If

                    tblMovimentoItem.MoveNext()
                End While

                Dim tblCondicaoPgto As New RecordsetSQLite
                Dim tblTEFTransacao As New RecordsetSQLite
                Dim tblTEFTransacaoRS As New RecordsetSQLite
                ' Every payment of the sale is replayed here, not only the one chosen for the
                ' header.
                tblCondicaoPgto.Open("SELECT * FROM MovimentoCondicaoPgto WHERE ItemControle = '" & tblMovimentoCupom("Controle").ToString & "'", dbCupomLite, True, 0, 10, 0)

                While tblCondicaoPgto.EOF = False
                    ' Each payment gets a new key from RetornaIDTerminal before its INSERT. That
                    ' key stays in @MovimentoCondicaoPgtoControle until the next payment, which is
                    ' what the TEF inserts below need.
                    lstrSql = lstrSql & " EXEC GERAL..RetornaIDTerminal 0, @MovimentoCondicaoPgtoControle OUTPUT
                                  INSERT INTO GERAL..MovimentoCondicaoPgto(Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, DataVcto, DataAlt, OperadorAlt, DataTransmissao)
            	                  VALUES(@MovimentoCondicaoPgtoControle, @MovimentoControle, " & tblCondicaoPgto("CondicaoPgto") & ", " & Replace(tblCondicaoPgto("Valor"), ",", ".") & ", " & Replace(glCommander.ValNull(tblCondicaoPgto("ValorDesconto"), "**"), ",", ".") & ", " & Replace(glCommander.ValNull(tblCondicaoPgto("ValorAcrescimo"), "**"), ",", ".") & ", " & Replace(glCommander.ValNull(tblCondicaoPgto("Troco"), "**"), ",", ".") & ",  " & glCommander.DataPesquisa(tblCondicaoPgto("DataVcto")) & ", getdate(), " & tblCondicaoPgto("OperadorAlt") & ", getdate())
                                  "

                    ' Card transactions are matched to the local payment key. They are written
                    ' inside this loop so that each one is linked to the server key of the payment
                    ' just inserted.
                    tblTEFTransacaoRS.Open("SELECT * FROM TEFTransacao WHERE ControleOrigem = '" & tblCondicaoPgto("Controle").ToString & "'", dbCupomLite, True, 0, 10, 0)

                    While tblTEFTransacaoRS.EOF = False
                        ' Each transaction gets its own key and is written with Origem 9, under
                        ' the payment's operator.
                        lstrSql = lstrSql & " EXEC GERAL..RetornaIDTerminal 0, @TEFTransacaoControle OUTPUT
                                      INSERT INTO TEFTransacao (Controle, ControleOrigem, Valor, CNPJCredenciadoraNFCe, BandeiraNFCe, NumeroAutorizacaoNFCe, Origem, DataAlt, OperadorAlt, DataTransmissao)
            		                  VALUES(@TEFTransacaoControle, @MovimentoCondicaoPgtoControle, " & Replace(tblTEFTransacaoRS("Valor"), ",", ".") & ", '" & Replace(tblTEFTransacaoRS("CNPJCredenciadoraNFCe"), "'", "''") & "', '" & Replace(tblTEFTransacaoRS("BandeiraNFCe"), "'", "''") & "', '" & Replace(tblTEFTransacaoRS("NumeroAutorizacaoNFCe"), "'", "''") & "', 9, getdate(), " & tblCondicaoPgto("OperadorAlt") & ", getdate())
                                      "
                        tblTEFTransacaoRS.MoveNext()
                    End While

                    tblCondicaoPgto.MoveNext()
                End While

                ' The last SELECT is the only result set the caller reads. It carries the order
                ' total, the order key and @MensagemRetorno.
                lstrSql = lstrSql & " EXEC GERAL..CriaPedidoFim @MovimentoControle, " & tblMovimentoCupom("OperadorAlt") & "
                              
                              SELECT @ValorNota = ValorNota FROM GERAL..Movimento WHERE Controle = @MovimentoControle
                              SELECT @ValorNota ValorNota, @MovimentoControle MovimentoControle, @MensagemRetorno MensagemRetorno"

                ' The cupom recordset is reused to receive the batch's result, so its earlier sale
                ' fields are no longer available after this line.
                tblMovimentoCupom.OpenService(lstrSql, "CaldaRioGerandoNFe", "GERAL", False, True)
                ' The full batch is logged after it runs, with every value already inlined, so a
                ' failing order can be reproduced from the log.
                glCommander.GravarLog("COMANDO PARA GERAR NFE:" & lstrSql, True, "", "")

                ' The wait dialog is closed before any result message is shown.
                wncMensagem.Dispose()

                If tblMovimentoCupom.EOF = False Then
                    ' The server order key is stored globally even when an error message follows,
                    ' defaulting to 0 when it is null.
                    glControleNFe = CentralNFe.Net.CompumateHelpers.ValNull(tblMovimentoCupom.Item("MovimentoControle"), 0)

                    If tblMovimentoCupom.Item("MensagemRetorno") <> "" Then
                        ' The error box repeats until the user answers OK, so Cancel cannot
                        ' dismiss it.
                        While MsgBoxNovo("Erro ao gerar NF-e:" & vbCrLf & tblMovimentoCupom.Item("MensagemRetorno"), "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) <> DialogResult.OK
                        End While
                        Return False
                    Else
                        ' A server total that differs from the charged total returns False, so the
                        ' payment is taken again. This happens when the dialog answers OK. Any
                        ' other answer falls through to True. The charged total is the sale's
                        ' TotalNotaCalc.
                        glTblMovimento.Requery()
                        ' The sale's total is rounded to two places before the comparison, so
                        ' 100.004 matches a server value of 100.00.
                        If Math.Round(CDbl(glTblMovimento("TotalNotaCalc")), 2) <> CDbl(tblMovimentoCupom("ValorNota")) Then
                            If MsgBoxNovo("NFe com divergência de valores devido ajuste da Classificação Tributária, necessário refazer cobrança.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2) = DialogResult.OK Then
                                Return False
                            End If
                        End If
                        Return True
                    End If
                Else
                    ' The batch returned no row, so there is no order key or total to check.
                    MsgBoxNovo("Erro criando pedido.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)
                    Return False
                End If
            Else
                ' The cupom was not found locally, so no batch was built or sent.
                wncMensagem.Dispose()
                Return False
            End If
        Else
            ' Reached when the sale already has an invoice number, after closing the wait dialog.
            wncMensagem.Dispose()
        End If
    End Function

End Module
