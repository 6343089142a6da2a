Imports System.Data.SQLite
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.ServiceModel
Imports CentralPix.Net.CentralPix
Imports System.Reflection.Emit

Module PDV

    Public Enum PermiteFinalizarVendaPosteriormente As Byte
        Nao = 0
        PgtosDiferenteCartaoPix = 1
        PgtosSemIntegracaoTefSmartPos = 2
        Todos = 3
    End Enum

    Public glCodigoTerminal As Integer
    Public glEmVenda As Boolean
    Public glCresceVendasHabilitado As Boolean
    Public glCodigoOperador As Long
    Public glLayoutImpresaoNFe As String

    Public glControleNFe As Double


    ''' <summary>
    ''' Returns True only after the back office reports no message and the local rows are written.
    ''' If the sale is not found locally, nothing is sent and the result is False.
    ''' </summary>
    Public Function RetaguardaCriarNFe(byControle As String) As Boolean
        Dim mySQL As String = ""
        Dim tblFilial As New SQLiteData.RecordsetSQLite()
        Dim tblMovimentoNFe As New SQLiteData.RecordsetSQLite()
        Dim myRecord As New CentralCompumate.Net.Recordset

        '/* Apresenta mensagem */
        Dim frmMSG As New frmMensagem("Gerando NFe...", "Aguarde", frmMensagem.TipoMensagem.Mensagem, 1)
        frmMSG.Show()
        DoEvents()

        '/* Recupera dados para gerar NFe */
        mySQL = "SELECT Movimento.Filial"
        mySQL = mySQL & " FROM Movimento"
        ' Single quotes are doubled so the text stays one SQLite literal. Every local query on
        ' byControle does the same.
        mySQL = mySQL & " WHERE Movimento.Controle = '" & Replace(byControle, "'", "''") & "'"
        tblFilial.Open(mySQL, dbCupomLite, True, 0, 10)

        If tblFilial.EOF = False Then
            ' The back-office script works on glControleNFe, not byControle, so glControleNFe must
            ' hold this sale's back-office control before the call.
            mySQL = "DECLARE @MovimentoControle FLOAT
                        DECLARE @MensagemRetorno VARCHAR(4000)
                        DECLARE @StatusMovimento INT
                        DECLARE @TemControleOrigemItem INT
                        DECLARE @Nota INT
                        DECLARE @Serie VARCHAR(2)
                        DECLARE @Ambiente INT
                        DECLARE @Versao VARCHAR(10)
                        DECLARE @Status INT
                        DECLARE @tpEmis INT
                        DECLARE @StatusCancelar INT

                        SET @MovimentoControle = '" & glControleNFe & "'
                        SET @TemControleOrigemItem = 0
                        SET @Ambiente = 0

                        SET @Nota = 0
                        SET @Serie = ''
                        SET @Ambiente = 0
                        SET @Versao = ''
                        SET @tpEmis = 0
                        SET @TemControleOrigemItem = 0

                        EXEC GERAL..ImprimirCupomVerificar " & tblFilial("Filial") & ", " & glCodigoTerminal & ", " & glCodigoOperador & ", @MovimentoControle, @MensagemRetorno OUTPUT, 'NFe'
                     
                        IF ISNULL(@MensagemRetorno, '') = '' BEGIN
            	            EXEC GERAL..ImprimirCupomGerar " & tblFilial("Filial") & ", " & glCodigoTerminal & ", " & glCodigoOperador & ", @MovimentoControle, 0, 'NFe'		
                     
            	            --Procurando status digitado para o novo pedido(Setando os dois status, Digitado e logo em seguida o Faturado)
            	            EXEC GERAL..BuscaCodigoStatusTipo 2, @StatusMovimento OUTPUT, " & glCodigoOperador & ", 0, @MovimentoControle
            	            IF ISNULL(@StatusMovimento, 0) <> 0 BEGIN
            		            EXEC GERAL..GravaHistoricoPedido " & glCodigoOperador & ", 0, @MovimentoControle, @StatusMovimento, 1, 'Cupom gerado pela SP GerarCupomTEFTransacao'
            	            END
                        END ELSE BEGIN
                            IF @TemControleOrigemItem = 1 BEGIN
                                UPDATE DIVERSOS..AgroMovimentoItem SET ControleOrigem = Temp.ControleOrigem, DataTransmissao = GETDATE(), DataAlt = GETDATE() FROM DIVERSOS..AgroMovimentoItem INNER JOIN #TempAgroMovimentoItem AS Temp ON AgroMovimentoItem.ControleOrigem = Temp.ControleDestino                                         
                            END
                        END

                        SELECT @Nota = NotaNFE, @Serie = SerieNFE, @Ambiente = Ambiente, @Versao = Versao, @Status = Status, @tpEmis = tpEmis FROM GERAL..MovimentoNFE WHERE Controle = @MovimentoControle                
                        SELECT @MensagemRetorno AS MensagemRetorno, @MovimentoControle AS Controle, @Nota AS Nota, @Serie AS Serie, @Ambiente AS Ambiente, @Versao AS Versao, @Status AS Status, @StatusCancelar AS StatusCancelar, @tpEmis AS tpEmis"

            '/* GeraNFe Retaguarda */
            tblFilial.OpenService(mySQL, "CaldaRioGerandoNFe", "GERAL", False, True)
            ' The script is logged after it runs, so a run that fails inside OpenService may leave
            ' no log entry.
            glCommander.GravarLog("COMANDO PARA GERAR NFE:" & mySQL, True, "", "")

            frmMSG.Dispose()

            '/* Apresenta mensagens 'não' encotradas no SQL acima */
            If tblFilial.EOF = False Then
                If tblFilial("MensagemRetorno") <> "" Then
                    ' Cancel only reopens the message. The loop ends only when the operator
                    ' presses OK.
                    Do Until MsgBoxNovo("Erro ao gerar NF-e:" & vbCrLf & tblFilial("MensagemRetorno"), "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK
                    Loop
                    Return False
                Else
                    '/* Libera venda */
                    glEmVenda = False

                    '/* Atualiza MovimentoNFE */
                    myRecord.Clear()
                    myRecord.Add("Nota", tblFilial("Nota"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("Serie", tblFilial("Serie"), CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("Especie", "55", CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data_Hora_3)
                    myRecord.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    dbCupomLite.Execute("UPDATE Movimento " & myRecord.Update(False) & " WHERE Controle = '" & Replace(byControle, "'", "''") & "'")

                    '/* Requery Movimento */
                    glTblMovimento.Requery()

                    '/* Atualiza Status Cancelar */
                    myRecord.Clear()
                    ' Controle and ControleOriginal both get byControle, so the local MovimentoNFE
                    ' row refers to itself as its origin.
                    myRecord.Add("Controle", byControle, CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("ControleOriginal", byControle, CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("NotaNfe", glTblMovimento("Nota"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("FilialNfe", glTblMovimento("Filial"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("SerieNfe", glTblMovimento("Serie"), CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("DataNfe", glTblMovimento("Data"), CentralCompumate.Net.Recordset.TP.Data_Hora_3)
                    myRecord.Add("finNFE", 1, CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("tpEmis", tblFilial("tpEmis"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("Status", tblFilial("Status"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("Ambiente", tblFilial("Ambiente"), CentralCompumate.Net.Recordset.TP.Inteiro_0)
                    myRecord.Add("Terminal", glCodigoTerminal, CentralCompumate.Net.Recordset.TP.Inteiro_0)
                    myRecord.Add("Versao", tblFilial("Versao"), CentralCompumate.Net.Recordset.TP.Caracter_2)
                    myRecord.Add("ModeloNFe", 55, CentralCompumate.Net.Recordset.TP.Inteiro_0)
                    myRecord.Add("StatusCancelar", tblFilial("StatusCancelar"), CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    myRecord.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data_Hora_3)
                    myRecord.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Inteiro_1)
                    dbCupomLite.Execute("INSERT INTO MovimentoNFE " & myRecord.Insert(False))
                    myRecord.Add("", Nothing, CentralCompumate.Net.Recordset.TP.Inteiro_0)

                    '/* Atualiza Status Movimento para Gerando NFe */
                    myRecord.Add("ECFStatus", 3, CentralCompumate.Net.Recordset.TP.Inteiro_0)
                    ' ECFStatus 3 is written only after the MovimentoNFE row exists, so a sale
                    ' marked this way always has a local NFe row.
                    dbCupomLite.Execute("UPDATE Movimento " & myRecord.Update(False) & " WHERE Controle = '" & Replace(byControle, "'", "''") & "'")

                    '/* Atualiza status da NFe na tela */
                    If glCommander.ValNull(glTblMovimento("DocumentoDesconto"), "") <> "" And glCresceVendasHabilitado Then
                        Dim myCresceVendas As New CresceVendas
                        myCresceVendas.Processa(CresceVendas.Tipo.CompraFinal)
                    End If
                    Dim myNFe As New NFCe
                    ' tblFilial("Controle") is the back-office control from the script, while
                    ' byControle is the local one. Both are passed so the screen can link them.
                    myNFe.NFeAtualizarVisualizar(byControle, tblFilial("Controle"), True)

                    '/* Imprime NFce se modo de impressão estiver em Fiscal */
                    If glLayoutImpresaoNFe <> "Não Fiscal" Then
                        Basico.glFiscal.ecf_ImprimirComprovantes(byControle, False, True)
                    End If

                    '/* Fecha mensagem */
                    frmMSG.Dispose()

                    '/* Monta NFe/NFCe */
                    tblMovimentoNFe.Open("SELECT Status FROM MovimentoNFE WHERE Controle = '" & Replace(byControle, "'", "''") & "'", dbCupomLite, True, 0, 10)
                    ' Status is read after NFeAtualizarVisualizar, so it reflects what that call
                    ' left in MovimentoNFE. Status 2 opens maintenance, and status 3 or 4 prints
                    ' the receipt.
                    If tblMovimentoNFe.EOF = False Then
                        '/*Verifica se a NFCe foi Bloqueada pela Sefaz*/
                        If tblMovimentoNFe.Item("Status") = 2 Then
                            '/* mostra mensagem para reenviar */
                            frmNFCeManutencao.ShowDialog()
                        End If

                        ' *Verifica se a NFCe foi confirmada com sucesso*
                        If tblMovimentoNFe.Item("Status") = 3 Or tblMovimentoNFe.Item("Status") = 4 Then
                            Call myNFe.ImprimirCupom(byControle, False, "", False, False)
                        End If
                    End If


                    ' True is returned whatever the status, even when no receipt was printed.
                    Return True
                End If
            Else
                ' The service returned no row at all, as opposed to a row carrying an error
                ' message.
                Call MsgBoxNovo("Erro ao gerar NF-e", "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2)
                Return False
            End If
        Else
            frmMSG.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Copies the back office's recalculated order totals and item values into the local database.
    ''' It does nothing when glControleNFe is 0.
    ''' </summary>
    Sub RetaguardaAtualizaValoresClassTrib()
        Dim tblCalcular As New CentralCompumate.Net.Recordset
        Dim tblMovimento As New SQLiteData.RecordsetSQLite
        Dim mySQL As String

        '/* Valida se NFe foi gerada */
        If glControleNFe = 0 Then
            Exit Sub
        End If

        '/* Recupera valores das tabelas de retaguarda para propagar para o SQlite */
        mySQL = "SELECT Item, Movimento.ValorNota PedidoValorNota, Movimento.ValorAcrescimo PedidoValorAcrescimo, Movimento.ValorDesconto PedidoValorDesconto, MovimentoItem.ValorDesconto ItemValorDesconto, "
        mySQL &= " MovimentoItem.ValorDescontoRateio ItemValorDescontoRateio, MovimentoItem.ValorAcrescimoRateio ItemValorAcrescimoRateio, MovimentoItem.ValorUnitario ItemValorUnitario, "
        mySQL &= " MovimentoItem.ValorUnitarioAux ItemValorUnitarioAux, MovimentoItem.TotalItem ItemTotalItem "
        mySQL &= " FROM Movimento"
        mySQL &= " INNER JOIN MovimentoItem ON MovimentoItem.ItemControle = Movimento.Controle"
        ' The INNER JOIN returns no rows for an order without items. In that case even the order
        ' totals are not copied.
        mySQL &= " WHERE Movimento.Controle = " & glControleNFe
        mySQL &= " ORDER BY MovimentoItem.Item ASC"

        tblCalcular.OpenService(mySQL, "Movimento", "Geral", False, True, 0)
        If tblCalcular.EOF = False Then
            '/* Atualiza Movimento */
            tblMovimento.Add("", Nothing, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            ' Every joined row repeats the order totals, so the first row is enough for Movimento.
            tblMovimento.Add("ValorNota", tblCalcular.Fields("PedidoValorNota"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tblMovimento.Add("ValorAcrescimo", tblCalcular.Fields("PedidoValorAcrescimo"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tblMovimento.Add("ValorDesconto", tblCalcular.Fields("PedidoValorDesconto"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tblMovimento.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
            tblMovimento.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
            ' Local rows are matched by glTblMovimento("Controle"), so glTblMovimento must be
            ' positioned on the same sale as glControleNFe.
            dbCupomLite.Execute("UPDATE Movimento " & tblMovimento.Update() & " WHERE Controle = '" & glTblMovimento("Controle").ToString & "'")

            While tblCalcular.EOF = False
                tblMovimento.Add("", Nothing, SQLiteData.RecordsetSQLite.TP.Decimal_0)

                '/* Atualiza MovimentoItem */                
                tblMovimento.Add("ValorDesconto", tblCalcular.Fields("ItemValorDesconto"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("ValorDescontoRateio", tblCalcular.Fields("ItemValorDescontoRateio"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("ValorAcrescimoRateio", tblCalcular.Fields("ItemValorAcrescimoRateio"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("ValorUnitario", tblCalcular.Fields("ItemValorUnitario"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("ValorUnitarioAux", tblCalcular.Fields("ItemValorUnitarioAux"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("TotalItem", tblCalcular.Fields("ItemTotalItem"), SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tblMovimento.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                tblMovimento.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                ' Items are matched by Item number. A back-office item with no local counterpart
                ' updates zero rows and raises no error.
                dbCupomLite.Execute("UPDATE MovimentoItem " & tblMovimento.Update() & " WHERE Controle = '" & glTblMovimento("Controle").ToString & "' AND Item = " & tblCalcular.Fields("Item"))

                tblCalcular.MoveNext()
            End While
        End If
    End Sub

    ' Members that the other parts of Module PDV call; those whose jobs come with later issues
    ' name their job.
    Public Function ValNull(ByVal byValor As Object, ByVal byPadrao As Object) As Object
        Return glCommander.ValNull(byValor, byPadrao)
    End Function

    ''' <summary>
    ''' Cancels one item of the open sale. The grid, the totals, the promotions and the note read
    ''' every MovimentoItem row of the sale, so the row is copied into MovimentoItemExcluido
    ''' (ControleOrigem = the sale, as the cash conference and frmNFCeManutencao match it) and
    ''' deleted. ValorOutros, the promotional prices and the promotions of the sale are then
    ''' worked out again without it. False when the item is not found or cannot be written.
    ''' </summary>
    Public Function CancelarMovimentoItem(ByVal byControleItem As String) As Boolean
        Dim vpMovimento As String
        Dim vpProduto As Double

        Try
            Using vpCmd As New SQLiteCommand("SELECT ItemControle, Produto FROM MovimentoItem WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
                vpCmd.Parameters.AddWithValue("@Controle", byControleItem)
                Using vpLeitor = vpCmd.ExecuteReader()
                    If Not vpLeitor.Read() Then Return False
                    vpMovimento = vpLeitor("ItemControle").ToString
                    vpProduto = vpLeitor("Produto")
                End Using
            End Using

            Using vpCmd As New SQLiteCommand("INSERT INTO MovimentoItemExcluido (Controle, TipoExclusao, Filial, Data, Terminal, Produto, Descricao, Quantidade, UN, ValorUnitario, TotalItem, ControleOrigem, TerminalSequencia, Status, DataAlt, OperadorAlt)" &
                                             " SELECT @ControleExcluido, 'ITEM', Movimento.Filial, Movimento.Data, Movimento.Terminal, MovimentoItem.Produto, MovimentoItem.Descricao, MovimentoItem.Quantidade, MovimentoItem.UN, MovimentoItem.ValorUnitario, MovimentoItem.TotalItem, MovimentoItem.ItemControle, Movimento.TerminalSequencia, 0, @DataAlt, @OperadorAlt" &
                                             " FROM MovimentoItem INNER JOIN Movimento ON Movimento.Controle = MovimentoItem.ItemControle WHERE MovimentoItem.Controle = @Controle;" &
                                             " DELETE FROM MovimentoItem WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
                vpCmd.Parameters.AddWithValue("@ControleExcluido", Guid.NewGuid.ToString)
                vpCmd.Parameters.AddWithValue("@DataAlt", Format(Now, "yyyy/MM/dd HH:mm:ss.fff"))
                vpCmd.Parameters.AddWithValue("@OperadorAlt", glCodigoOperador)
                vpCmd.Parameters.AddWithValue("@Controle", byControleItem)
                vpCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            glCommander.GravarLog("CancelarMovimentoItem: " & ex.Message, True, "", "")
            Return False
        End Try

        GravarValorOutros(vpMovimento, "")
        ' As AdicionarItemX does after a new item, here with byExcluirItem so that rows no longer
        ' reaching a tier go back to their sale price.
        If glUtilizarPrecoDiferenciado Then GravaPrecoPromocional(vpMovimento, vpProduto, True)
        GravaDescontoScanntech(vpMovimento, "", "", "")

        Return True
    End Function

    ''' <summary>
    ''' Cancels the open sale (glTblMovimento) of the branch with ECFStatus 1: the cash conference
    ''' counts its payments as CANCELADO, and the totals, the resume of an open sale (ECFStatus 0)
    ''' and the unprinted CPF receipts leave it out. The sale ends, so the next item opens a new
    ''' one.
    ''' </summary>
    Public Function CancelarMovimentoNFCe(ByVal byFilial As Integer) As Boolean
        Try
            Using vpCmd As New SQLiteCommand("UPDATE Movimento SET ECFStatus = 1, DataAlt = @DataAlt, OperadorAlt = @OperadorAlt WHERE Controle = @Controle AND Filial = @Filial", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
                vpCmd.Parameters.AddWithValue("@DataAlt", Format(Now, "yyyy/MM/dd HH:mm:ss.fff"))
                vpCmd.Parameters.AddWithValue("@OperadorAlt", glCodigoOperador)
                vpCmd.Parameters.AddWithValue("@Controle", glTblMovimento("Controle").ToString)
                vpCmd.Parameters.AddWithValue("@Filial", byFilial)
                If vpCmd.ExecuteNonQuery() = 0 Then Return False
            End Using
        Catch ex As Exception
            glCommander.GravarLog("CancelarMovimentoNFCe: " & ex.Message, True, "", "")
            Return False
        End Try

        glEmVenda = False

        Return True
    End Function

    ''' <summary>
    ''' The CFOP 5949 coupon of a TEF transaction taken apart from a sale (ControleOrigem 999999999
    ''' for a title, 999999998 otherwise): a 5949X sale of the terminal's 5949 product
    ''' (TerminalPDVValePresenteCodigo) for the transaction's amount, paid by it on the first PIX
    ''' or card condition, closed as NFC-e. The transaction's ControleOrigem becomes that payment
    ''' line, as frmUtilizaDadosTransacaoAnterior links one, and goes to the back office again; the
    ''' title's customer that PDV.AbreTEF kept (R$ 10.000 or more) goes on the note. A transaction
    ''' of a sale's payment line has its sale's NFC-e already, so TEFConfirmar and TEFNovo's
    ''' printing, which call this for every transaction, get nothing for it; while a sale is open
    ''' the coupon waits for frmNFCeManutencao's Gerar Cupom TEF.
    ''' </summary>
    Public Sub GerarCupomTEFTransacao(ByVal byControle As String)
        Dim vpTEF = NFCeGera.Ler(dbCupomLite, "SELECT Valor, NomeModalidade FROM TEFTransacao WHERE Controle = @p0 AND ControleOrigem IN ('999999999', '999999998')", byControle)
        If vpTEF.Rows.Count = 0 Or glEmVenda Then Exit Sub

        If Not GravarMovimento(True) Then Exit Sub
        glItemContador = 1
        frmFrenteDeCaixaNova.pbPrecoAlterado = vpTEF.Rows(0)("Valor")
        Dim vpItem As String = If(frmFrenteDeCaixaNova.ProcuraProduto(CStr(glProdutoValePresente)), frmFrenteDeCaixaNova.GravarMovimentoItem(), "")
        frmFrenteDeCaixaNova.LimpaCamposItem()
        If vpItem = "" Then
            CancelarMovimentoNFCe(glTblPDVTerminal("Filial"))
            Exit Sub
        End If

        Using vpCmd As New SQLiteCommand("INSERT INTO MovimentoCondicaoPgto (Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, ObsLivre, DataAlt, OperadorAlt)" &
                                         " SELECT @Linha, @Movimento, Codigo, @Valor, 0, 0, 0, '', @DataAlt, @OperadorAlt FROM PDV.CondicoesPgto WHERE IndiceFormaPgto = @IndiceFormaPgto ORDER BY PDVOrdem, Codigo LIMIT 1;" &
                                         " UPDATE Movimento SET ValorNota = @Valor WHERE Controle = @Movimento;" &
                                         " UPDATE TEFTransacao SET ControleOrigem = @Linha, StatusSincronizacao = 0, DataAlt = @DataAlt, OperadorAlt = @OperadorAlt WHERE Controle = @Controle;" &
                                         " UPDATE Movimento SET Forcli = @Forcli, DocumentoECF = (SELECT Documento FROM PDV.Forcli WHERE Codigo = @Forcli) WHERE Controle = @Movimento AND @Forcli <> 0", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Linha", Guid.NewGuid.ToString)
            vpCmd.Parameters.AddWithValue("@Movimento", glTblMovimento("Controle").ToString)
            vpCmd.Parameters.AddWithValue("@Valor", vpTEF.Rows(0)("Valor"))
            vpCmd.Parameters.AddWithValue("@IndiceFormaPgto", If(vpTEF.Rows(0)("NomeModalidade").ToString = "PIX", 10, 8))
            vpCmd.Parameters.AddWithValue("@DataAlt", Format(Now, "yyyy/MM/dd HH:mm:ss.fff"))
            vpCmd.Parameters.AddWithValue("@OperadorAlt", glCodigoOperador)
            vpCmd.Parameters.AddWithValue("@Controle", byControle)
            vpCmd.Parameters.AddWithValue("@Forcli", Val(glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ExtratoClienteCupom5949Filial" & gltblFilial("Codigo") & "Terminal" & glTblPDVTerminal("Codigo"), dbGeralLite), "")))
            vpCmd.ExecuteNonQuery()
        End Using

        Dim vpNFCe As New NFCe
        vpNFCe.FecharCupom(glTblMovimento("Controle").ToString, False, True, False, True)
    End Sub

    Public Sub RatearDesconto(ByVal byMovimentoControle As String)
        Ratear(byMovimentoControle, "ValorDesconto", "ValorDescontoRateio")
    End Sub

    Public Sub RatearAcrescimo(ByVal byMovimentoControle As String)
        Ratear(byMovimentoControle, "ValorAcrescimo", "ValorAcrescimoRateio")
    End Sub

    ''' <summary>
    ''' Spreads the sale's byColunaMovimento over its items (ECFStatusItem 0) into byColunaItem, in
    ''' proportion to TotalItem and rounded to cents, the smallest item first; the largest takes
    ''' what is left, so the items add up to the sale's value (10,00 over three items of 3,33 gives
    ''' 3,33, 3,33 and 3,34). A discount goes only to the items that allow one (NaoPermitirDesconto
    ''' 0), as in frmAcrescimoDesconto's base, unless glUsarValorBrutoParaDesconto is set or they
    ''' hold less than the discount.
    ''' </summary>
    Private Sub Ratear(ByVal byMovimentoControle As String, ByVal byColunaMovimento As String, ByVal byColunaItem As String)
        Dim vpValor As Decimal
        Dim vpItens As New DataTable
        Dim vpBase As Decimal
        Dim vpParte As Decimal

        Using vpCmd As New SQLiteCommand("UPDATE MovimentoItem SET " & byColunaItem & " = 0 WHERE ItemControle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Controle", byMovimentoControle)
            vpCmd.ExecuteNonQuery()
            vpCmd.CommandText = "SELECT IFNULL(" & byColunaMovimento & ", 0) FROM Movimento WHERE Controle = @Controle"
            vpValor = Convert.ToDecimal(vpCmd.ExecuteScalar())

            vpCmd.CommandText = "SELECT Controle, TotalItem, IFNULL(NaoPermitirDesconto, 0) AS NaoPermitirDesconto FROM MovimentoItem WHERE ItemControle = @Controle AND IFNULL(ECFStatusItem, 0) = 0"
            Using vpReader = vpCmd.ExecuteReader()
                vpItens.Load(vpReader)
            End Using
        End Using
        If vpValor = 0 Or vpItens.Rows.Count = 0 Then Exit Sub

        If byColunaMovimento = "ValorDesconto" And glUsarValorBrutoParaDesconto = 0 Then
            For Each vpItem As DataRow In vpItens.Select("NaoPermitirDesconto = 0")
                vpBase += Convert.ToDecimal(vpItem("TotalItem"))
            Next
            If vpBase >= vpValor Then vpItens.DefaultView.RowFilter = "NaoPermitirDesconto = 0"
        End If
        vpItens.DefaultView.Sort = "TotalItem"
        vpBase = 0
        For Each vpItem As DataRowView In vpItens.DefaultView
            vpBase += Convert.ToDecimal(vpItem("TotalItem"))
        Next

        Using vpCmd As New SQLiteCommand("UPDATE MovimentoItem SET " & byColunaItem & " = @Parte WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            For i = 0 To vpItens.DefaultView.Count - 1
                Dim vpItem As DataRowView = vpItens.DefaultView(i)
                ' Each item's share of what is left keeps the rounding of the earlier ones.
                vpParte = If(i = vpItens.DefaultView.Count - 1, vpValor, Math.Round(Convert.ToDecimal(vpItem("TotalItem")) * vpValor / vpBase, 2, MidpointRounding.AwayFromZero))
                vpCmd.Parameters.Clear()
                vpCmd.Parameters.AddWithValue("@Parte", CDbl(vpParte))
                vpCmd.Parameters.AddWithValue("@Controle", vpItem("Controle").ToString)
                vpCmd.ExecuteNonQuery()
                vpValor -= vpParte
                vpBase -= Convert.ToDecimal(vpItem("TotalItem"))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The promotions of the program's own maker (ProdutoScanntech.Autor COMPUMATE) that
    ''' GravaDescontoScanntech hands over: GravaDescontoCompumate works them out over the sale.
    ''' </summary>
    Public Function GravaDescontoDranolix(ByVal byMovimento_Controle As String, ByVal byMovimentoItem_Controle As String, ByVal byRsPromocao As SQLiteData.RecordsetSQLite, ByVal byCondicaoPgto As String) As Boolean
        Return GravaDescontoCompumate(byMovimento_Controle, byMovimentoItem_Controle, byRsPromocao, byCondicaoPgto)
    End Function

    ''' <summary>
    ''' Runs after item rows were rewritten (byMovimentoItem_Controle names the row, "" means the
    ''' whole sale): the sale's ValorOutros, which LerMovimento adds into TotalNotaCalc, is made the
    ''' sum of its items' ValorOutrosItem again.
    ''' </summary>
    Public Sub GravarValorOutros(ByVal byMovimento_Controle As String, ByVal byMovimentoItem_Controle As String)
        Using vpCmd As New SQLiteCommand("UPDATE Movimento SET ValorOutros = (SELECT IFNULL(SUM(ValorOutrosItem), 0) FROM MovimentoItem WHERE ItemControle = @Controle AND IFNULL(ECFStatusItem, 0) = 0) WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Controle", byMovimento_Controle)
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The loyalty slip of a sale (customer, points of this purchase and balance), printed and kept
    ''' with the sale's print jobs when the back office's rule asks for it.
    ''' </summary>
    Public Sub ImprimirPontosFidelizacao(ByVal byControleMovimento As String, ByVal byForcli As Long, ByVal byNome As Object, ByVal byPontosCompra As Object, ByVal bySaldoPontos As Object)
        If Not glImprimirComprovantePontosFidelizacao Then Exit Sub
        glFiscal.ecf_ImprimirTexto("CLIENTE: " & byForcli & " - " & byNome & vbCrLf & "PONTOS DESTA COMPRA: " & Format(byPontosCompra, "#,##0.##") & vbCrLf &
                                   "SALDO DE PONTOS: " & Format(bySaldoPontos, "#,##0.##") & vbCrLf, byControleMovimento, 0, True, False, "", "FIDELIZACAO", False, "PONTOS FIDELIZAÇÃO", True)
    End Sub

    ''' <summary>
    ''' The amount the operator counted for a line of the cash conference (byDescricao is the line's
    ''' label plus " INFORMADO"): the sum of the FechamentoCaixaResumo rows of that label for the
    ''' branch, terminal (0 = all), days and operator (0 = all) that are not deleted; 0 when none.
    ''' </summary>
    Public Function RetornaValorInformado(ByVal byFilial As Integer, ByVal byTerminal As Integer, ByVal byDataI As String, ByVal byDataF As String, ByVal byDescricao As String, ByVal byOperador As Integer) As Object
        Return FechamentoCaixaResumoInformado("IFNULL(SUM(Valor), 0)", byFilial, byTerminal, byDataI, byDataF, byDescricao, byOperador)
    End Function

    ''' <summary>
    ''' The note the operator left on a line of the cash conference (byDescricao is the line's label),
    ''' from the same rows as RetornaValorInformado: the latest one, "" when none.
    ''' </summary>
    Public Function RetornaObservacaoInformada(ByVal byFilial As Integer, ByVal byTerminal As Integer, ByVal byDataI As String, ByVal byDataF As String, ByVal byDescricao As String, ByVal byOperador As Integer) As Object
        Return glCommander.ValNull(FechamentoCaixaResumoInformado("Observacao", byFilial, byTerminal, byDataI, byDataF, byDescricao, byOperador, " ORDER BY DataAlt DESC LIMIT 1"), "")
    End Function

    Private Function FechamentoCaixaResumoInformado(ByVal byColuna As String, ByVal byFilial As Integer, ByVal byTerminal As Integer, ByVal byDataI As String, ByVal byDataF As String, ByVal byDescricao As String, ByVal byOperador As Integer, Optional ByVal byOrdem As String = "") As Object
        Dim vpSql As String = "SELECT " & byColuna & " FROM FechamentoCaixaResumo WHERE IFNULL(Excluido, 0) = 0 AND Filial = @Filial AND Descricao = @Descricao AND Data BETWEEN @DataI AND @DataF"
        If byTerminal <> 0 Then vpSql &= " AND Terminal = @Terminal"
        If byOperador > 0 Then vpSql &= " AND OperadorAlt = @Operador"
        Using vpCmd As New SQLiteCommand(vpSql & byOrdem, dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Filial", byFilial)
            vpCmd.Parameters.AddWithValue("@Descricao", byDescricao)
            vpCmd.Parameters.AddWithValue("@DataI", CDate(byDataI).ToString("yyyy/MM/dd 00:00:00.000", Globalization.CultureInfo.InvariantCulture))
            vpCmd.Parameters.AddWithValue("@DataF", CDate(byDataF).ToString("yyyy/MM/dd 23:59:59.999", Globalization.CultureInfo.InvariantCulture))
            vpCmd.Parameters.AddWithValue("@Terminal", byTerminal)
            vpCmd.Parameters.AddWithValue("@Operador", byOperador)
            Return vpCmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' The cash of the rows FechamentoCaixaTempCarrega left in TempFechamentoCaixa: each Valor counts
    ''' with the sign held in its byOperacao column ("Operacao" or "OperacaoVenda"), "+" adding and
    ''' "-" taking off; a row with no sign does not count.
    ''' </summary>
    Public Function FechamentoCaixaTempTotal(ByVal byOperacao As String) As Decimal
        Dim vpTotal As New SQLiteData.RecordsetSQLite

        vpTotal.Open("SELECT SUM(CASE " & byOperacao & " WHEN '+' THEN Valor WHEN '-' THEN -Valor ELSE 0 END) AS Total FROM TempFechamentoCaixa", dbCupomLite, True, 0, 10, 0)

        Return glCommander.ValNull(vpTotal("Total"), "**")
    End Function

End Module
