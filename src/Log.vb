Imports CentralCompumate.Net

Module Log
    ''' <summary>
    ''' Asks for an operator's password when an operation needs authorization, then writes an audit
    ''' row to LogCompumate. Returns True if the operation is released, either because no prompt was
    ''' needed or because the login dialog validated someone. When the dialog is closed without
    ''' validation it returns False before anything is logged. bySomenteGravaLog skips the prompt
    ''' and only writes the log.
    ''' </summary>
    Public Function LogPedirSenha(ByVal byOperacao As String, ByVal byCaption As String, Optional ByVal byCupom As Long = 0, Optional ByVal byECF As Long = 0, Optional ByVal byOperador As String = "", Optional ByVal byControleMovimento As String = "", Optional ByVal byControleMovimentoItem As String = "", Optional ByVal byItem As Long = 0, Optional ByVal byProduto As Long = 0, Optional ByVal bySomenteGravaLog As Boolean = False, Optional byObs As String = "", Optional byMotivo As String = "") As Boolean

        Dim LocalRst As New Recordset
        Dim i_byLog_Controle As Guid

        ' The result starts False so that leaving early at the dialog check returns False with no
        ' log row and no control entry written.
        LogPedirSenha = False

        ' Reset on every call so the OperadorLiberou column reflects only this request. On the
        ' dialog path it stays 0 unless something run during frmLogin.ShowDialog sets it.
        glCodigoOperadorValidado = 0

        ' Unless bySomenteGravaLog is set, the prompt appears for GAVETA and TROCAR OPERADOR, when
        ' glSempreSolicitarSenha is on, on a self-checkout terminal, or when the logged-in
        ' operator fails the silent permission check. Example: for DESCONTO, with the current
        ' operator's PERMITIR having "1" at position 3 and both flags off, there is no dialog.
        ' Because And/Or do not short-circuit, LogValidarOperacao runs on every call, even when
        ' only logging. It is silent, so no message appears.
        If Not bySomenteGravaLog And (byOperacao = "GAVETA" Or byOperacao = "TROCAR OPERADOR" Or glSempreSolicitarSenha Or Not LogValidarOperacao(byOperacao, glCodigoOperador, True) Or glTerminalSelfCheckout = 1) Then

            glOperadorValidado = False
            If byCaption <> "" Then frmLogin.Text = byCaption
            ' The form receives the operation name and mode. Its text boxes are reset before the
            ' field locking below.
            frmLogin.pbOperacao = byOperacao
            frmLogin.pbModo = 1
            frmLogin.txtOperador.SetaPadrao()
            frmLogin.txtSenha.SetaPadrao()

            ' When the caller names an operator, the field is filled and locked, so only that
            ' operator's password can release the operation. Otherwise any operator may be typed.
            frmLogin.txtOperador.Enabled = False
            If byOperador <> "" Then
                frmLogin.txtOperador.Text = byOperador
                frmLogin.txtOperador.Enabled = False
            Else
                frmLogin.txtOperador.Enabled = True
            End If


            ' Modal: execution waits here until the login form closes, and the form's result comes
            ' back through glOperadorValidado.
            frmLogin.ShowDialog()
            If glOperadorValidado = False Then Exit Function
            LogPedirSenha = True

        Else

            ' Without a prompt, the logged-in operator is recorded as the one who released the
            ' operation.
            glCodigoOperadorValidado = glCodigoOperador
            LogPedirSenha = True
        End If

        ' This one Guid becomes the row's Controle value and is also stored by
        ' GravaEntradaPadraoSQLite below, tying the two records together.
        i_byLog_Controle = Guid.NewGuid()


        'Grava Log
        LocalRst.Add("", Nothing, Recordset.TP.Nenhum)
        LocalRst.Add("Controle", i_byLog_Controle.ToString(), Recordset.TP.Caracter)
        LocalRst.Add("Filial", gltblFilial("Codigo"), Recordset.TP.Inteiro)
        LocalRst.Add("Data", Today, Recordset.TP.Data)
        LocalRst.Add("Terminal", glCodigoTerminal, Recordset.TP.Inteiro)

        ' Obs joins the operation and the observation and is cut to 1000 characters. Example:
        ' "DESCONTO" and "10%" give "DESCONTO - 10%". A blank or whitespace-only byObs stores only
        ' the operation name.
        If Trim(byObs) <> "" Then
            LocalRst.Add("Obs", Left(byOperacao & " - " & byObs, 1000), Recordset.TP.Caracter)
        Else
            LocalRst.Add("Obs", Left(byOperacao, 1000), Recordset.TP.Caracter)
        End If

        ' An empty movement control is stored as a database NULL instead of an empty string. The
        ' same rule applies to the item control below.
        If byControleMovimento = "" Then
            LocalRst.Add("MovimentoControle", DBNull.Value, Recordset.TP.Caracter)
        Else
            LocalRst.Add("MovimentoControle", byControleMovimento, Recordset.TP.Caracter)
        End If

        If byControleMovimentoItem = "" Then
            LocalRst.Add("MovimentoItemControle", DBNull.Value, Recordset.TP.Caracter)
        Else
            LocalRst.Add("MovimentoItemControle", byControleMovimentoItem, Recordset.TP.Caracter)
        End If

        ' The Motivo column is left out of the INSERT entirely when no reason is given, so the
        ' table's own default applies.
        If byMotivo <> "" Then LocalRst.Add("Motivo", byMotivo, Recordset.TP.Caracter)

        ' This is 0 when the dialog path did not set a validated operator.
        LocalRst.Add("OperadorLiberou", glCodigoOperadorValidado, Recordset.TP.Inteiro)
        ' The timestamp is built from the date and time strings given by CStr, so its text follows
        ' the current culture's formats.
        LocalRst.Add("DataAlt", CStr(Today) + " " + CStr(TimeOfDay), Recordset.TP.Data)
        ' OperadorAlt is always the logged-in operator, which can differ from OperadorLiberou when
        ' someone else typed the password.
        LocalRst.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro)

        ' The recordset produces the column and value clause that is appended to the INSERT
        ' statement for the local LogCompumate table.
        dbCupomLite.Execute("INSERT INTO LogCompumate " & LocalRst.Insert(True))

        ' The key joins a fixed prefix with the operation name, e.g.
        ' "ControleLogCompumateDESCONTO". It is written to dbGeralLite, a different database from
        ' the log row.
        GravaEntradaPadraoSQLite(glCommander, "ControleLogCompumate" & byOperacao, i_byLog_Controle.ToString(), dbGeralLite, 0)

    End Function


    ''' <summary>
    ''' Checks whether the operator with code byOperador may perform byOperacao, reading that
    ''' operator's row from the local Operador table. Each known operation name has one rule: a
    ''' character of PERMITIR at a fixed position, the super/Gerente flags, a configured code list,
    ''' or a lookup in CondicoesPgtoValidacao. Unlisted names pass. Any failed rule returns False,
    ''' with a message unless bySilencioso.
    ''' </summary>
    Public Function LogValidarOperacao(ByVal byOperacao As String, ByVal byOperador As Long, Optional ByVal bySilencioso As Boolean = False) As Boolean
        Dim rsLocal = New SQLiteData.RecordsetSQLite
        Dim rsLocalExcecoes = New SQLiteData.RecordsetSQLite

        ' The Boolean result starts as False (0 converts to False), and every Exit Function below
        ' returns that value.
        LogValidarOperacao = 0

        rsLocal.Open("select * from operador where codigo = " & byOperador, dbGeralLite, True, 0, 10, 0)
        ' An operator code with no row is denied without any message, even when not silent.
        If rsLocal.EOF Then
            LogValidarOperacao = 0
            Exit Function
        End If

        LogValidarOperacao = False

        ' Mid is 1-based. With PERMITIR "101", PREÇO passes (position 1 is "1"), SEM CODIGO fails
        ' (position 2 is "0") and DESCONTO passes. If the string is shorter than the position, Mid
        ' returns "", so these "<> 1" rules deny.
        If byOperacao = "PREÇO" Then
            If Mid(rsLocal("PERMITIR"), 1, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para ALTERAR PREÇOS", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "SEM CODIGO" Then
            If Mid(rsLocal("PERMITIR"), 2, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para VENDER PRODUTO SEM CODIGO", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "DESCONTO" Then
            If Mid(rsLocal("PERMITIR"), 3, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para dar DESCONTO", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "EXCLUIR" Then
            ' Either flag set to 1 passes. The empty Then branch only means "allowed".
            If rsLocal("super") = 1 Or rsLocal("Gerente") = 1 Then
            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para EXCLUIR", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "SUPER USUARIO" Then
            If rsLocal("super") = 1 Then
            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para essa tarefa !", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "PONTO PC CONFIGURACAO" Then
            If rsLocal("super") = 1 Then
            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para essa tarefa !", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "ALTERAR CONDICIONAL" Then
            If rsLocal("super") = 1 Or rsLocal("Gerente") = 1 Then
            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para ALTERAR CONDICIONAL", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "LEITURA X" Then
            If Mid(rsLocal("PERMITIR"), 4, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para emitir LEITURA X", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "REDUCAO Z" Then
            If Mid(rsLocal("PERMITIR"), 5, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para emitir REDUÇÃO Z", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "CANCELAR CUPOM" Then
            If Mid(rsLocal("PERMITIR"), 6, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para CANCELAMENTO DE ITEM/CUPOM", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "Limite de Credito" Then
            If Mid(rsLocal("PERMITIR"), 10, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para LIBERAR CRÉDITO", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "ALTERAÇÃO APÓS EMISSÃO" Then
            If Mid(rsLocal("PERMITIR"), 11, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem acesso a esta função!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "ESTOQUE NEGATIVO" Then
            If Mid(rsLocal("PERMITIR"), 12, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não pode vender quando estoque é insuficiente!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "PRODUTO INATIVO" Then
            If Mid(rsLocal("PERMITIR"), 13, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não pode vender quando o produto esta inativo!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "PEDIDO FINALIZADO" Then
            If Mid(rsLocal("PERMITIR"), 14, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem acesso a esta função!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "GAVETA" Then
            If Mid(rsLocal("PERMITIR"), 7, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para ABRIR GAVETA", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "PEDIDO VENDA" Then
            If Mid(rsLocal("PERMITIR"), 8, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para acessar PEDIDOS", vbCritical, "Mensagem")
                Exit Function
            End If
        End If


        If byOperacao = "EXCLUIR PEDIDO VENDA" Then
            If Mid(rsLocal("PERMITIR"), 15, 1) <> "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem acesso a esta função!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If


        If byOperacao = "LISTA PRODUTOS" Then

            If rsLocal("super") = 1 Or rsLocal("Gerente") = 1 Or Mid(rsLocal("PERMITIR"), 9, 1) = "1" Then
            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para abrir LISTA DE PRODUTOS", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "CANCELAR PGTO CARTÃO" Then
            If rsLocal("super") = 1 Or rsLocal("Gerente") = 1 Then

            Else
                If Not bySilencioso Then MsgBox("Operador não tem permissão para CANCELAR PGTO CARTÃO!", vbCritical, "Mensagem")
                Exit Function
            End If
        End If


        ' In this rule a "1" at position 29 denies access. Any other value, including a missing
        ' character, allows it.
        If byOperacao = "CONFERENCIA CAIXA" Then
            If Mid(rsLocal("PERMITIR"), 29, 1) = "1" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para visualizar a CONFERÊNCIA DO CAIXA", vbCritical, "Mensagem")
                Exit Function
            End If
        End If


        If byOperacao = "CANCELAR ITEM" Then
            ' There are three outcomes. "0" denies, a missing position 30 falls back to position 6
            ' (the same flag as CANCELAR CUPOM), and any other character allows.
            If Mid(rsLocal("PERMITIR"), 30, 1) = "0" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para CANCELAMENTO DE ITEM", vbCritical, "Mensagem")
                Exit Function
            ElseIf Mid(rsLocal("PERMITIR"), 30, 1) = "" Then

                'Operadores criados antes da alteração não conterá o 30 caracter de permitir
                If Mid(rsLocal("PERMITIR"), 6, 1) <> "1" Then
                    If Not bySilencioso Then MsgBox("Operador não tem permissão para CANCELAMENTO DE ITEM", vbCritical, "Mensagem")
                    Exit Function
                End If

            End If
        End If

        If byOperacao = "DESCONTO ACIMA LIMITE" Then
            ' These "= 0" rules only deny an explicit "0", so a PERMITIR string too short to reach
            ' position 20 (or 40 below) passes.
            If Mid(rsLocal("PERMITIR"), 20, 1) = "0" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para dar DESCONTO ACIMA DO LIMITE", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "SUPRIMENTO/SANGRIA" Then
            If Mid(rsLocal("PERMITIR"), 40, 1) = "0" Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para fazer SUPRIMENTO/SANGRIA", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "LIBERAR OPERACAO TEF" Then
            ' Both the list and the code are wrapped in commas so that only whole codes match.
            ' Example: the list "3,15" becomes ",3,15,", which contains ",15," for operator 15 but
            ' not ",1," for operator 1.
            If InStr("," & glTerminalPDVOperadoresLiberarVendaSemTEF & ",", "," & byOperador & ",") = 0 Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para liberar operação no TEF", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "LIBERAR EXTRATO CLIENTE" Then
            ' A null ContaCorrente counts as 0 and is allowed. Any non-zero value denies.
            If glCommander.ValNull(rsLocal("ContaCorrente"), 0) <> 0 Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para acessar o Extrato Cliente", vbCritical, "Mensagem")
                Exit Function
            End If
        End If

        If byOperacao = "CALDARIO LIBERAR CLIENTE BLOQUEADO" Then

            ' Membership is checked by a second query that adds the configured codes as an IN
            ' list, after filtering them through ListaCodigosSegura. Unlike the two price/NFC-e
            ' rules below, this rule and the next apply even when the list is blank.
            rsLocalExcecoes.Open("select * from operador where codigo = " & byOperador & " AND Codigo IN (" & ListaCodigosSegura(glSomenteOperadoresPodemLiberarVendaClienteBloqueado) & ")", dbGeralLite, True, 0, 10, 0)
            If rsLocalExcecoes.EOF Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para Liberar venda p/ cliente bloqueado", vbCritical, "Mensagem")
                Exit Function
            End If

        End If

        If byOperacao = "CALDARIO VINCULAR OPERAÇÃO ANTERIOR TEF" Then

            rsLocalExcecoes.Open("select * from operador where codigo = " & byOperador & " AND Codigo IN (" & ListaCodigosSegura(glOperadoresQuePodemVincularTransacaoAnterior) & ")", dbGeralLite, True, 0, 10, 0)
            If rsLocalExcecoes.EOF Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para vincular com operação anterior do TEF", vbCritical, "Mensagem")
                Exit Function
            End If

        End If

        ' When the configured list is blank, this rule is skipped and every operator may open the
        ' price query. The same holds for the NFC-e reprint rule.
        If byOperacao = "CALDARIO LIBERAR CONSULTA PREÇO" And Trim(glLiberarConsultaPrecoSomenteOperadores) <> "" Then
            rsLocalExcecoes.Open("select * from operador where codigo = " & byOperador & " AND Codigo IN (" & ListaCodigosSegura(glLiberarConsultaPrecoSomenteOperadores) & ")", dbGeralLite, True, 0, 10, 0)
            If rsLocalExcecoes.EOF Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para abrir a consulta de preços", vbCritical, "Mensagem")
                Exit Function
            End If

        End If

        If byOperacao = "CALDARIO LIBERAR RE-IMPRESSÃO NFC-e" And Trim(glLiberarImpressaoManutencaoNFCeSomenteOperadores) <> "" Then
            rsLocalExcecoes.Open("select * from operador where codigo = " & byOperador & " AND Codigo IN (" & ListaCodigosSegura(glLiberarImpressaoManutencaoNFCeSomenteOperadores) & ")", dbGeralLite, True, 0, 10, 0)
            If rsLocalExcecoes.EOF Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para visualizar/imprimir a NFC-e novamente.", vbCritical, "Mensagem")
                Exit Function
            End If

        End If

        ' Applies only while a payment condition is selected. The operator needs a row for that
        ' condition with Campo 'Operador' and Codigo equal to the operator's code.
        If byOperacao = "LIBERAR CONDICAO PGTO" And glCondicaoPgtoValidacao <> 0 Then

            rsLocalExcecoes.Open("SELECT Codigo FROM CondicoesPgtoValidacao WHERE CondicoesPgtoCodigo = " & glCondicaoPgtoValidacao & " AND (Campo = 'Operador' AND Codigo = " & byOperador & ")", dbGeralLite, True, 0, 10, 0)
            If rsLocalExcecoes.EOF Then
                If Not bySilencioso Then MsgBox("Operador não tem permissão para vender com condição de pagamento.", vbCritical, "Mensagem")
                Exit Function
            End If

        End If

        ' This is reached only when no rule above exited.
        LogValidarOperacao = True

    End Function

    ''' <summary>
    ''' Keeps only digits, commas, spaces and hyphens so the list can be put into an IN clause.
    ''' Example: "3, 15;x" becomes "3, 15". Appending "" turns a Nothing argument into an empty
    ''' string, so the result is then "".
    ''' </summary>
    Private Function ListaCodigosSegura(ByVal byLista As String) As String
        Dim Resultado As New System.Text.StringBuilder
        For Each Caractere As Char In byLista & ""
            If Char.IsDigit(Caractere) Or Caractere = ","c Or Caractere = " "c Or Caractere = "-"c Then Resultado.Append(Caractere)
        Next
        Return Resultado.ToString()
    End Function

    ''' <summary>
    ''' Validates a typed password. For "SENHA DO CLIENTE", byOperador is a customer code checked
    ''' against FORCLI, online through OpenService when VerificaConexaoONLINE succeeds and in the
    ''' local database otherwise. For every other operation it checks the admin self-release rule,
    ''' the administrator password for code 0, or the operator's password, inactive flag and
    ''' permissions. It returns True only on reaching the end.
    ''' </summary>
    Public Function LogValidarOperador(ByVal byOperacao As String, ByVal byOperador As Long, ByVal bySenha As String) As Boolean
        Dim rsLocal = New SQLiteData.RecordsetSQLite
        Dim rsWEB As Recordset

        LogValidarOperador = 0

        If byOperacao = "SENHA DO CLIENTE" Then

            ' Customer code 0 is rejected with no message.
            If byOperador = 0 Then
                Exit Function
            ElseIf VerificaConexaoONLINE() Then
                rsWEB = New Recordset
                OpenService(rsWEB, "Select Senha, Nome from FORCLI where codigo = " & byOperador, "Forcli", "GERAL")
                If rsWEB.EOF Then
                    Alerta("Cliente inexistente")
                    Exit Function
                End If
                ' IsDBNull is tested first with OrElse, so a customer without a stored password is
                ' rejected before any comparison is made. The local branch below follows the same
                ' rule.
                If IsDBNull(rsWEB.Fields("Senha")) OrElse rsWEB.Fields("Senha") <> bySenha Then
                    Alerta("Senha Inválida para cliente " & rsWEB.Fields("Nome"), MsgBoxStyle.Information)
                    Exit Function
                End If
            Else
                rsLocal.Open("Select Senha, Nome from FORCLI where codigo = " & byOperador, dbGeralLite)
                If rsLocal.EOF Then
                    Alerta("Cliente inexistente")
                    Exit Function
                End If
                If IsDBNull(rsLocal("Senha")) OrElse rsLocal("Senha") <> bySenha Then
                    Alerta("Senha Inválida para cliente " & rsLocal("Nome"), MsgBoxStyle.Information)
                    Exit Function
                End If
            End If

        Else
            'A PARTIR DA VERSÃO 4.729.7.422, PERMITIU QUE OPERADORES ADMIN PUDESSEM TER EXCEÇÕES DE PERMISSÕES,
            ' PORÉM APENAS ESTA EXCEÇÃO QUE FOI CRIADA PARA O PDV PERMITE QUE OPERADORES ADMIN LIBEREM ESSA E NOUTRAS COISAS DELAS PRÓPRIA.
            If glCommander.ValNull(glAdminNaoLiberaPropriaVenda, 0) = 1 And byOperador = glCodigoOperador And glExcecoes.IndexOf(glCommander.ValNull((byOperacao), "**")) < 0 Then
                ' Reached when glAdminNaoLiberaPropriaVenda is 1, the password comes from the
                ' logged-in operator, and the operation is not listed in glExcecoes. A null
                ' operation is looked up as "**".
                Alerta("Bloqueios para operadores Admin precisam ser liberados por outro Admin!", MsgBoxStyle.Information)
                Exit Function
            ElseIf byOperador = 0 Then
                ' Code 0 stands for the administrator. The typed password is upper-cased before
                ' comparison, so "abc" is compared as "ABC". This path does not call
                ' LogValidarOperacao.
                If UCase(bySenha) <> SenhaAdministrador() Then
                    Alerta("Senha Inválida!", MsgBoxStyle.Information)
                    rsLocal.Close()
                    Exit Function
                End If
            Else

                rsLocal.Open("Select * from Operador where codigo = " & byOperador, dbGeralLite)
                If rsLocal.EOF Then
                    Alerta("Operador inexistente", vbCritical)
                    rsLocal.Close()
                    Exit Function
                End If

                If IsDBNull(rsLocal("Senha")) OrElse rsLocal("Senha") <> bySenha Then

                    ' If the text comparison fails but both values are numeric, they are compared
                    ' as numbers. Example: stored "0123" and typed "123" both equal 123, so the
                    ' password is accepted.
                    If IsNumeric(rsLocal("senha")) And IsNumeric(bySenha) Then

                        If CLng(bySenha) <> rsLocal("senha") Then
                            Alerta("Senha Inválida para operador " & rsLocal("Nome"), MsgBoxStyle.Information)
                            rsLocal.Close()
                            Exit Function
                        End If

                    Else

                        Alerta("Senha Inválida para operador " & rsLocal("Nome"), MsgBoxStyle.Information)
                        rsLocal.Close()
                        Exit Function

                    End If

                End If

                ' The inactive check comes after the password check, so a wrong password is
                ' reported before inactivity.
                If rsLocal("Inativo") = 1 Then
                    Alerta("Operador inativo!", vbCritical, "Atenção")
                    rsLocal.Close()
                    Exit Function
                End If

                ' The permission check runs non-silently here, so the operator sees the specific
                ' denial message.
                If Not LogValidarOperacao(byOperacao, byOperador, False) Then
                    rsLocal.Close()
                    Exit Function
                End If

                rsLocal.Close()
            End If


        End If

        LogValidarOperador = True

    End Function

    ''' <summary>
    ''' Shows a message box, defaulting to the exclamation style and the "Atenção" title when the
    ''' caller gives only the text.
    ''' </summary>
    Public Sub Alerta(ByVal byMensagem As String, Optional ByVal byEstilo As MsgBoxStyle = MsgBoxStyle.Exclamation, Optional ByVal byTitulo As String = "Atenção")
        MsgBox(byMensagem, byEstilo, byTitulo)
    End Sub

End Module
