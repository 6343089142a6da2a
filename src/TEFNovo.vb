' Connects the till screens and database to one shared TEF object. It loads terminal, operator,
' branch and Pix settings into that object and feeds it the payment rows of a sale. It then turns
' the object's results into stored transactions and printed receipts. Cancellation, bill payment
' and the admin menu each follow the same order: call glTEFNovo, then GravaTransacao to write the
' reported transactions into the coupon database, then Imprimir to print them. A sale is recorded
' in TEFNovoEfetuarOperacao but printed only when TEFNovoConcluirOperacao runs. When dedicated TEF
' is off or its call does not end in OK, TEFEnviaSmartPOS may offer a Smart POS device instead.
Imports CentralDranolix.Net
Imports CentralPix.Net
Imports CentralPix.Net.PixParametros

Module TEFNovo

    ''' <summary>
    ''' Single TEF instance shared by every routine here. GravaTransacao and Imprimir read the last
    ''' operation's results back from it, so they must run after the call that produced them.
    ''' </summary>
    Public glTEFNovo As New Global.TEF.TEF


    Public Sub TEFNovoCarrega()
        Dim bySQL As String
        Dim byRec As New SQLiteData.RecordsetSQLite
        Dim byTerminalSelfCheckout As Byte
        Dim bySalvaTEFDedicadoUsandoTEFCliente As Boolean
        ' Vertical position for TEF messages; it stays 0 unless the terminal is self-checkout.
        Dim byLinhaControleMensagensTEF As Single

        byTerminalSelfCheckout = glTerminalSelfCheckout
        bySalvaTEFDedicadoUsandoTEFCliente = False
        byLinhaControleMensagensTEF = 0
        ' On self-checkout, messages go 3 pixels below the header panel of the till form, e.g. Top
        ' 10 and Height 60 give 73.
        If byTerminalSelfCheckout = 1 Then byLinhaControleMensagensTEF = frmFrenteDeCaixaNova.pnCabecalho.Top + frmFrenteDeCaixaNova.pnCabecalho.Height + 3

        glCommander.GravarLog("TEFNovoCarrega 1 " & Now, True)
        ' Every terminal, operator, branch and device setting is passed by position in one call,
        ' so the argument order must match CarregaConfiguracao's parameter list exactly.
        glTEFNovo.CarregaConfiguracao(glTblPDVTerminal("TEFDedicado"), glTblPDVTerminal("TEFDiscado"), glTblPDVTerminal("TEFBanrisul"), glTblPDVTerminal("TEFSicredi"), byTerminalSelfCheckout, glPerguntarSeUsaTEFComPIX, glTEFNaoImprimirCupomAoSelecionarNao,
                                      glTblPDVTerminal("TEFDedicadoIP"), glCommander.ValNull(glTblPDVTerminal("TEFDedicadoPorta"), "**"), glTblPDVTerminal("TEFDedicadoCodigoEmpresa"), glTblPDVTerminal("TEFDedicadoIdentificacaoTerminal"), glCodigoOperador, glNomeOperador, glCodigoTerminal, gltblFilial("Codigo"), byLinhaControleMensagensTEF,
                                      glCommander.SoNumeros(glTblPDVTerminal("TEFCNPJAutomacao"), ""), glCommander.SoNumeros(gltblFilial("Documento"), ""), gltblFilial("RazaoSocial"), glTblPDVTerminal("TEFAdmUsuario"), glTblPDVTerminal("TEFAdmSenha"), glTemSmartPOS, glCaldaRioCor, glCaldaRioCorItens, glTemMonitorCliente, glPerguntarSeUsaTEFComCartao, glImpressora)

        glCommander.GravarLog("TEFNovoCarrega 2 " & Now, True)

        ' Pix credentials come from payment conditions with index 10 that have a stored
        ' certificate. Only the first matching row is read, and when none exists
        ' CarregaConfiguracaoPixParametros is not called at all.
        bySQL = "SELECT CondicoesPgto.PixCertificadoBase64, CondicoesPgto.PixCertificadoSenha, CondicoesPgto.PixClientID, CondicoesPgto.PixClientSecret, CondicoesPgto.PixChavePix, CondicoesPgto.PixBanco"
        bySQL = bySQL & " FROM CondicoesPgto AS CondicoesPgto"
        bySQL = bySQL & " WHERE CondicoesPgto.IndiceFormaPgto = 10"
        bySQL = bySQL & " AND IFNULL(CondicoesPgto.PixCertificadoBase64,'') <> ''"

        byRec.Open(bySQL, dbGeralLite)
        If Not byRec.EOF Then
            Dim byPixParametros As PixParametros = Nothing
            If byRec("PixCertificadoBase64") <> "" Then
                byPixParametros = New PixParametros With {.banco = byRec("PixBanco"), .certificadoBase64 = byRec("PixCertificadoBase64"), .certificadoBase64Senha = byRec("PixCertificadoSenha"), .clientID = byRec("PixClientID"), .clientSecret = byRec("PixClientSecret"), .chavePix = byRec("PixChavePix")}
            End If
            glTEFNovo.CarregaConfiguracaoPixParametros(byPixParametros)
        End If

    End Sub

    ''' <summary>
    ''' Sends the index 8 payment rows of sale byControle to TEF, plus the index 10 rows depending
    ''' on glPerguntarSeUsaTEFComPIX; when byMovimentoCondicaoPgtoControle is given, only that row
    ''' is sent. Returns True when there is nothing to charge, when TEF reports OK, or when the
    ''' fallback rules at the end accept the sale.
    ''' </summary>
    Public Function TEFNovoEfetuarOperacao(ByVal byControle As String, Optional ByVal byMovimentoCondicaoPgtoControle As String = "") As Boolean
        Dim byTEFCondicaoPgto() As Global.TEF.TEFCondicaoPgto = Nothing
        Dim I As Integer = -1
        Dim byTEFCondicaoPgtos As Global.TEF.TEFCondicaoPgto
        Dim bySQL As String
        Dim byRec As New SQLiteData.RecordsetSQLite
        Dim byRetryParam As DialogResult
        Dim byReturnVlr As Boolean
        ' Set per row inside the loop, so after the loop it holds the Pix parameters of the last
        ' row read, which the fallback test near the end uses.
        Dim byPixParametros As PixParametros

        glCommander.GravarLog("TEFNovoEfetuarOperacao 1 " & Now, True)

        bySQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor, CondicoesPgto.Codigo, CondicoesPgto.Nome, CondicoesPgto.TipoCartao, CondicoesPgto.IndiceFormaPgto,"
        ' Parcelas is a constant 0, so every row goes to TEF with an instalment count of 0.
        bySQL = bySQL & " 0 AS Parcelas, Movimento.Nota,"
        bySQL = bySQL & " CondicoesPgto.PixCertificadoBase64, CondicoesPgto.PixCertificadoSenha, CondicoesPgto.PixClientID, CondicoesPgto.PixClientSecret, CondicoesPgto.PixChavePix,"
        bySQL = bySQL & " CondicoesPgto.PixBanco, CondicoesPgto.TipoFinanciamento"
        bySQL = bySQL & " FROM MovimentoCondicaoPgto "
        bySQL = bySQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
        bySQL = bySQL & " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
        ' Single quotes are doubled so the control values stay inside the string literals.
        bySQL = bySQL & " WHERE MovimentoCondicaoPgto.ItemControle = '" & Replace(byControle, "'", "''") & "'"
        If byMovimentoCondicaoPgtoControle <> "" Then bySQL = bySQL & " AND MovimentoCondicaoPgto.Controle = '" & Replace(byMovimentoCondicaoPgtoControle, "'", "''") & "'"
        bySQL = bySQL & " AND (CondicoesPgto.IndiceFormaPgto = 8"
        ' Index 10 rows are included only when glPerguntarSeUsaTEFComPIX is 0 or 1; any other
        ' value limits the query to index 8.
        If glPerguntarSeUsaTEFComPIX = 0 Or glPerguntarSeUsaTEFComPIX = 1 Then
            bySQL = bySQL & " OR CondicoesPgto.IndiceFormaPgto = 10"
        End If
        bySQL = bySQL & ")"
        ' Rows whose IndiceNFe equals glTipoPrimeiraCondPgto get sort key 0 and all others 1. With
        ' value X and rows Y then X, the X row is sent first; without the setting the order is
        ' left to the database.
        If glTipoPrimeiraCondPgto <> "" Then
            bySQL = bySQL & " ORDER BY CASE WHEN CondicoesPgto.IndiceNFe = '" & Replace(glTipoPrimeiraCondPgto, "'", "''") & "' THEN 0 ELSE 1 END ASC"
        End If

        byRec.Open(bySQL, dbCupomLite)
        ' No qualifying rows means there is nothing to charge, which counts as success.
        If byRec.EOF Then
            TEFNovoEfetuarOperacao = True
            Exit Function
        End If

        glCommander.GravarLog("TEFNovoEfetuarOperacao 2 " & Now, True)

        Do While Not byRec.EOF
            byPixParametros = Nothing
            If byRec("PixCertificadoBase64") <> "" Then
                byPixParametros = New PixParametros With {.banco = byRec("PixBanco"), .certificadoBase64 = byRec("PixCertificadoBase64"), .certificadoBase64Senha = byRec("PixCertificadoSenha"), .clientID = byRec("PixClientID"), .clientSecret = byRec("PixClientSecret"), .chavePix = byRec("PixChavePix")}
            End If

            byTEFCondicaoPgtos = New Global.TEF.TEFCondicaoPgto()
            byTEFCondicaoPgtos.Controle = byRec("Controle")
            byTEFCondicaoPgtos.Codigo = byRec("Codigo")
            byTEFCondicaoPgtos.Nome = byRec("Nome")
            byTEFCondicaoPgtos.TipoCartao = byRec("TipoCartao")
            ' Amounts are formatted to two decimals, e.g. 12.5 becomes 12.50, with the decimal
            ' separator of the current culture.
            byTEFCondicaoPgtos.Valor = Format(byRec("Valor"), "0.00")
            byTEFCondicaoPgtos.QuantidadeParcelas = byRec("Parcelas")
            byTEFCondicaoPgtos.IndiceFormaPgto = byRec("IndiceFormaPgto")
            byTEFCondicaoPgtos.PixParametros = byPixParametros
            byTEFCondicaoPgtos.TipoFinanciamento = glCommander.ValNull(byRec("TipoFinanciamento"), "**")

            I += 1
            ReDim Preserve byTEFCondicaoPgto(I)
            byTEFCondicaoPgto(I) = byTEFCondicaoPgtos

            byRec.MoveNext()
        Loop

        glCommander.GravarLog("TEFNovoEfetuarOperacao 3 " & Now, True)

        ' Without dedicated TEF no transaction runs. The result is forced to Abort or Ignore
        ' according to glTEFNaoImprimirCupomAoSelecionarNao, and the fallback below decides the
        ' outcome.
        If glTblPDVTerminal("TEFDedicado") = 0 Then
            glCommander.GravarLog("TEFNovoEfetuarOperacao 3.1 " & Now, True)
            If glTEFNaoImprimirCupomAoSelecionarNao = 1 Then
                byRetryParam = Windows.Forms.DialogResult.Abort
            Else
                byRetryParam = Windows.Forms.DialogResult.Ignore
            End If
        Else
            glCommander.GravarLog("TEFNovoEfetuarOperacao 3.2 " & Now, True)
            Dim byfrmUtilizaDadosTransacaoAnterior As New frmUtilizaDadosTransacaoAnterior

            glCommander.GravarLog("TEFNovoEfetuarOperacao - Chamada glTefNovoEfetuarOperacao, glNFCe_UltimaNota: " & glNFCe_UltimaNota & " + 1", True)
            ' The next fiscal note number is passed as the last one plus 1, e.g. 1041 becomes
            ' 1042.
            byRetryParam = glTEFNovo.EfetuaOperacao(byTEFCondicaoPgto, glNFCe_UltimaNota + 1, byfrmUtilizaDadosTransacaoAnterior)
            glCommander.GravarLog("TEFNovoEfetuarOperacao 3.3 " & Now, True)

            Dim byRetornaControleTEFTransacao As String = ""
            ' Transactions are recorded whatever the TEF result, so refused or partial operations
            ' are still stored; the returned control list is not used here.
            GravaTransacao(byRetornaControleTEFTransacao)
            glCommander.GravarLog("TEFNovoEfetuarOperacao 3.4 " & Now, True)
        End If

        glCommander.GravarLog("TEFNovoEfetuarOperacao 4 " & Now, True)

        ' OK accepts the sale. Abort, or a single targeted row with Pix parameters while
        ' glInformarDadosTEFnaNFCe is 1, hands the outcome to TEFEnviaSmartPOS. Ignore offers the
        ' POS but accepts the sale either way. Any other result returns False.
        byReturnVlr = False
        If byRetryParam = Windows.Forms.DialogResult.OK Then
            glCommander.GravarLog("TEFNovoEfetuarOperacao 5 " & Now, True)
            byReturnVlr = True
        Else
            glCommander.GravarLog("TEFNovoEfetuarOperacao 6 " & Now, True)
            ' VB Or and And evaluate both sides. byPixParametros here comes from the last row
            ' read, not necessarily from the targeted one.
            If byRetryParam = Windows.Forms.DialogResult.Abort Or (byMovimentoCondicaoPgtoControle <> "" And IsNothing(byPixParametros) = False And glInformarDadosTEFnaNFCe = 1) Then
                glCommander.GravarLog("TEFNovoEfetuarOperacao 7 " & Now, True)
                byReturnVlr = TEFEnviaSmartPOS(byControle)

            Else
                glCommander.GravarLog("TEFNovoEfetuarOperacao 8 " & Now, True)
                If byRetryParam = Windows.Forms.DialogResult.Ignore Then
                    glCommander.GravarLog("TEFNovoEfetuarOperacao 9 " & Now, True)
                    ' The POS result is discarded because Ignore always accepts.
                    TEFEnviaSmartPOS(byControle)
                    byReturnVlr = True
                End If
            End If
        End If

        glCommander.GravarLog("TEFNovoEfetuarOperacao 10 " & Now, True)

        Return byReturnVlr
    End Function

    ''' <summary>
    ''' Finishes the pending TEF operation and then prints its receipts; this is where a sale
    ''' started by TEFNovoEfetuarOperacao gets printed.
    ''' </summary>
    Public Sub TEFNovoConcluirOperacao()
        glCommander.GravarLog("TEFNovoConcluirOperacao " & Now, True)
        glTEFNovo.ConcluirOperacao()

        Imprimir()
    End Sub

    ''' <summary>
    ''' Prints up to two vias of each transaction the TEF object reports, then builds the stored
    ''' coupon from the newest recorded TEFTransacao row with the same NSU.
    ''' </summary>
    Private Sub Imprimir()
        glCommander.GravarLog("TEFNovoImprimir " & Now, True)

        Dim byComprovante As String = ""
        Dim i As Integer
        Dim byTEF As Boolean
        Dim byTipoTEF As String = "C O M P R O V A N T E   T E F"
        Dim byDadosTransacao() As Global.TEF.TEFDadosTransacao

        byDadosTransacao = glTEFNovo.DadosTransacaoRetorna()
        glCommander.GravarLog("TEFNovoImprimir 1", True)
        If IsNothing(byDadosTransacao) Then Exit Sub

        ' Stays True unless an attended operator declines the customer via; self-checkout never
        ' asks.
        Dim byQuestionarImprimir2Via As Boolean = True
        If glQuestionarImprimirViaClienteTEF And glTerminalSelfCheckout = 0 Then
            If MsgBoxNovo("Imprimir via do cliente?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
                byQuestionarImprimir2Via = False
            End If
        End If
        glCommander.GravarLog("TEFNovoImprimir 2", True)
        For I = 0 To UBound(byDadosTransacao)
            byTEF = False
            glCommander.GravarLog("TEFNovoImprimir 3", True)
            byTipoTEF = "C O M P R O V A N T E   T E F"
            ' A transaction carrying either cancellation reference is titled as a cancellation.
            If byDadosTransacao(I).pbNSUAutorizadorCancelamento <> "" Or byDadosTransacao(I).pbNumeroControleCancelamento <> "" Then
                byTipoTEF = "C A N C E L A M E N T O  T E F"
            End If
            For byTipoVia = 1 To 2
                glCommander.GravarLog("TEFNovoImprimir 4", True)
                If byTipoVia = 1 Then
                    byComprovante = byDadosTransacao(I).pbPrimeiraVia
                Else
                    byComprovante = byDadosTransacao(I).pbSegundaVia
                End If
                ' Double quotes are removed and CRLF becomes LF, so a via holding only quote
                ' characters ends up empty and is skipped.
                byComprovante = Replace(byComprovante, Chr(34), "")
                byComprovante = Replace(byComprovante, vbCrLf, vbLf)

                If byComprovante <> "" Then
                    glCommander.GravarLog("TEFNovoImprimir 5", True)

                    Dim byControleMovimento As String = ""
                    ' The movement control is attached only when a current movement row exists and
                    ' the origin control is neither 999999999 nor 999999998. A read failure is
                    ' logged and leaves the control empty.
                    If Not glTblMovimento.EOF And Trim(glTblMovimento.Source) <> "" And byDadosTransacao(I).pbControleOrigem <> "999999999" And byDadosTransacao(I).pbControleOrigem <> "999999998" Then
                        Try
                            glCommander.GravarLog("5.5 " & glTblMovimento.Source, True)
                            byControleMovimento = glTblMovimento("Controle")
                        Catch ex As Exception
                            glCommander.GravarLog("5.5 ERRO " & ex.Message, True)
                        End Try
                    End If

                    ' Appends BIN, last-digits and authorisation lines, each value left-padded
                    ' with spaces (BIN 1234 becomes two spaces then 1234), and each block ends
                    ' with a NUL character.
                    If glTemPromocaoScanntechBin = True Then
                        Dim byParte_pbBin As String
                        Dim byParte_pbUltimos4Digitos As String
                        Dim byParte_pbNumeroAutorizacaoNFCe As String

                        byParte_pbBin = byDadosTransacao(I).pbBin
                        byParte_pbUltimos4Digitos = byDadosTransacao(I).pbUltimos4Digitos
                        byParte_pbNumeroAutorizacaoNFCe = byDadosTransacao(I).pbNumeroAutorizacaoNFCe

                        byComprovante = byComprovante & vbLf & "             BIN: " & byParte_pbBin.PadLeft(6, " ") & "   " & vbLf & Chr(0)
                        byComprovante = byComprovante & vbLf & "           Ult. Dig.: " & byParte_pbUltimos4Digitos.PadLeft(4, " ") & " " & vbLf & Chr(0)
                        byComprovante = byComprovante & vbLf & "            Aut.: " & byParte_pbNumeroAutorizacaoNFCe.PadLeft(6, " ") & "   " & vbLf & Chr(0)
                    End If

                    glCommander.GravarLog("TEFNovoImprimir 6", True)
                    ' On self-checkout, this path takes a via marked as the establishment copy, or
                    ' any via after one printed by the Else branch (byTEF). Every other via goes
                    ' to the Else.
                    If glTerminalSelfCheckout = 1 And (InStr(byComprovante, "VIA-ESTABELECIMENTO") > 0 Or InStr(byComprovante, "VIA ESTABELECIMENTO") > 0 Or byTEF = True) Then
                        If glFiscal.ecf_ImprimirTexto(byComprovante, byControleMovimento, 0, True, , , "TEF", True, byTipoTEF, glImprimirCabecalhoRodapeComprovanteTEF) = False Then
                            ' A failed print abandons all remaining vias and transactions,
                            ' including the coupon generation below.
                            Exit Sub
                        End If
                        glCommander.GravarLog("TEFNovoImprimir 7", True)
                    Else
                        glCommander.GravarLog("TEFNovoImprimir 8", True)
                        ' When the operator declined the customer via, the first via without the
                        ' establishment marker is printed with the eighth argument True. The flag
                        ' is then reset, so later vias use the False call.
                        If glTerminalSelfCheckout = 0 And byQuestionarImprimir2Via = False And (InStr(byComprovante, "VIA-ESTABELECIMENTO") = 0 And InStr(byComprovante, "VIA ESTABELECIMENTO") = 0) Then
                            If glFiscal.ecf_ImprimirTexto(byComprovante, byControleMovimento, 0, True, , , "TEF", True, byTipoTEF, glImprimirCabecalhoRodapeComprovanteTEF) = False Then
                                Exit Sub
                            End If

                            byQuestionarImprimir2Via = True
                        Else
                            If glFiscal.ecf_ImprimirTexto(byComprovante, byControleMovimento, 0, True, , , "TEF", False, byTipoTEF, glImprimirCabecalhoRodapeComprovanteTEF) = False Then
                                Exit Sub
                            End If
                        End If
                        glCommander.GravarLog("TEFNovoImprimir 9", True)
                        ' Marks that this transaction already printed a via, which on
                        ' self-checkout routes its later vias to the first branch.
                        byTEF = True
                    End If
                End If
            Next

            glCommander.GravarLog("TEFNovoImprimir 10", True)
            Dim byRec As New SQLiteData.RecordsetSQLite
            ' The NSU is placed as a quoted literal. Only the most recent row for that
            ' NSU is used.
            byRec.Open("SELECT Controle FROM TEFTransacao WHERE NSU = '" & Replace(byDadosTransacao(I).pbNSU, "'", "''") & "' ORDER BY DataHoraTransacao DESC LIMIT 1", dbCupomLite)
            ' Without a recorded row for the NSU no coupon is generated, e.g. when GravaTransacao
            ' did not store this transaction.
            If Not byRec.EOF Then
                glCommander.GravarLog("TEFNovoImprimir 11", True)
                Call GerarCupomTEFTransacao(byRec("Controle").ToString)
                glCommander.GravarLog("TEFNovoImprimir 12", True)
            End If
            glCommander.GravarLog("TEFNovoImprimir 13", True)
        Next

        glCommander.GravarLog("TEFNovoImprimir 14", True)
    End Sub

    ''' <summary>
    ''' Writes each reported transaction into TEFTransacao and appends each resulting control to
    ''' byRetornaControleTEFTransacao as a comma-separated list, e.g. a then b gives a,b. Any text
    ''' already in the argument is kept and extended.
    ''' </summary>
    Private Sub GravaTransacao(Optional ByRef byRetornaControleTEFTransacao As String = "")
        glCommander.GravarLog("TEFNovoGravaTransacao " & Now, True)

        Dim byDadosTransacao() As Global.TEF.TEFDadosTransacao
        Dim bySQL As String
        Dim byControleTEFTransacao As String
        Dim byRec As New SQLiteData.RecordsetSQLite

        byDadosTransacao = glTEFNovo.DadosTransacaoRetorna(False)
        If IsNothing(byDadosTransacao) Then Exit Sub

        For I = 0 To UBound(byDadosTransacao)
            ' Transactions with no origin control are not written, but their control is still
            ' listed if set.
            If byDadosTransacao(I).pbControleOrigem <> "" Then
                byControleTEFTransacao = ""
                ' For a cancellation, the original row is looked up by NumeroControle when
                ' present, otherwise by NSUAutorizador. Its Controle goes to RetornaInsertUpdate
                ' and stays empty when no row matches.
                If byDadosTransacao(I).pbNSUAutorizadorCancelamento <> "" Or byDadosTransacao(I).pbNumeroControleCancelamento <> "" Then
                    If byDadosTransacao(I).pbNumeroControleCancelamento <> "" Then
                        byRec.Open("SELECT Controle FROM TEFTransacao WHERE IFNULL(NumeroControle,'') = '" & Replace(byDadosTransacao(I).pbNumeroControleCancelamento, "'", "''") & "'", dbCupomLite)
                    Else
                        byRec.Open("SELECT Controle FROM TEFTransacao WHERE NSUAutorizador = '" & Replace(byDadosTransacao(I).pbNSUAutorizadorCancelamento, "'", "''") & "'", dbCupomLite)
                    End If
                    If Not byRec.EOF Then
                        byControleTEFTransacao = byRec("Controle").ToString
                    End If
                End If

                bySQL = byDadosTransacao(I).RetornaInsertUpdate(byControleTEFTransacao)
                If bySQL <> "" Then
                    ' An @Controle placeholder gets a fresh GUID, stored on the transaction and
                    ' substituted into the SQL, so the listing below includes it.
                    If InStr(bySQL, "@Controle") > 0 Then
                        byDadosTransacao(I).pbControle = Guid.NewGuid().ToString
                        bySQL = Replace(bySQL, "@Controle", byDadosTransacao(I).pbControle)
                    End If
                    If bySQL <> "" Then
                        dbCupomLite.Execute(bySQL)
                    End If
                End If
            End If
            If byDadosTransacao(I).pbControle <> "" Then
                If byRetornaControleTEFTransacao <> "" Then
                    byRetornaControleTEFTransacao = byRetornaControleTEFTransacao & ","
                End If
                byRetornaControleTEFTransacao = byRetornaControleTEFTransacao & byDadosTransacao(I).pbControle
            End If
        Next
    End Sub

    ''' <summary>
    ''' Offers to cancel the TEF transactions of movement byControle; it does nothing without
    ''' dedicated TEF.
    ''' </summary>
    Public Sub TEFNovoCancelar(ByVal byControle As String)
        glCommander.GravarLog("TEFNovoCancelar " & Now, True)
        Dim byRetorno As String
        Dim byRec As New SQLiteData.RecordsetSQLite
        Dim bySQL As String

        If glTblPDVTerminal("TEFDedicado") = 0 Then Exit Sub
        bySQL = "SELECT Movimento.Nota, TEFTransacao.NomeModalidade, TEFTransacao.Valor, TEFTransacao.NumeroControle, Movimento.Data"
        bySQL = bySQL & " FROM TEFTransacao"
        bySQL = bySQL & " INNER JOIN MovimentoCondicaoPgto ON TEFTransacao.ControleOrigem = MovimentoCondicaoPgto.Controle"
        bySQL = bySQL & " INNER JOIN Movimento ON MovimentoCondicaoPgto.ItemControle = Movimento.Controle"
        bySQL = bySQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
        bySQL = bySQL & " WHERE Movimento.Controle = '" & Replace(byControle, "'", "''") & "'"
        ' Only movements with one of these ECFStatus values or with note 0 qualify, and payment
        ' conditions holding a Pix certificate are excluded.
        bySQL = bySQL & " AND (Movimento.ECFStatus IN (1,11,3,13,4,14) OR Movimento.Nota = 0)"
        bySQL = bySQL & " AND IFNULL(CondicoesPgto.PixCertificadoBase64,'') = ''"
        byRec.Open(bySQL, dbCupomLite)
        If Not byRec.EOF Then
            ' One confirmation covers every row found.
            byRetorno = MsgBoxNovo("Cancelar TEF?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 1)
            If byRetorno = DialogResult.No Then Exit Sub

            Do While Not byRec.EOF
                ' The first refused cancellation stops the loop; each successful one is recorded
                ' and printed before the next.
                If Not glTEFNovo.Cancelar(byRec("Valor"), UCase(byRec("NomeModalidade")), byRec("NumeroControle"), byRec("Data")) Then Exit Do

                Dim byRetornaControleTEFTransacao As String = ""
                GravaTransacao(byRetornaControleTEFTransacao)

                Imprimir()
                byRec.MoveNext()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Runs a bill payment through TEF, then records and prints whatever was reported even when the
    ''' payment fails, and returns the TEF result. Controls of the written rows come back through
    ''' byRetornaControleTEFTransacao.
    ''' </summary>
    Public Function TEFNovoPagamentoTitulo(ByVal byValor As Decimal, ByVal byTipoNome As String, ByRef byRetornaControleTEFTransacao As String) As Boolean
        Dim byRet As Boolean

        glCommander.GravarLog("TEFNovoPagamentoTitulo 0 " & Now, True)
        byRet = glTEFNovo.PagamentoTitulo(byValor, byTipoNome, Nothing)

        glCommander.GravarLog("TEFNovoPagamentoTitulo 1 " & Now, True)
        GravaTransacao(byRetornaControleTEFTransacao)

        glCommander.GravarLog("TEFNovoPagamentoTitulo 2 " & Now, True)
        Imprimir()

        glCommander.GravarLog("TEFNovoPagamentoTitulo 3 " & Now, True)
        Return byRet
    End Function

    Public Function TEFNovoObtemDadoPinpad(ByVal byMensagem_32 As String, ByVal byMensagemConfirmacao_16 As String, ByVal byTamanhoMinimoCampo As Integer, ByVal byTamanhoMaximoCampo As Integer) As String
        Return glTEFNovo.ObtemDadoPinpad(byMensagem_32)
    End Function

    ''' <summary>
    ''' Opens the TEF admin menu, records and prints anything it produced, and persists changed
    ''' connection settings.
    ''' </summary>
    Public Sub TEFNovoMenu()
        glCommander.GravarLog("TEFNovoMenu " & Now, True)
        glTEFNovo.Menu()

        glCommander.GravarLog("TEFNovoMenu 1 " & Now, True)
        Dim byRetornaControleTEFTransacao As String = ""
        GravaTransacao(byRetornaControleTEFTransacao)

        glCommander.GravarLog("TEFNovoMenu 2 " & Now, True)
        Imprimir()
        glCommander.GravarLog("TEFNovoMenu 3 " & Now, True)

        ' When the menu changed IP, company code or terminal identification, this terminal's
        ' PDVTerminal row is updated locally, and the same SQL is sent to the server when online.
        If glTEFNovo.AlterouConfiguracoes Then
            Dim byRec As New Recordset
            Dim byTblPDVTerminal As String

            glCommander.GravarLog("TEFNovoMenu 4 " & Now, True)
            byRec.Add("")
            byRec.Add("TEFDedicadoIP", glTEFNovo.IP, Recordset.TP.Texto)
            byRec.Add("TEFDedicadoCodigoEmpresa", glTEFNovo.CodigoEmpresa, Recordset.TP.Texto)
            byRec.Add("TEFDedicadoIdentificacaoTerminal", glTEFNovo.IdentificacaoTerminal, Recordset.TP.Texto)
            byTblPDVTerminal = "UPDATE PDVTerminal " & byRec.Update() & " WHERE Codigo = " & glCodigoTerminal
            dbGeralLite.Execute(byTblPDVTerminal)
            glCommander.GravarLog("TEFNovoMenu 5 " & Now, True)

            If VerificaConexaoONLINE() Then
                Service.ExecuteService(byTblPDVTerminal, "GERAL", Guid.NewGuid(), False, True)
            Else
                MsgBox("Não é possivel se conectar com o servidor." & vbNewLine & "Necessário acessar o servidor realizar a configuração.", vbInformation, "Atenção")
            End If
            glCommander.GravarLog("TEFNovoMenu 6 " & Now, True)
            ' The flag is cleared even when the server was unreachable, so a later menu call does
            ' not resend these values unless they change again.
            glTEFNovo.AlterouConfiguracoes = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the Smart POS is enabled, no BIN control list is set, the operator
    ''' accepts, the server is reachable and the POS dialog ends with OK.
    ''' </summary>
    Public Function TEFEnviaSmartPOS(ByVal byControleMovimento As String) As Boolean
        Dim byfrmTEFSmartPOS As frmTEFSmartPOS

        If glTemSmartPOS = False Then
            Return False
        End If

        If glControleFormasPgtoBins <> "" Then
            'Em vez de fazer transação na pos, cliente usará transação via TEF com inforação de bin, ultimos digitos e autorização para preencher as informaçoes no xml da NFC-e exigidos pela Scanntech.
            Return False
        End If

        If MsgBoxNovo("Deseja realizar a transação do cartão/pix na POS?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
            Return False
        End If
        If VerificaConexaoONLINE() = False Then
            MsgBoxNovo("Não foi possivel se conectar com o servidor!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Return False
        End If

        byfrmTEFSmartPOS = New frmTEFSmartPOS("Aguardando realizar a transação na Smart POS...", "Mensagem", byControleMovimento)
        If byfrmTEFSmartPOS.ShowDialog() = DialogResult.OK Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' If the operator accepts the POS, returns the dialog result and its transaction control. If
    ''' not, offers settling without TEF, which needs an operator login when
    ''' glTerminalPDVOperadoresLiberarVendaSemTEF is set and otherwise returns True at once.
    ''' </summary>
    Public Function TEFEnviaSmartPOSTitulo(ByVal byTituloTipoNome As String, ByVal byTituloValor As Decimal, ByRef byRetornaControleTEFTransacao As String) As Boolean
        Dim byfrmTEFSmartPOS As frmTEFSmartPOS

        If glTemSmartPOS = False Then
            Return False
        End If

        If MsgBoxNovo("Deseja realizar a transação do cartão/pix na POS?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.Yes Then
            ' The movement control is passed as 0, and the title's type name and value are given
            ' instead.
            byfrmTEFSmartPOS = New frmTEFSmartPOS("Aguardando realizar a transação na Smart POS...", "Mensagem", 0, byTituloTipoNome, byTituloValor)
            If byfrmTEFSmartPOS.ShowDialog() = DialogResult.OK Then
                byRetornaControleTEFTransacao = byfrmTEFSmartPOS.pbControleTEFTransacao
                Return True
            End If

            Return False
        End If

        If MsgBoxNovo("Deseja liquidar o titulo sem realizar a operação com TEF?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.Yes Then
            If glTerminalPDVOperadoresLiberarVendaSemTEF <> "" Then
                ' glOperadorValidado is reset before the login, so a value left by an earlier
                ' login cannot approve this one.
                glOperadorValidado = False
                frmLogin.pbOperacao = "LIBERAR OPERACAO TEF"
                frmLogin.pbModo = 1
                frmLogin.ShowDialog()
                If glOperadorValidado = True Then
                    Return True
                End If
                Return False
            End If
            Return True
        End If
        Return False
    End Function

End Module
