' Helpers for the point-of-sale checkout, with most of their state held in module-wide globals.
' The current sale is glTblMovimento, the terminal and branch are glTblPDVTerminal and
' gltblFilial, and local data lives in the SQLite databases dbCupomLite and dbGeralLite. Local
' SQLite work covers promotion discount rows in TempDescontoCompumate, payment lines and sale
' discounts. Remote calls through Recordset.OpenService check whether a date may be posted and
' count a document's promotion uses today. Card and PIX payments try the dedicated TEF flow or the
' frmTEF dialog first, then a SmartPOS fallback. Pagamento_Load sets the payment screen's order:
' clear payment lines, recompute CresceVendas discounts, then GravaDescontos.
Imports System.Threading
Imports System.ServiceModel.Channels
Imports CaldaRio.Enumeracoes
Imports System.ServiceModel
Imports PAFNFCe.RetornoEnvio
Imports Namtuk.MyCommandButtonNET
Imports System.Data.SqlClient
Imports CentralCompumate.Net
Imports System.Math
Imports Newtonsoft.Json
Imports CentralNFe.Net.Funcoes
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports System.Net.WebRequestMethods
Imports System.Windows.Automation.Peers
Imports System.Windows.Markup
Imports CentralCompumate.Net.RecordsetJson
Imports PAFNFCe
Imports CaldaRio.RestAPIPDV
Imports CentralCompumate.Net.HttpClientES
Imports CaldaRio.ScanntechAPI

