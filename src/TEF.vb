''' <summary>
''' Charges the current sale's card and PIX payments through electronic funds transfer (TEF) and
''' later confirms or undoes them. The sale's payment rows come from the local SQLite cupom
''' database. Each row goes one of two ways: through a TEFDedicado object, which is stored in glTEFs
''' under the row's Controle, or through TefVRCRT for modes 1, 2 and 4, which mark themselves in
''' glTEFDiscadoRealizado. A caller runs TEFEfetuarOperacao or TEFEfetuarOperacaoNovo first, then
''' TEFConcluirOperacao to print and confirm, or TEFAbortar to undo; both paths empty glTEFs and
''' zero glTEFDiscadoRealizado. TEFSetaMensagem fills the glTEFMensagem group and raises
''' glTEFMudouMensagem so a reader can tell that new text is waiting.
''' </summary>
Module TEF
    ''' <summary>
    ''' Values 1, 2 and 4 also serve as glTEFDiscadoRealizado codes, because the charging loops copy
    ''' glTEF into that field.
    ''' </summary>
    Public Enum TEFTipo As Byte
        TEFNaoConfigurado = 0
        TEFBanrisul = 1
        TEFDiscado = 2
        TEFSiTef = 3
        TEFSicredi = 4
        TEFCappta = 5
        TEFElgin = 6
    End Enum

    ''' <summary>
    ''' Set True only while a TefVRCRT retry loop runs for modes 1, 2 and 4, and set back to False
    ''' on both the success and give-up exits.
    ''' </summary>
    Public glTEFBloquear As Boolean
    Public glTEFESC As Long
    ''' <summary>
    ''' Chosen per payment row by TEFVerificarTipo. It is reset to TEFNaoConfigurado when no mode is
    ''' picked or when the pick is refused.
    ''' </summary>
    Public glTEF As TEFTipo
    ''' <summary>
    ''' fControleTEF is passed to TefVRCRT both when charging and when concluding, and is zeroed
    ''' after conclusion. fControleCondicao holds the Controle of the payment row charged through
    ''' mode 1, 2 or 4, so TEFConcluirOperacao can find that row's value and condition code again.
    ''' </summary>
    Private fControleTEF As Double, fControleCondicao As String

    Public pbFrmTef As frmTEF

    ''' <summary>
    ''' A VB Collection of TEFDedicado objects, indexed from 1 and keyed by payment row Controle.
    ''' Add raises an error on a repeated key, so each row can be stored only once per sale.
    ''' </summary>
    Public glTEFs As New Collection
    ''' <summary>
    ''' 0 means no mode 1, 2 or 4 transaction is pending. Otherwise it holds the TEFTipo value (1, 2
    ''' or 4) of the mode that started one, which is what decides whether TefVRNCN runs on abort.
    ''' </summary>
    Public glTEFDiscadoRealizado As Long
    Public glTEFMudouMensagem As Boolean = False
    Public glTEFMensagem As String = ""

    Public glTEFPix As Boolean = False
    Public glTEFPixQRCode As String = ""
    Public glTEFTitulo As String = ""

    ''' <summary>
    ''' All four fields are overwritten on every call, so omitted optionals clear them. For example,
    ''' the TEFSetaMensagem("Aguarde...") after a failed attempt drops the title and QR code set
    ''' earlier. The change flag is raised last, after the text fields.
    ''' </summary>
    Public Sub TEFSetaMensagem(ByVal byMensagem As String, Optional ByVal byPix As Boolean = False, Optional ByVal byPixQRCode As String = "", Optional ByVal byTitulo As String = "")
        TEF.glTEFMensagem = byMensagem
        TEF.glTEFPix = byPix
        TEF.glTEFPixQRCode = byPixQRCode
        TEF.glTEFTitulo = byTitulo
        TEF.glTEFMudouMensagem = True
    End Sub

    ''' <summary>
    ''' Second phase after a successful charge. The mode 1, 2 or 4 transaction is finished first,
    ''' then each dedicated transaction is printed, and only if every step succeeds are they all
    ''' confirmed. Any failure calls TEFAbortar, which also undoes transactions that were already
    ''' printed.
    ''' </summary>
    Public Sub TEFConcluirOperacao()
        Dim rsTefCond As New SQLiteData.RecordsetSQLite
        Dim strSQL As String = ""

        ' Only modes 1, 2 and 4 keep their row in fControleCondicao. The same TefVRCRT call that
        ' charged the row with 0 is repeated here with 1.
        If glTEFDiscadoRealizado = 1 Or glTEFDiscadoRealizado = 2 Or glTEFDiscadoRealizado = 4 Then 'somente para tef discado/banrisul
            strSQL = "SELECT movimentocondicaopgto.Controle, movimentocondicaopgto.Valor,CondicoesPgto.Codigo "
            strSQL = strSQL & " FROM movimentocondicaopgto "
            strSQL = strSQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON movimentocondicaopgto.condicaopgto = CondicoesPgto.Codigo "
            ' Single quotes are doubled so the value stays inside the SQL string literal.
            strSQL = strSQL & " WHERE movimentocondicaopgto.controle = '" & Replace(fControleCondicao, "'", "''") & "'"
            rsTefCond.Open(strSQL, SQLiteFunctions.dbCupomLite, True, 0, 10)

            ' If the saved row is not found, this step is skipped without error and the dedicated
            ' transactions still proceed.
            If Not rsTefCond.EOF Then
                If Not TefVRCRT(glTblMovimento.Item("Controle"), rsTefCond.Item("Codigo"), fControleTEF, rsTefCond.Item("Valor"), 1, True, rsTefCond.Item("controle")) Then
                    Call TEFAbortar()
                    Exit Sub
                End If
            End If
        End If

        ' Each stored object finds its own payment row through glTEFControle and prints with that
        ' row's value and condition code. A row that is not found is skipped rather than treated
        ' as a failure.
        If glTEFs.Count > 0 Then
            Dim intt As Integer
            For intt = 1 To glTEFs.Count
                strSQL = "SELECT movimentocondicaopgto.Controle, movimentocondicaopgto.Valor,CondicoesPgto.Codigo "
                strSQL = strSQL & " FROM movimentocondicaopgto "
                strSQL = strSQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON movimentocondicaopgto.condicaopgto = CondicoesPgto.Codigo "
                strSQL = strSQL & " WHERE movimentocondicaopgto.controle = '" & Replace(CStr(glTEFs(intt).glTEFControle), "'", "''") & "'"
                ' The same recordset is reopened with a new query on each pass.
                rsTefCond.Open(strSQL, SQLiteFunctions.dbCupomLite, True, 0, 10)

                If Not rsTefCond.EOF Then
                    If Not glTEFs(intt).TEFDedicadoImprime(True, rsTefCond.Item("Valor"), glTblMovimento.Item("Controle"), rsTefCond.Item("codigo")) = True Then
                        Call TEFAbortar()
                        Exit Sub
                    End If
                End If
            Next
        End If

        ' Reached only when every print above succeeded, because each failure exits after
        ' aborting.
        Call TEFConfirmar()

        ' Clears the carried transaction so the next sale does not conclude a stale one.
        fControleTEF = 0
        fControleCondicao = (glTEFDiscadoRealizado = 0)
        glTEFDiscadoRealizado = 0
    End Sub

    ''' <summary>
    ''' Commits every stored dedicated transaction: finalize with 1 (TEFAbortar passes 0), delete
    ''' its temporary file, then confirm. A confirm exception is only logged, so the remaining
    ''' objects are still processed and the receipt step still runs.
    ''' </summary>
    Public Sub TEFConfirmar()
        If glTEFs.Count > 0 Then
            Dim intt As Integer
            For intt = 1 To glTEFs.Count
                glTEFs(intt).FinalizaTransacaoSiTefInterativo(1, glTEFs(intt).glTEFCupomFiscal, glTEFs(intt).glTEFDataFiscal, glTEFs(intt).glTEFHorario)
                glTEFs(intt).TEFDedicadoRemoveArquivoTemp()
                Try
                    glTEFs(intt).ConfirmarTransacao()
                Catch ex As Exception
                    glCommander.GravarLog("Erro na função TEFDedicado GravarTransacao(): " & ex.Message)
                End Try

                'Inicio - Gerar cupom da TEF Dedicado para sangria
                If glTEFs(intt).glTEFNSU <> 0 Then
                    Dim rsTefTrans As New SQLiteData.RecordsetSQLite
                    ' Only objects with a non-zero NSU get a receipt. For an NSU recorded more
                    ' than once, the newest TEFTransacao row by DataHoraTransacao is used.
                    rsTefTrans.Open("SELECT Controle FROM TEFTransacao WHERE NSU = " & glTEFs(intt).glTEFNSU & " ORDER BY DataHoraTransacao DESC LIMIT 1", SQLiteFunctions.dbCupomLite, True, 0, 10)
                    If Not rsTefTrans.EOF Then
                        Call GerarCupomTEFTransacao(rsTefTrans.Item("Controle"))
                    End If
                End If
                'Fim - Gerar cupom da TEF Dedicado para sangria
            Next
        End If
        ' Emptied after confirming so the same objects cannot be finalized twice.
        glTEFs.Clear()
    End Sub

    ''' <summary>
    ''' Undoes whatever the charging phase left pending, for both kinds of transaction.
    ''' byCancelamento only decides whether the operator sees a message.
    ''' </summary>
    Public Sub TEFAbortar(Optional byCancelamento As Boolean = False)
        If glTEFDiscadoRealizado = 1 Or glTEFDiscadoRealizado = 2 Or glTEFDiscadoRealizado = 4 Then
            ' Only when a mode 1, 2 or 4 transaction was started; glTEFDiscadoRealizado is set
            ' before the first TefVRCRT attempt for exactly this reason.
            Call TefVRNCN()
        End If

        Dim intt As Integer
        For intt = 1 To glTEFs.Count
            ' Finalizes with 0, where TEFConfirmar uses 1, then removes the temporary file.
            glTEFs(intt).FinalizaTransacaoSiTefInterativo(0, glTEFs(intt).glTEFCupomFiscal, glTEFs(intt).glTEFDataFiscal, glTEFs(intt).glTEFHorario)
            glTEFs(intt).TEFDedicadoRemoveArquivoTemp()
        Next
        glTEFs.Clear()

        glTEFDiscadoRealizado = 0

        If byCancelamento Then
            Call MsgBoxNovo("Transação não foi efetuada.", "TEF", frmMensagem.TipoMensagem.MensagemOk)
        End If
    End Sub

    ''' <summary>
    ''' Uses a fresh TEFDedicado that is not stored in glTEFs, so the file check does not depend on
    ''' the current sale's objects.
    ''' </summary>
    Public Sub TEFDedicadoVerificaArquivo()
        Dim obj As TEFDedicado = New TEFDedicado()
        obj.TEFDedicadoVerificaArquivo(False)
    End Sub

    ''' <summary>
    ''' Removes each stored object's end temporary file and drops the objects without finalizing
    ''' them.
    ''' </summary>
    Public Sub TEFDedicadoRemoveArquivoFimTemp()
        Dim intt As Integer
        For intt = 1 To glTEFs.Count
            glTEFs(intt).TEFDedicadoRemoveArquivoFimTemp()
        Next
        glTEFs.Clear()
    End Sub

    ''' <summary>
    ''' Returns True when the sale may go on: no TEF rows, no TEF mode configured, the operator
    ''' chose a manual or linked path, or every row was charged. Returns False on Cancel, a refused
    ''' policy check, or a charge the operator gave up on, after aborting what was pending. Only
    ''' rows with IndiceFormaPgto 8 (card) or 10 (PIX) are read.
    ''' </summary>
    Public Function TEFEfetuarOperacao(Optional byForm = 1) As Boolean
        Dim rsTefCond As New SQLiteData.RecordsetSQLite, rsTefTrans As SQLiteData.RecordsetSQLite, objTefFunction As TEFDedicado
        Dim strSQL As String = "", intRetorno, strNumeroNota, strHoraFiscal, strDataFiscal As String
        fControleTEF = 0
        fControleCondicao = (glTEFDiscadoRealizado = 0)
        strSQL = "SELECT movimentocondicaopgto.Controle, movimentocondicaopgto.Valor, CondicoesPgto.Codigo, CondicoesPgto.Nome, CondicoesPgto.TipoCartao, CondicoesPgto.IndiceFormaPgto, CondicoesPgto.Parcelas"
        strSQL = strSQL & " FROM movimentocondicaopgto "
        strSQL = strSQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON movimentocondicaopgto.condicaopgto = CondicoesPgto.Codigo "
        strSQL = strSQL & " WHERE movimentocondicaopgto.ItemControle = '" & Replace(glTblMovimento.Item("Controle").ToString, "'", "''") & "' AND (CondicoesPgto.IndiceFormaPgto = 8 or CondicoesPgto.IndiceFormaPgto = 10) "
        rsTefCond.Open(strSQL, SQLiteFunctions.dbCupomLite, True, 0, 10)
        ' With no card or PIX row there is nothing to charge.
        If rsTefCond.EOF Then
            Return True
        End If

        ' When no mode is enabled on the terminal, the whole block is skipped and True is
        ' returned.
        If TEFMarcado() Then
            If glTerminalSelfCheckout = 0 Then
                ' Attended terminals only. A card row always asks, and a PIX row asks only when
                ' glPerguntarSeUsaTEFComPIX is 1. Only the first row's type decides, and one
                ' answer covers every row.
                If CBool(rsTefCond.Item("IndiceFormaPgto") <> 10 Or glPerguntarSeUsaTEFComPIX = 1) Then
                    'EXIBE TELA PERGUNTANDO SE QUER USAR TEF COM CARTÃO 
                    If rsTefCond.Item("IndiceFormaPgto") <> 10 Then
                        With New frmMensagem("Realizar Operação TEF com CARTÃO?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNoCancel, 1)
                            intRetorno = .ShowDialog()
                            .Dispose()
                        End With
                    Else
                        With New frmMensagem("Realizar Operação TEF com PIX?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNoCancel, 1)
                            intRetorno = .ShowDialog()
                            .Dispose()
                        End With
                    End If

                    ' No means no TEF charge. The operator may link an earlier transaction, else
                    ' the sale is sent to a smart POS, else the terminal policy decides.
                    If intRetorno = DialogResult.No Then
                        intRetorno = MsgBoxNovo("Deseja vincular com uma operação TEF realizada anteriormente?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2)
                        If intRetorno = DialogResult.Yes Then
                            Dim objTefTransacaoAnt As New frmUtilizaDadosTransacaoAnterior
                            objTefTransacaoAnt.pbMovimentoCondicaoPgtoControle = rsTefCond.Item("Controle")
                            If objTefTransacaoAnt.ShowDialog = DialogResult.Yes Then
                                Return True
                            End If
                        End If
                        ' If the smart POS send fails: setting
                        ' glTEFNaoImprimirCupomAoSelecionarNao to 1 refuses the sale. A non-empty
                        ' glTerminalPDVOperadoresLiberarVendaSemTEF requires an operator login.
                        ' Otherwise the sale continues without TEF.
                        If Not TEFNovo.TEFEnviaSmartPOS(glTblMovimento.Item("Controle").ToString) Then
                            If glTEFNaoImprimirCupomAoSelecionarNao = 1 Then
                                Return False
                            Else
                                If Not glTerminalPDVOperadoresLiberarVendaSemTEF = "" Then
                                    glOperadorValidado = False
                                    frmLogin.pbOperacao = "LIBERAR OPERACAO TEF"
                                    frmLogin.pbModo = 1
                                    frmLogin.ShowDialog()
                                    If glOperadorValidado = True Then
                                        Return True
                                    Else
                                        Return False
                                    End If
                                Else
                                    Return True
                                End If
                            End If
                        Else
                            Return True
                        End If
                    ElseIf intRetorno = DialogResult.Cancel Then
                        Return False
                    End If
                Else
                    ' With glPerguntarSeUsaTEFComPIX set to 2, a PIX first row bypasses TEF
                    ' entirely.
                    If CBool(glPerguntarSeUsaTEFComPIX = 2 And rsTefCond.Item("IndiceFormaPgto") = 10) Then
                        Return True
                    End If
                End If
            End If

            'Inicio - Busca todas as condições de pagamento que estão proximas
            While Not rsTefCond.EOF
                'Se tiver multiplas formas de pagamentos no TEF, vai direto aqui

                If TEFVerificarTipo(rsTefCond.Item("Nome"), rsTefCond.Item("valor")) Then
                    ' Dedicated mode: a new TEFDedicado per row, with the next fiscal number (for
                    ' example, last note 1500 gives 1501) and the current date and time.
                    If glTEF = TEFTipo.TEFSiTef Then
                        If glTerminalSelfCheckout = 0 Then
                            Call TEFSetaMensagem("Aguarde...", False, "", rsTefCond.Item("Nome") & " R$ " & Format(rsTefCond.Item("valor"), "###,###,##0.00"))
                        End If
                        objTefFunction = New TEFDedicado
                        glCommander.GravarLog("TEFEfetuarOperacao - glNFCe_UltimaNota: " & glNFCe_UltimaNota & " + 1")
                        strNumeroNota = glNFCe_UltimaNota + 1
                        strHoraFiscal = TimeOfDay
                        strDataFiscal = Today
                        Dim bytTefCartao As Integer = glCommander.ValNull(rsTefCond.Item("TipoCartao"), "**")
                        ' PIX rows are sent with card type 122 instead of the row's TipoCartao.
                        If CBool(rsTefCond.Item("IndiceFormaPgto") = 10) Then
                            bytTefCartao = 122
                        End If

                        ' Repeats until the command succeeds or the operator declines. Declining
                        ' aborts the whole sale, including rows already charged.
                        While Not objTefFunction.TEFDedicadoComando(bytTefCartao, rsTefCond.Item("valor"), strNumeroNota, strDataFiscal, strHoraFiscal, glNomeOperador, "", rsTefCond.Item("controle"), byForm)

                            If MsgBoxNovo("Operação com CARTÃO/PIX NÃO REALIZADA, tentar novamente?", "TEF", frmMensagem.TipoMensagem.MensagemYesNo) = DialogResult.No Then
                                Call TEFAbortar()
                                Return False
                            End If
                            Call TEFSetaMensagem("Aguarde...")
                        End While
                        ' Stored only after a successful command, so TEFConcluirOperacao and
                        ' TEFAbortar see only real transactions.
                        glTEFs.Add(objTefFunction, rsTefCond.Item("controle"))
                    End If
                    ' glTEFDiscadoRealizado is set before the first attempt so that TEFAbortar's
                    ' TefVRNCN call covers a partly started transaction.
                    If glTEF = TEFTipo.TEFBanrisul Or glTEF = TEFTipo.TEFDiscado Or glTEF = TEFTipo.TEFSicredi Then
                        glTEFDiscadoRealizado = glTEF
                        glTEFBloquear = True
                        While Not TefVRCRT(glTblMovimento.Item("Controle"), rsTefCond.Item("codigo"), fControleTEF, rsTefCond.Item("valor"), 0, True, rsTefCond.Item("controle"))
                            If MsgBoxNovo("Operação com CARTÃO NÃO REALIZADA, tentar novamente?", "TEF", frmMensagem.TipoMensagem.MensagemYesNo) = DialogResult.No Then
                                glTEFBloquear = False
                                Call TEFAbortar()
                                glTEFDiscadoRealizado = 0
                                Return False
                            End If

                            Call TEFSetaMensagem("Aguarde...")
                        End While
                        glTEFBloquear = False
                        ' A later row in mode 1, 2 or 4 would be refused by TEFVerificarTipo,
                        ' because glTEFDiscadoRealizado is now non-zero, and that aborts the sale.
                        fControleCondicao = rsTefCond.Item("controle")
                    End If
                Else
                    ' No mode selected, or a second mode 1, 2 or 4 charge was refused: everything
                    ' pending is undone.
                    Call TEFAbortar()
                    Return False
                End If
                rsTefCond.MoveNext()
            End While
        End If
        Return True
    End Function

    ''' <summary>
    ''' Newer charging flow that decides row by row. A failed charge the operator gives up on does
    ''' not abort. Instead the row falls to a smart POS, a link to an earlier transaction, or the
    ''' policy checks, and only a refused policy returns False.
    ''' </summary>
    Public Function TEFEfetuarOperacaoNovo(Optional byForm = 1) As Boolean
        Dim rsTefCond As New SQLiteData.RecordsetSQLite, objTefFunction As TEFDedicado
        Dim strSQL As String = ""
        Dim strRetorno1 As String = "", strRetorno2 As String = "", strNumeroNota, strHoraFiscal, strDataFiscal As String
        Dim bolSucesso As Boolean, strTipoCondicao As String
        Dim bolExibirMsg, bolTipoTEFDedicado, bRetornoFalse As Boolean

        bolTipoTEFDedicado = False

        fControleTEF = 0
        fControleCondicao = (glTEFDiscadoRealizado = 0)
        strSQL = "SELECT movimentocondicaopgto.Controle, movimentocondicaopgto.Valor, CondicoesPgto.Codigo, CondicoesPgto.Nome, CondicoesPgto.TipoCartao, CondicoesPgto.IndiceFormaPgto,"
        strSQL = strSQL & " CondicoesPgto.Parcelas, CondicoesPgto.PixCertificadoBase64"
        strSQL = strSQL & " FROM movimentocondicaopgto "
        strSQL = strSQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON movimentocondicaopgto.condicaopgto = CondicoesPgto.Codigo"
        strSQL = strSQL & " WHERE movimentocondicaopgto.ItemControle = '" & Replace(glTblMovimento.Item("Controle").ToString, "'", "''") & "'"
        strSQL = strSQL & " AND (CondicoesPgto.IndiceFormaPgto = 8"
        ' With glPerguntarSeUsaTEFComPIX set to 2, PIX rows are left out and handled as ordinary
        ' payments.
        If glPerguntarSeUsaTEFComPIX = 0 Or glPerguntarSeUsaTEFComPIX = 1 Then
            strSQL = strSQL & " OR CondicoesPgto.IndiceFormaPgto = 10"
        End If
        strSQL = strSQL & ")"
        ' Rows whose IndiceNFe equals glTipoPrimeiraCondPgto sort first (0 before 1); the others
        ' keep no stated order.
        If glTipoPrimeiraCondPgto <> "" Then
            strSQL = strSQL & " ORDER BY CASE WHEN CondicoesPgto.IndiceNFe = '" & Replace(glTipoPrimeiraCondPgto, "'", "''") & "' THEN 0 ELSE 1 END ASC"
        End If

        rsTefCond.Open(strSQL, SQLiteFunctions.dbCupomLite, True, 0, 10)

        If rsTefCond.EOF Then
            Return True
        End If

        ' True when any mode is enabled. It gates the questions and the abort at the end.
        bolExibirMsg = TEFMarcado()
        MsgBoxNovo("Aguarde", "Aguarde", frmMensagem.TipoMensagem.AbrirFechar, 1)
        'Inicio - Busca todas as condições de pagamento que estão proximas
        While Not rsTefCond.EOF
            ' Despite its name, bRetornoFalse becomes True once the current row has been settled
            ' by some path.
            bRetornoFalse = False
            If rsTefCond.Item("IndiceFormaPgto") = 10 Then
                strTipoCondicao = "PIX"
            Else
                strTipoCondicao = "CARTÃO"
            End If

            'Inicio - Pergunta para o usuário se quer usar a condição de pagamento no TEF ou se vai fazer o pagamento manualmente
            If bolExibirMsg Then

                ' Self-checkout answers Yes for both kinds without asking.
                If glTerminalSelfCheckout = 1 Then
                    strRetorno1 = vbYes
                    strRetorno2 = vbYes
                Else
                    ' strRetorno1 and strRetorno2 are not cleared between rows. The first card
                    ' answer and the first PIX answer therefore carry over to later rows of the
                    ' same kind.
                    If glPerguntarSeUsaTEFComCartao = 0 Then 'Bypassa a pergunta de emitir ou nao cupons....entao deixar o valorretorno1 = vbYes
                        strRetorno1 = vbYes
                    End If
                    ' Rows carrying a PIX certificate never trigger the PIX question.
                    If glPerguntarSeUsaTEFComPIX = 0 Or glCommander.ValNull(rsTefCond.Item("PixCertificadoBase64"), "") <> "" Then  'Bypassa a pergunta de emitir ou nao cupons....entao deixar o valorretorno2 = vbYes
                        strRetorno2 = vbYes
                    End If

                    If rsTefCond.Item("IndiceFormaPgto") = 10 Then
                        'Seleção de PIX
                        'se nao tem tefpix no caixa glPerguntarSeUsaTEFComPIX = false, apaga a pergunta para o caixa que está vendendo por pix nao ser obrigado a pagar via tef pix 
                        If strRetorno2 = "" Then
                            strRetorno2 = PDV.ExibirModal(Function() New frmMensagem("Realizar Operação TEF com PIX?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNoCancel, 1))
                        End If
                    Else
                        'Seleção de cartão de credito/debito
                        If rsTefCond.Item("IndiceFormaPgto") = 8 Then
                            If strRetorno1 = "" Then
                                strRetorno1 = PDV.ExibirModal(Function() New frmMensagem("Realizar Operação TEF com CARTÃO?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNoCancel, 1))
                            End If
                        End If
                    End If

                End If

                ' Certificate rows always go to TEFNovo, whatever the answers above.
                If glCommander.ValNull(rsTefCond.Item("PixCertificadoBase64"), "") <> "" Then

                    'Usando uma função parecida com o TEFNovo para pagamentos por PIX
                    If TEFNovo.TEFNovoEfetuarOperacao(glTblMovimento.Item("Controle").ToString, rsTefCond.Item("controle").ToString) Then
                        bRetornoFalse = True
                        bolTipoTEFDedicado = True
                    End If

                ElseIf (rsTefCond.Item("IndiceFormaPgto") = 8 And glCommander.ValNull(strRetorno1, 0) = vbYes) Or (rsTefCond.Item("IndiceFormaPgto") = 10 And glCommander.ValNull(strRetorno2, 0) = vbYes) Then
                    If TEFVerificarTipo(rsTefCond.Item("Nome"), rsTefCond.Item("valor")) Then

                        If glTEF = TEFTipo.TEFSiTef Then
                            If glTerminalSelfCheckout = 0 Then
                                Call TEFSetaMensagem("Aguarde...", False, "", rsTefCond.Item("Nome") & " R$ " & Format(rsTefCond.Item("valor"), "###,###,##0.00"))
                            End If
                            objTefFunction = New TEFDedicado
                            glCommander.GravarLog("TEFEfetuarOperacaoNovo - glNFCe_UltimaNota: " & glNFCe_UltimaNota & " + 1")
                            strNumeroNota = glNFCe_UltimaNota + 1
                            strHoraFiscal = TimeOfDay
                            strDataFiscal = Today

                            Dim bytTefCartao As Integer
                            If CBool(rsTefCond.Item("IndiceFormaPgto") = 10) Then
                                bytTefCartao = 122
                            Else
                                bytTefCartao = glCommander.ValNull(rsTefCond.Item("TipoCartao"), "**")
                            End If

                            While True
                                ' Unlike TEFEfetuarOperacao, declining a retry here leaves the row
                                ' unsettled instead of aborting the sale.
                                If objTefFunction.TEFDedicadoComando(bytTefCartao, rsTefCond.Item("valor"), strNumeroNota, strDataFiscal, strHoraFiscal, glNomeOperador, "", rsTefCond.Item("controle"), byForm) Then
                                    glTEFs.Add(objTefFunction, rsTefCond.Item("controle"))
                                    bRetornoFalse = True
                                    bolTipoTEFDedicado = True
                                    Exit While
                                End If
                                If MsgBoxNovo("Operação com " & strTipoCondicao & " NÃO REALIZADA, tentar novamente?", "TEF", frmMensagem.TipoMensagem.MensagemYesNo) = DialogResult.No Then
                                    Exit While
                                End If
                                Call TEFSetaMensagem("Aguarde...")
                            End While
                        End If

                        If glTEF = TEFTipo.TEFBanrisul Or glTEF = TEFTipo.TEFDiscado Or glTEF = TEFTipo.TEFSicredi Then
                            glTEFDiscadoRealizado = glTEF
                            glTEFBloquear = True
                            While True
                                ' On success, the row is remembered in fControleCondicao for
                                ' TEFConcluirOperacao, just as in the older flow.
                                If TefVRCRT(glTblMovimento.Item("Controle"), rsTefCond.Item("codigo"), fControleTEF, rsTefCond.Item("valor"), 0, True, rsTefCond.Item("controle")) Then
                                    glTEFBloquear = False
                                    fControleCondicao = rsTefCond.Item("controle")
                                    bRetornoFalse = True
                                    bolTipoTEFDedicado = True
                                    Exit While
                                End If
                                If MsgBoxNovo("Operação com CARTÃO NÃO REALIZADA, tentar novamente?", "TEF", frmMensagem.TipoMensagem.MensagemYesNo) = DialogResult.No Then
                                    Exit While
                                End If

                                Call TEFSetaMensagem("Aguarde...")
                            End While
                        End If
                    End If
                End If
            End If

            ' Fallbacks apply only on attended terminals and only to rows without a PIX
            ' certificate.
            If Not bRetornoFalse And glTerminalSelfCheckout = 0 And glCommander.ValNull(rsTefCond.Item("PixCertificadoBase64"), "") = "" Then
                ' The smart POS is tried only if no TEF charge succeeded earlier in this sale. On
                ' success the loop exits, leaving any remaining rows unprocessed, and True is
                ' returned.
                If Not bolTipoTEFDedicado Then
                    If TEFNovo.TEFEnviaSmartPOS(glTblMovimento.Item("Controle").ToString) Then
                        bRetornoFalse = True
                        Exit While
                    End If
                End If
                ' The link to an earlier transaction is offered only when TEF or a smart POS
                ' exists.
                If Not bRetornoFalse And (bolExibirMsg Or glTemSmartPOS) Then
                    If MsgBoxNovo("Deseja vincular com uma operação TEF realizada anteriormente?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) = DialogResult.Yes Then
                        If PDV.ExibirModal(Function() New frmUtilizaDadosTransacaoAnterior With {.pbMovimentoCondicaoPgtoControle = rsTefCond.Item("Controle")}) = DialogResult.Yes Then
                            bRetornoFalse = True
                        End If
                    End If
                End If
            End If

            'Cliente nao queria usar tef na venda...
            If Not bRetornoFalse Then
                ' An unsettled row still lets the sale continue unless one of the policies below
                ' refuses.
                bolSucesso = True
                If bolExibirMsg Or glTemSmartPOS Then

                    'Se o cliente nao quiser usar nenhum TEF na operação
                    If glTEFNaoImprimirCupomAoSelecionarNao = 1 Or glTerminalSelfCheckout = 1 Then
                        bolSucesso = False
                    Else
                        If glPerguntarSeUsaTEFComCartao = 0 Or glInformarDadosTEFnaNFCe = 1 Then
                            Do
                                ' Only Yes or No ends the loop; Cancel or any other result asks
                                ' again.
                                Select Case MsgBoxNovo("Continuar com a emissão do cupom?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNoCancel, 3)
                                    Case DialogResult.Yes
                                        Exit Do
                                    Case DialogResult.No
                                        bolSucesso = False
                                        Exit Do
                                End Select
                            Loop
                        End If

                        ' A non-empty glTerminalPDVOperadoresLiberarVendaSemTEF requires an
                        ' operator login. glOperadorValidado carries the outcome back from the
                        ' login form.
                        If bolSucesso And Not glTerminalPDVOperadoresLiberarVendaSemTEF = "" Then
                            PDV.ExibirModal(Function()
                                                Dim lFormLogin As New frmLogin
                                                lFormLogin.pbOperacao = "LIBERAR OPERACAO TEF"
                                                lFormLogin.pbModo = 1
                                                Return lFormLogin
                                            End Function)

                            If Not glOperadorValidado Then
                                bolSucesso = False
                            End If
                        End If
                    End If
                End If

                ' Pending transactions are undone only when TEF is configured. A smart-POS-only
                ' terminal just returns False.
                If Not bolSucesso Then
                    If bolExibirMsg Then
                        glTEFBloquear = False
                        Call TEFAbortar()
                        glTEFDiscadoRealizado = 0
                    End If
                    Return False
                End If
            End If
            rsTefCond.MoveNext()
        End While
        Return True
    End Function

    ''' <summary>
    ''' True when at least one TEF flag is enabled on the terminal. The three TEFDedicado values 1,
    ''' 2 and 3 are exclusive, so at most one of them adds to the count.
    ''' </summary>
    Public Function TEFMarcado() As Boolean
        Dim lngTipos As Long
        TEFMarcado = False
        lngTipos = 0
        If glTblPDVTerminal.Item("TEFBanrisul") = 1 Then lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDiscado") = 1 Then lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDedicado") = 1 Then lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFSicredi") = 1 Then lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDedicado") = 2 Then lngTipos = lngTipos + 1 'TEF CAPPTA UTILIZAR O SAME DO DEDICADO
        If glTblPDVTerminal.Item("TEFDedicado") = 3 Then lngTipos = lngTipos + 1

        If lngTipos > 0 Then
            TEFMarcado = True
        End If
    End Function

    ''' <summary>
    ''' Picks the mode for one payment row. Each enabled flag overwrites glTEF, so the last match in
    ''' this order wins. For example, TEFBanrisul = 1 and TEFDedicado = 1 give a count of 2 and
    ''' glTEF = TEFSiTef. With more than one mode, frmCartao is shown and glTEF is read again after
    ''' it closes.
    ''' </summary>
    Public Function TEFVerificarTipo(ByVal byCondicaoPgto As String, ByVal byValor As Decimal) As Boolean
        Dim lngTipos As Long
        lngTipos = 0
        glTEF = TEFTipo.TEFNaoConfigurado
        If glTblPDVTerminal.Item("TEFBanrisul") = 1 Then glTEF = TEFTipo.TEFBanrisul : lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDiscado") = 1 Then glTEF = TEFTipo.TEFDiscado : lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDedicado") = 1 Then glTEF = TEFTipo.TEFSiTef : lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFSicredi") = 1 Then glTEF = TEFTipo.TEFSicredi : lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDedicado") = 2 Then glTEF = TEFTipo.TEFCappta : lngTipos = lngTipos + 1
        If glTblPDVTerminal.Item("TEFDedicado") = 3 Then glTEF = TEFTipo.TEFElgin : lngTipos = lngTipos + 1

        If lngTipos > 1 Then
            'Inicio - Exibe a tela para o usuário selecionar uma operadora de cartão
            frmCartao.txtCondicao.Text = "Condição: " & byCondicaoPgto
            frmCartao.txtValor.Text = "Valor: R$" & Format(byValor, "0.00")
            frmCartao.ShowDialog()
            'Fim - Exibe a tela para o usuário selecionar uma operadora de cartão
        End If

        ' Reached when no flag is enabled or frmCartao leaves glTEF unset.
        If glTEF = TEFTipo.TEFNaoConfigurado Then
            MsgBoxNovo("Nenhuma operadora de cartão foi selecionada. Processo abortado.", "TEF", frmMensagem.TipoMensagem.MensagemOk)
            Return False
        End If

        ' Only one mode 1, 2 or 4 transaction may be pending per sale. glTEF is reset so callers
        ' do not act on the refused choice.
        If glTEFDiscadoRealizado > 0 And (glTEF = TEFTipo.TEFBanrisul Or glTEF = TEFTipo.TEFDiscado Or glTEF = TEFTipo.TEFSicredi) Then
            MsgBoxNovo("OPERAÇÃO TEF NÃO SERÁ REALIZADA." & vbCrLf _
                        & "CONDIÇÃO: [" & byCondicaoPgto & "]." & vbCrLf _
                        & "VALOR R$: [" & Format(byValor, "0.00") & "]." & vbCrLf _
                        & "MOTIVO:" & vbCrLf _
                        & "Já existe uma operação no modo (TEF DISCADO) em andamento." & vbCrLf _
                        & "Multiplos cartões só no modo (TEF DEDICADO)." & vbCrLf _
                        & vbCrLf _
                        & "SOLUÇÃO: " & vbCrLf _
                        & "Transação já iniciada será cancelada e condição de pagamento poderá ser alterada.", "TEF", frmMensagem.TipoMensagem.MensagemOk)
            glTEF = TEFTipo.TEFNaoConfigurado
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Cleans up leftovers for each enabled mode. Dedicated mode checks its files. Modes 1, 2 and 4
    ''' each run TefVRNCN with glTEFDiscadoRealizado set to their own code, the same value
    ''' TEFAbortar relies on. The first TefVRNCN failure returns False with that code still set.
    ''' </summary>
    Public Function TEFVerificarOperacao() As Boolean
        If glTblPDVTerminal.Item("TEFDedicado") = 1 Then
            Call TEFDedicadoVerificaArquivo()
        End If
        If glTblPDVTerminal.Item("TEFBanrisul") = 1 Then
            glTEFDiscadoRealizado = 1
            If Not TefVRNCN() Then
                Return False
            End If
        End If
        If glTblPDVTerminal.Item("TEFSicredi") = 1 Then
            glTEFDiscadoRealizado = 4
            If Not TefVRNCN() Then
                Return False
            End If
        End If
        If glTblPDVTerminal.Item("TEFDiscado") = 1 Then
            glTEFDiscadoRealizado = 2
            If Not TefVRNCN() Then
                Return False
            End If
        End If
        ' Reached only when every TefVRNCN call succeeded, so nothing is left marked as pending.
        glTEFDiscadoRealizado = 0
        Return True
    End Function

End Module
