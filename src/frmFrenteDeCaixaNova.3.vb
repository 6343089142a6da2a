Imports CaldaRio.PDV
Imports System.Data.SQLite
Imports CentralPix.Net.CentralPix
Imports TEF.Comunicacao


Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form


    Public Sub TrocarOperador()

        If glEmVenda Then MsgBoxNovo("Não é possível trocar de operador no meio da venda!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1) : Exit Sub


        ' A failed password check closes the checkout form.
        If Not Log.LogPedirSenha("TROCAR OPERADOR", "Trocar Operador", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0L, 0L, False, "", "") Then
            Me.Close()
        Else
            glCodigoOperador = glCodigoOperadorValidado

            ' Operator code 0 becomes the administrator without a database lookup.
            If glCodigoOperador = 0 Then
                glNomeOperador = "ADMINISTRADOR"
                glCodigoVendedor = 0
                glSuperUsuario = True
            Else

                Dim Rst As New SQLiteData.RecordsetSQLite
                Rst.Open("SELECT Nome, Vendedor, Super FROM Operador WHERE Codigo = " & glCodigoOperador, dbGeralLite, True, 0, 10, 0)

                glNomeOperador = Rst("nome")
                glCodigoVendedor = Rst("Vendedor")

                ' Only a Super value of 1 grants superuser; any other value clears it.
                If Rst("Super") = 1 Then
                    glSuperUsuario = True
                Else
                    glSuperUsuario = False
                End If
            End If

            glCommander.Operador = glCodigoOperador

            CarregaConfiguracoes()
        End If


    End Sub

    Private Sub frmFrenteDeCaixaNova_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If glTecladoBloqueado = True Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub frmFrenteDeCaixaNova_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' KeyUp is swallowed as well as KeyPress while the keyboard is locked.
        If glTecladoBloqueado = True Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub frmFrenteDeCaixaNova_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If glTecladoBloqueado = True Then
            e.Handled = True
            Exit Sub
        End If

        ' While the payment panel is shown its own keys apply (txtCodigo_LostFocus does the same).
        If pnPagamento.Visible Then Exit Sub

        ' KeyPreview is set in the designer, so the keys arrive while txtCodigo has the focus. Ctrl
        ' and Alt stay with the key (CTRL+L is not L, Alt+F4 is not F4); Shift is dropped.
        ProcessaEvento(e.KeyCode Or (e.Modifiers And Not Keys.Shift))
    End Sub

    ''' <summary>
    ''' The sale screen's key dispatcher (key codes; the buttons send F1 help, F4 payment,
    ''' F6 cancel item, F10 cancel sale; frmTeclasAtalho sends the key chosen in the help, Ç as
    ''' Keys.Oem1, the key of Ç on the ABNT2 keyboard). F9 (economy bag), F12 (price check),
    ''' D (cash conference) and Q (store orders) have no screen or routine in the program.
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer)

        Select Case KeyCode
            Case Keys.F1
                Dim frmTeclado As New frmTeclasAtalho(Me.Name)
                frmTeclado.ShowDialog()
                ' The key chosen in the help runs once the help has ended.
                If frmTeclado.pbTecla <> 0 Then ProcessaEvento(frmTeclado.pbTecla)

            Case Keys.F2
                ' F2 is disabled with a customer monitor, as in frmTeclasAtalho.
                If glTemMonitorCliente Then Exit Sub

                ' Fuel dispenses or order tabs, as IniciarVenda opens them.
                If gltblFilial("TipoEmpresaConfiguracao") = 13 Then
                    If VerificaConexaoONLINE() Then
                        frmAbastecimento.ShowDialog()
                    Else
                        MsgBox("Não é possivel acessar os abastecimentos." & vbNewLine & "Motivo: Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
                    End If
                ElseIf glComandaHabilitada Then
                    If VerificaConexaoONLINE() Then frmComanda.ShowDialog()
                End If

            Case Keys.F3
                ' LogPedirSenha always asks the password for GAVETA.
                If Not Log.LogPedirSenha("GAVETA", "Senha para ABRIR GAVETA", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
                glFiscal.ecf_AbrirGaveta(False)

            Case Keys.F4
                ExibePagamento()

            Case Keys.F5
                ' F5, F8 and G are read by ProcurarProduto for the next item; lbl shows which is pending.
                fSolicitarDesconto = True
                lbl.Text = "Desconto Item"
                lbl.Visible = True

            Case Keys.F6
                CancelarItem()

            Case Keys.F7
                ListarProdutos()

            Case Keys.F8
                pbAlteracaoPreco = True
                lbl.Text = "Alteração R$"
                lbl.Visible = True

            Case Keys.F10
                CancelarCupom()

            Case Keys.F11
                frmCliente.ShowDialog()

            Case Keys.Control Or Keys.L
                TrocarOperador()

            Case Keys.Escape
                ' FormClosing shuts the devices down and ends the application.
                Me.Close()

            Case Keys.R
                Dim frmReferencia As New frmIncluiProdutoPorReferencia
                frmReferencia.ShowDialog()

            Case Keys.A, Keys.B
                ' 1 = suprimento (A), 2 = sangria (B).
                Dim frmNumerario As New frmESNumerario
                frmNumerario.pbTipo = If(KeyCode = Keys.A, 1, 2)
                frmNumerario.ShowDialog()

            Case Keys.C
                frmCalculadora.ShowDialog()

            Case Keys.Oem1
                ' Ç: the customer document; O below is the document on the note only.
                ' With TEFDedicadoSolicitarCPF the customer types it on the pinpad of the TEF library.
                Dim frmDoc As New frmDocumento(If(glTEFDedicadoSolicitarCPF > 0 And glTblPDVTerminal("TEFDedicado") >= 2, PDV.ObtemDadoPinpad(""), ""), True)
                frmDoc.ShowDialog()
                MostraDados()

            Case Keys.E
                If Not Log.LogPedirSenha("LIBERAR EXTRATO CLIENTE", "Senha para EXTRATO CLIENTE", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
                frmExtratoCliente.ShowDialog()

            Case Keys.F
                ' The menu of the TEF engine in use.
                If glTblPDVTerminal("TEFDedicado") >= 2 Then
                    TEFNovo.TEFNovoMenu()
                ElseIf glTblPDVTerminal("TEFDedicado") = 1 Then
                    frmTEFTransacaoGerencial.ShowDialog()
                ElseIf glTblPDVTerminal("TEFDiscado") = 1 Or glTblPDVTerminal("TEFBanrisul") = 1 Or glTblPDVTerminal("TEFSicredi") = 1 Then
                    frmTEFDiscado.ShowDialog()
                End If

            Case Keys.G
                pbGelado = True
                lbl.Text = "Gelado/Acréscimo"
                lbl.Visible = True

            Case Keys.I
                ' The same screen prints pending NFC-e or reprints the last one (frmTeclasAtalho
                ' only changes the label).
                frmImprimirCupom.pbSomenteComDocumento = False
                frmImprimirCupom.ShowDialog()

            Case Keys.M
                frmCopiarMovimento.ShowDialog()

            Case Keys.N
                frmNFCeManutencao.ShowDialog()

            Case Keys.O
                InformarCPFNaNota()

            Case Keys.S
                ' A new carga is fetched now; a sale in progress keeps its base until the next
                ' IniciarVenda connects the most recent one. The pending sales are sent now too.
                SQLiteFunctions.CriarBaseSQliteGeral()
                If Not glON Then MsgBox("Não foi possível sincronizar a carga." & vbNewLine & "Motivo: Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
                ProcessarThreadGeral()
                If Not glEmVenda Then IniciarVenda()

            Case Keys.T
                frmNFCeContingencia.ShowDialog()

            Case Keys.Y
                If glCodigoOperador = 0 Then frmAlterarPeso.ShowDialog()

        End Select

    End Sub

    ''' <summary>
    ''' F4: hands the sale over to the payment panel of the terminal in pnPagamento.
    ''' </summary>
    Private Sub ExibePagamento()
        If Not glEmVenda Then Exit Sub

        PromocaoScanntechFormaPgto()

        pnPagamento.Controls.Clear()
        If glTerminalSelfCheckout = 0 Then
            pnPagamento.Controls.Add(New LayPagamento)
        Else
            pnPagamento.Controls.Add(pbLayPagamento)
        End If
        ' In front of the logo, which covers the same corner.
        pnPagamento.BringToFront()
        pnPagamento.Visible = True
        pnPagamento.Controls(0).Focus()
    End Sub

    ''' <summary>
    ''' F7: the product list; the chosen code is added as if typed.
    ''' </summary>
    Private Sub ListarProdutos()
        ' Operator 0 and operators allowed the list open it without a password.
        If glCodigoOperador <> 0 And Not Log.LogValidarOperacao("LISTA PRODUTOS", glCodigoOperador, True) Then
            If Not Log.LogPedirSenha("LISTA PRODUTOS", "Senha para LISTA PRODUTOS", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
        End If

        If Not Pesquisar.MontaListaSQL("CALDARIOPRODUTO", "", "", False) Then Exit Sub
        txtCodigo.Text = Pesquisar.glCodigo
        AdicionarItem()
    End Sub

    ''' <summary>
    ''' Asks the reason when the terminal demands one and Motivo has rows; "" when none is needed,
    ''' Nothing when the operator gave up.
    ''' </summary>
    Private Function PedirMotivoCancelamento() As String
        If glObrigatorioMotivoCancelamento = 0 Or Not glObrigatorioMotivoCancelamentoTemMotivo Then Return ""

        Dim frmMot As New frmMotivo(frmMotivo.Tipo.Cancelado)
        If frmMot.ShowDialog() <> DialogResult.OK Then Return Nothing
        Return frmMot.pbMotivoSelecionado
    End Function

    ''' <summary>
    ''' F6: cancels the item whose number is typed in txtCodigo, or the last item when nothing is
    ''' typed.
    ''' </summary>
    Private Sub CancelarItem()
        Dim vpNFCe As New NFCe
        Dim lItem As Long
        Dim lControleItem As String
        Dim lMotivo As String

        If Not glEmVenda Then Exit Sub

        If IsNumeric(txtCodigo.Text) Then
            lItem = CLng(txtCodigo.Text)
        Else
            lItem = vpNFCe.LerUltimoItem()
        End If

        Using vpCmd As New SQLiteCommand("SELECT Controle FROM MovimentoItem WHERE ItemControle = @ItemControle AND Item = @Item", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@ItemControle", glTblMovimento("Controle").ToString)
            vpCmd.Parameters.AddWithValue("@Item", lItem)
            lControleItem = Convert.ToString(vpCmd.ExecuteScalar())
        End Using

        If lControleItem = "" Then
            MsgBoxNovo("Item " & lItem & " não encontrado!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        End If

        lMotivo = PedirMotivoCancelamento()
        If lMotivo Is Nothing Then Exit Sub

        If Not Log.LogPedirSenha("CANCELAR ITEM", "Senha para Cancelamento do Item", glTerminal_UltimaSequencia, glCodigoTerminal, "", glTblMovimento("Controle").ToString, lControleItem, lItem, 0, False, "", lMotivo) Then Exit Sub

        vpNFCe.CancelarItem(lControleItem)
        frmAbastecimento.CancelarBaixaAbastecimento(glTblMovimento("Controle").ToString, lControleItem)

        txtCodigo.Text = ""
        LerMovimento("")
        AtualizaGrid(True)
        MostraDados()
    End Sub

    ''' <summary>
    ''' F10: cancels the open sale, and its TEF transactions (TEFNovoCancelar), and starts a fresh one.
    ''' </summary>
    Private Sub CancelarCupom()
        Dim vpNFCe As New NFCe
        Dim lMotivo As String

        If Not glEmVenda Then Exit Sub

        lMotivo = PedirMotivoCancelamento()
        If lMotivo Is Nothing Then Exit Sub

        If Not Log.LogPedirSenha("CANCELAR CUPOM", "Senha para CANCELAR CUPOM", glTerminal_UltimaSequencia, glCodigoTerminal, "", glTblMovimento("Controle").ToString, "", 0, 0, False, "", lMotivo) Then Exit Sub

        Dim lControle As String = glTblMovimento("Controle").ToString
        If vpNFCe.CancelarCupom(glTblPDVTerminal("Filial")) Then
            TEFNovo.TEFNovoCancelar(lControle)
            ' The pump rows the sale held are open again for the next sale.
            frmAbastecimento.CancelarBaixaAbastecimento(lControle)
            LimpaCampos()
            IniciarVenda()
        End If
    End Sub

    Public Sub IniciarVenda()

        ' Reconnection runs only once background threads report paused; if they do not pause, the
        ' sale still starts with the current connection and settings.
        Threads.PausarThreads()
        If Threads.ThreadsPausadas() Then

            Dim Erro As String = ""
            ' A failed connection shows the error and ends the whole application.
            If Not SQLiteFunctions.ConectarBaseMaisRecente(Erro) Then
                MsgBox(Erro, MsgBoxStyle.Critical)
                End
            End If

            Threads.ContinuarThreads()

            CarregaConfiguracoes()

            Dim pnCabecalhoLay As layCabeçalho = pnCabecalho.Controls(0)

            pnCabecalhoLay.MostraDadosCarga(False)
        Else
            Threads.ContinuarThreads()
        End If


        ' The payment layout's timer is stopped before its control is removed; the layout type
        ' depends on the self-checkout setting.
        If pnPagamento.Visible Then
            If glTerminalSelfCheckout = 0 Then
                CType(pnPagamento.Controls(0), LayPagamento).Timer1.Stop()
            Else
                CType(pnPagamento.Controls(0), layPagamentoSelfCheckout).Timer1.Stop()
            End If
        End If

        pnItens.Controls.Clear()
        If glTemMonitorCliente Then frmMonitorCliente.pnItens.Controls.Clear()

        pnPagamento.Controls.Clear()
        pnPagamento.Visible = False


        Me.txtCodigo.Text = ""

        MostraDados()


        ' This company type opens fuel-dispense selection and skips the order-tab prompt.
        If gltblFilial("TipoEmpresaConfiguracao") = 13 Then
            If VerificaConexaoONLINE() Then
                frmAbastecimento.ShowDialog()
            Else
                MsgBox("Não é possivel acessar os abastecimentos." & vbNewLine & "Motivo: Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
            End If

        Else

            If glComandaHabilitada And glSolicitarComandaFinalizarVenda Then

                If VerificaConexaoONLINE() Then
                    glAbrirTouchTerminalVendaAposCupom = False

                    ' Any stored value other than "0" turns this on.
                    If glCommander.BuscaEntradaPadraoSQLite("TerminalPDVAbrirTouchTerminalVendaAposCupom", dbGeralLite) <> "0" Then
                        glAbrirTouchTerminalVendaAposCupom = True
                    End If

                    frmComanda.ShowDialog()
                End If
            End If

        End If


    End Sub

End Class