Partial Module PDV

    ''' <summary>
    ''' Undoes promotion rows in TempDescontoCompumate when a promotion stops applying. Rows are
    ''' deleted when fully used, or reduced by byQtdUsadaNaPromo otherwise; a byQtdUsadaNaPromo of 0
    ''' always means delete. The benefit row is handled first, then the condition rows.
    ''' </summary>
    Public Sub DeletaTempDescontoCompumate(ByVal byIdentificador As Double, ByVal byControleCondicao As String, ByVal byQtdCondicao As Integer, ByVal byControleBeneficio As String, ByVal byQtdBeneficio As Integer, ByVal byQtdUsadaNaPromo As Integer)
        Dim wSQL As String
        Dim wTotalCondicao As Integer = 0
        Dim wTbl As New RecordsetSQLite

        Dim wCount As Integer = 0

        ' The count is lowered before the test below. Passing 2 gives 1, so the benefit row is
        ' deleted; passing 3 gives 2, so the row is reduced by byQtdUsadaNaPromo instead.
        byQtdBeneficio -= 1

        If byControleBeneficio <> "" Then
            If byQtdBeneficio <= 1 Or byQtdUsadaNaPromo = 0 Then
                dbCupomLite.Execute("DELETE FROM TempDescontoCompumate " &
                                    " WHERE Controle = '" & Replace(byControleBeneficio, "'", "''") & "'")
            Else
                dbCupomLite.Execute("UPDATE TempDescontoCompumate SET Quantidade = Quantidade - " & byQtdUsadaNaPromo &
                                    " WHERE Controle = '" & Replace(byControleBeneficio, "'", "''") & "'")
            End If

        End If

        ' Finds the condition rows of promotion byIdentificador, linked through the barcode of
        ' each temp row. Newest items come first, so the last items added are undone first.
        wSQL = "SELECT TempDescontoCompumate.Controle" &
                ", TempDescontoCompumate.Quantidade" &
                ", (SELECT SUM(CondicaoQuantidade) FROM ProdutoScanntech WHERE Identificador = " & byIdentificador & " AND CondicaoQuantidade > 0) AS QtdTotalCondicao, "

        wSQL &= " ProdutoScanntech.Paga"

        wSQL &= " FROM TempDescontoCompumate"

        wSQL &= " INNER JOIN ProdutoBarra ON ProdutoBarra.Barra = TempDescontoCompumate.BarraItem"

        wSQL &= " INNER JOIN ProdutoScanntech ON ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra AND ProdutoScanntech.Identificador = " & byIdentificador

        wSQL &= " WHERE ProdutoScanntech.CondicaoQuantidade > 0"

        wSQL &= " ORDER BY TempDescontoCompumate.Item DESC"

        wTbl.Open(wSQL, dbCupomLite)
        ' With no condition rows, only the benefit step above has any effect.
        If wTbl.EOF Then
            Exit Sub
        End If

        ' Without a specific condition row, whole rows are consumed from the newest until
        ' byQtdCondicao is reached. The count starts at the first row's Paga. For example, Paga 1
        ' and byQtdCondicao 3 process two rows.
        If byControleCondicao = "" Then
            If wTbl("Paga") > 0 Then
                wTotalCondicao = wTbl("Paga")
            End If
            Do While Not wTbl.EOF
                If wTotalCondicao < byQtdCondicao Then
                    If wTbl("Quantidade") = wTbl("Quantidade") Or byQtdUsadaNaPromo = 0 Then
                        dbCupomLite.Execute("DELETE FROM TempDescontoCompumate " &
                                        " WHERE Controle = '" & Replace(wTbl("Controle") & "", "'", "''") & "'")
                    Else
                        dbCupomLite.Execute("UPDATE TempDescontoCompumate SET Quantidade = Quantidade - " & byQtdUsadaNaPromo &
                                        " WHERE Controle = '" & Replace(wTbl("Controle") & "", "'", "''") & "'")
                    End If
                    wTotalCondicao += 1
                    ' Re-running the query makes the next remaining row the current one after a
                    ' delete.
                    wTbl.Requery()
                Else

                    Exit Do
                End If
            Loop
        Else
            ' With a known condition row, the first row's quantity decides between delete and
            ' reduce. For example, byQtdCondicao 2 against Quantidade 2 deletes the row.
            If byQtdCondicao = wTbl("Quantidade") Or byQtdUsadaNaPromo = 0 Then
                dbCupomLite.Execute("DELETE FROM TempDescontoCompumate " &
                                    " WHERE Controle = '" & Replace(byControleCondicao, "'", "''") & "'")
            Else
                dbCupomLite.Execute("UPDATE TempDescontoCompumate SET Quantidade = Quantidade - " & byQtdUsadaNaPromo &
                                    " WHERE Controle = '" & Replace(byControleCondicao, "'", "''") & "'")
            End If

        End If


    End Sub

    ''' <summary>
    ''' Returns False only when the stored procedure sends back a non-blank message. An invalid
    ''' byData or an empty result counts as allowed. A message of "FALSE", in any case, blocks
    ''' silently; any other text is shown to the user before returning False.
    ''' </summary>
    Public Function VerificaDataBase(ByVal byFilial As Integer, ByVal by_0Fat_1Est_2CC_3CTB_4LIV As Byte, ByVal byData As String, Optional byComMSG As Byte = 1) As Boolean
        Dim wReturn As Boolean
        Dim wSQL As String

        Dim wTbl As New Recordset

        wReturn = True

        If Not IsDate(byData) Then
            Return wReturn
        End If

        wSQL = "Declare @Mensagem NVARCHAR(4000)"
        ' The date is sent as yyyy/MM/dd, and the procedure's answer arrives in the output
        ' variable that the next SELECT returns as a row.
        wSQL &= " EXEC VerificaDataBase 'CRP0001'," & byFilial & "," & by_0Fat_1Est_2CC_3CTB_4LIV & ",'" & Format(CDate(byData), "yyyy/MM/dd") & "', " & byComMSG & ",@Mensagem OUTPUT"
        wSQL &= " SELECT @Mensagem AS Mensagem"

        wTbl.OpenService(wSQL, "VerificaDataBase", "GERAL")
        If wTbl.EOF Then
            Return wReturn
        End If

        If Trim(wTbl("Mensagem")) <> "" Then
            If UCase(wTbl("Mensagem")) <> "FALSE" Then
                MsgBox(wTbl("Mensagem"), vbCritical, "Atenção")
            End If
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Charges byValor through TEF and returns whether it was approved.
    ''' byRetornaControleTEFTransacao goes in and comes back with the transaction's control code. A
    ''' failed first attempt is retried through SmartPOS, so False means both routes failed.
    ''' </summary>
    Public Function AbreTEF(ByVal byTipo As Int64, byValor As Decimal, byCondPgto As String, Optional byCodCliente As Integer = Nothing, Optional ByRef byRetornaControleTEFTransacao As String = "") As Boolean
        Dim wFrm As frmTEF
        Dim wRetorno As Boolean = False
        Dim wPix As Boolean = False
        glCommander.GravarLog("PDV - AbreTEF 1", True)
        ' A client code is recorded for this branch and terminal only when the value is 10000 or
        ' more. Because the optional client defaults to Nothing, which is 0 for Integer, a client
        ' code of 0 counts as no client; in every other case 0 is stored.
        If byValor >= 10000 And byCodCliente <> Nothing Then
            GravaEntradaPadraoSQLite(glCommander, "ExtratoClienteCupom5949Filial" & gltblFilial("Codigo") & "Terminal" & glTblPDVTerminal("Codigo"), byCodCliente,
                               dbGeralLite)
        Else
            GravaEntradaPadraoSQLite(glCommander, "ExtratoClienteCupom5949Filial" & gltblFilial("Codigo") & "Terminal" & glTblPDVTerminal("Codigo"), 0,
                               dbGeralLite)
        End If


        ' TEFDedicado of 2 or more uses the dedicated TEF flow. Lower values open the frmTEF
        ' dialog, which reads the amount from glTEFValorRecebimento.
        If glTblPDVTerminal("TEFDedicado") >= 2 Then
            glCommander.GravarLog("PDV - AbreTEF 2", True)
            wRetorno = TEFNovoPagamentoTitulo(byValor, byCondPgto, byRetornaControleTEFTransacao)
            glCommander.GravarLog("PDV - AbreTEF 3", True)
        Else
            glCommander.GravarLog("PDV - AbreTEF 4", True)
            glTEFValorRecebimento = byValor
            ' Any payment condition containing "PIX", in any case, opens the dialog in PIX mode.
            If InStr(UCase(byCondPgto), "PIX") <> 0 Then
                wPix = True
            End If
            wFrm = New frmTEF(frmTEF.TEFAcao.PagamentoTitulo, "", "", wPix)
            wFrm.pbControleTEFTransacao = byRetornaControleTEFTransacao
            If wFrm.ShowDialog = DialogResult.OK Then
                byRetornaControleTEFTransacao = wFrm.pbControleTEFTransacao
                wRetorno = True
            Else
                wRetorno = False
            End If
            glCommander.GravarLog("PDV - AbreTEF 5", True)

        End If

        glCommander.GravarLog("PDV - AbreTEF 6", True)

        If Not wRetorno Then
            glCommander.GravarLog("PDV - AbreTEF 7", True)
            wRetorno = TEFEnviaSmartPOSTitulo(byCondPgto, byValor, byRetornaControleTEFTransacao)
            glCommander.GravarLog("PDV - AbreTEF 8", True)
        End If


        Return wRetorno

    End Function


    ''' <summary>
    ''' Asks the pinpad for either an identification of 4 to 10 characters, when bySenha is
    ''' non-empty, or an 11-character CPF. It returns whatever TEFNovoObtemDadoPinpad returns.
    ''' </summary>
    Public Function ObtemDadoPinpad(ByVal bySenha As String) As String
        Dim wTituloMsgOperador As String
        Dim wTituloMsg As String
        Dim wTamMin As Integer
        Dim wTamMax As Integer

        If bySenha <> "" Then
            wTituloMsgOperador = "IDENTIFIC"
            wTituloMsg = "Confirma IDENTIFIC"
            wTamMin = 4
            wTamMax = 10
        Else
            ' A setting of 2 leaves the operator-side title blank for the CPF prompt.
            If glTEFDedicadoSolicitarCPF = 2 Then
                wTituloMsgOperador = ""
            Else
                wTituloMsgOperador = "CPF"
            End If
            wTituloMsg = "Confirma CPF"
            wTamMin = 11
            wTamMax = 11
        End If

        Dim wCodUsuario As String = TEFNovoObtemDadoPinpad(wTituloMsgOperador, wTituloMsg, wTamMin, wTamMax)

        Return wCodUsuario

    End Function

    ''' <summary>
    ''' Returns the index of the first row whose byColuna cell converts to byValor, or -1 when no
    ''' row matches. Each cell in that column must convert with CDbl.
    ''' </summary>
    Public Function getGridRowIndex(ByVal byColuna As String, ByVal byValor As Double, byGrid As DataGridView) As Integer
        Dim wRetorno As Integer = -1

        For Each wRow As DataGridViewRow In byGrid.Rows
            If CDbl(wRow.Cells(byColuna).Value) = byValor Then
                wRetorno = wRow.Index
                Exit For
            End If
        Next

        Return wRetorno
    End Function

    ''' <summary>
    ''' Sums the surcharge of every payment line in the panel, stores it in glCondicaoPgtoAcrescimo
    ''' and returns it. Every control in the panel must be a layPagamentoItens, or the assignment
    ''' fails.
    ''' </summary>
    Public Function CondicaoPgtoGetAcrescimo(ByVal byPanelPagamento As Panel) As Decimal
        Dim wlayPagamentoItens As layPagamentoItens
        glCondicaoPgtoAcrescimo = 0

        For i = 0 To byPanelPagamento.Controls.Count - 1
            wlayPagamentoItens = New layPagamentoItens
            wlayPagamentoItens = byPanelPagamento.Controls(i)
            glCondicaoPgtoAcrescimo += wlayPagamentoItens.GetAcrescimoCondicaoPgto
        Next

        Return glCondicaoPgtoAcrescimo
    End Function

    ''' <summary>
    ''' Zeroes the global surcharge and each line's surcharge; the result is always 0.
    ''' </summary>
    Public Function CondicaoPgtoRemoveAcrescimo(ByVal byPanelPagamento As Panel) As Decimal
        Dim wlayPagamentoItens As layPagamentoItens
        glCondicaoPgtoAcrescimo = 0

        For i = 0 To byPanelPagamento.Controls.Count - 1
            wlayPagamentoItens = New layPagamentoItens
            wlayPagamentoItens = byPanelPagamento.Controls(i)
            wlayPagamentoItens.SetAcrescimoCondicaoPgto(0)
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Adds up the amount typed in each payment line. Each txtValor text must convert to Decimal.
    ''' </summary>
    Public Function CondicaoPgtoGetTotalPago(ByVal byPanelPagamento As Panel) As Decimal
        Dim wlayPagamentoItens As layPagamentoItens
        CondicaoPgtoGetTotalPago = 0

        For i = 0 To byPanelPagamento.Controls.Count - 1
            wlayPagamentoItens = New layPagamentoItens
            wlayPagamentoItens = byPanelPagamento.Controls(i)
            CondicaoPgtoGetTotalPago += wlayPagamentoItens.txtValor.Text
        Next

        Return CondicaoPgtoGetTotalPago
    End Function

    ''' <summary>
    ''' Resets the accumulated purchase weight that the scale checks compare against, and optionally
    ''' opens the start-of-sale dialog modally.
    ''' </summary>
    Public Sub SelfCheckoutIniciarVendas(Optional byShow As Boolean = True)
        glPesoTotalCompras = 0

        If byShow Then
            frmInicarVendaSelf.ShowDialog()
        End If
    End Sub

    Public Sub Pagamento_Load()
        ' Clears the payment lines already recorded for the current sale, so the payment screen
        ' starts without any.
        dbCupomLite.Execute("DELETE FROM MovimentoCondicaoPgto WHERE ItemControle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'")
        ' The club's discounts (CresceVendas) are asked anew on each opening, over the items' own
        ' prices, before the other discounts that depend on them.
        RemoveDescontosCresceVendas()
        ' CresceVendas is asked again only when it is enabled and the sale carries a discount
        ' document.
        If glCresceVendasHabilitado And glCommander.ValNull(glTblMovimento("DocumentoDesconto"), "") <> "" Then Call New CresceVendas().Processa(CresceVendas.Tipo.CompraInicial)
        GravaDescontos()
    End Sub

    ''' <summary>
    ''' Reapplies the sale's discounts in a fixed order: agreement discount, then the union-discount
    ''' reset, then the union discount. A CresceVendas subtotal discount blocks both the reset and
    ''' GravaDescontoSindicato.
    ''' </summary>
    Public Sub GravaDescontos(Optional byZerar As Boolean = True)
        Dim tblCondicao As New RecordsetSQLite

        'grava desconto em Condicao de PGTO
        GravaDescontoConvenio(glTblMovimento("Controle").ToString)

        'SINDICATO
        If byZerar Or glDescontoSindicatoValor > 0 Then
            ' Clears the sale-level discount on Movimento and spreads the zero over the items. It
            ' then clears it on the payment lines and reloads glTblMovimento, so later steps read
            ' the zeroed values.
            If glTblMovimento("ValorDesconto") > 0 And glCresceVendasDescontoSubtotal = 0 Then
                tblCondicao.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
                tblCondicao.Add("ValorDesconto", 0, RecordsetSQLite.TP.Decimal_0)
                tblCondicao.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
                tblCondicao.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)

                dbCupomLite.Execute("UPDATE Movimento " & tblCondicao.Update(False) & "WHERE Controle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'")

                RatearDesconto(glTblMovimento("Controle").ToString)

                tblCondicao.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
                tblCondicao.Add("ValorDesconto", 0, RecordsetSQLite.TP.Decimal_0)
                tblCondicao.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
                tblCondicao.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)


                dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & tblCondicao.Update(False) & "WHERE ItemControle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'")

                LerMovimento()
            End If
        End If

        If glCresceVendasDescontoSubtotal = 0 Then
            GravaDescontoSindicato()
        End If


    End Sub

    ''' <summary>
    ''' Blocks until the self-checkout scale gives two stable readings with the same weight, about
    ''' 500 ms apart. For example, 1.250 then 1.250 ends the wait, while 1.250 then 1.255 starts
    ''' another round. The wait never ends while the scale stays unstable.
    ''' </summary>
    Public Sub BalancaSacolaBuscaPesoAtual(Optional ByVal byAtribuiPesoAtual As Boolean = False)
        Dim wCmdHome As New Namtuk.MyCommandButtonNET
        Dim wBalPeso As String

        Do While True
            glBalancaSelfCheckout.BuscaDadosBalanca(wCmdHome)
            System.Threading.Thread.Sleep(500)
            If glBalancaSelfCheckout.glBalancaEstavel Then
                wBalPeso = glBalancaSelfCheckout.glPesoBalanca

                glBalancaSelfCheckout.BuscaDadosBalanca(wCmdHome)
                If glBalancaSelfCheckout.glBalancaEstavel Then
                    If wBalPeso = glBalancaSelfCheckout.glPesoBalanca Then
                        Exit Do
                    End If
                End If
            End If
        Loop
        ' When asked, the settled weight becomes the new baseline in glPesoTotalCompras.
        If byAtribuiPesoAtual Then
            glPesoTotalCompras = glBalancaSelfCheckout.glPesoBalanca
        End If
    End Sub

    ''' <summary>
    ''' Counts how many units of byProduto this sale's discount document has already bought today
    ''' under the Compumate promotion byTipoDesconto. Cancelled sales are left out of the count.
    ''' </summary>
    Public Function VendasComDescontoECPF(ByVal byTipoDesconto As String, ByVal byAutor As String, ByVal byProduto As Integer) As Integer
        Dim wTblMovimento As New Recordset
        Dim wSQL As String
        Dim wRetorno As Integer

        ' The early exits return 0, the Integer default: when offline, when the check is disabled,
        ' when the document has no digits, or when the author is not COMPUMATE.
        If Not glON Then
            Exit Function
        End If

        If glVerificaCPFJaUsouPromocao = 0 Or glCommander.SoNumeros(glMovimentoForcliDocumentoDesconto) = "" Or byAutor <> "COMPUMATE" Then
            Exit Function
        End If

        Cursor.Current = Cursors.WaitCursor

        wSQL = "SELECT SUM(MovimentoItem.Quantidade) AS Quantidade"
        wSQL &= " FROM Movimento"
        wSQL &= " INNER JOIN MovimentoItem ON MovimentoItem.ItemControle = Movimento.Controle"
        wSQL &= " INNER JOIN MovimentoNFe ON MovimentoNFe.Controle = Movimento.Controle"
        ' Promotion items are matched through RefProduto, stored as "Compumate - " followed by the
        ' promotion type.
        wSQL &= " WHERE MovimentoItem.RefProduto = " & "'Compumate - " & Replace(byTipoDesconto, "'", "''") & "'"
        wSQL &= " AND Movimento.DocumentoDesconto = '" & Replace(glMovimentoForcliDocumentoDesconto, "'", "''") & "'"
        wSQL &= " AND MovimentoItem.Produto = " & byProduto

        ' Today's window runs from midnight up to the next midnight.
        wSQL &= " AND Movimento.DataHoraEmissao >= '" & Format(Now, "yyyy-MM-dd 00:00:00") & "' AND Movimento.DataHoraEmissao < '" & Format(Now.AddDays(1), "yyyy-MM-dd 00:00:00") & "'"
        wSQL &= " AND ISNULL(MovimentoNFe.StatusCancelar, 0) NOT IN (3, 4, 6, 7)" 'nao conta cancelado 

        wTblMovimento.OpenService(wSQL, "Movimento", "CUPOMSMART")
        If wTblMovimento.EOF Then
            wRetorno = 0
        Else
            ' A NULL sum, when no rows match, becomes 0.
            wRetorno = glCommander.ValNull(wTblMovimento.Fields("Quantidade"), 0)
        End If


        Cursor.Current = Cursors.Default

        Return wRetorno

    End Function

End Module
