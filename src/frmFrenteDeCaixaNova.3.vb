Imports CaldaRio.PDV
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

    ''' <summary>
    ''' The sale screen's key dispatcher (key codes; the buttons send F1 help, F4 payment,
    ''' F6 cancel item, F10 cancel sale).
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer)
        Throw New NotImplementedException("Venda: teclas de função (ProcessaEvento)")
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
