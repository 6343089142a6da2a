' Runs the checkout screen's deferred startup, maps on-screen buttons to the same function-key
' path as the keyboard, keeps the totals labels aligned, and feeds barcodes from an on-screen
' keypad or a polled serial reader into the code field. It also blocks on pending NFC-e receipts
' that carry a customer document and offers Scanntech payment methods for the current sale. State
' is shared through globals such as glTblPDVTerminal, glTblMovimento and glEmVenda. TimerLoad_Tick
' has to finish before a sale can resume, and it sets fTerminouTimer as its last step.
Imports CaldaRio.SQLiteData

Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    Private Sub TimerLoad_Tick(sender As Object, e As EventArgs) Handles TimerLoad.Tick
        ' Stopping first makes the startup run once, even though its message boxes keep pumping
        ' messages that would let the timer tick again.
        TimerLoad.Stop()

        Dim Rst As New RecordsetSQLite

        CarregaConfiguracoes()
        ' Finishes or undoes what a crash left pending on the terminal's TEF.
        TEF.TEFVerificarOperacao()

        If glFiscal.CertificadoVencido(True, False) Then
        End If

        ' Only applies when the setting is 1 and glON is True; for example, a load dated yesterday
        ' closes the form and skips the rest of startup.
        If glBloquearVendaCargaDiaAnterior = 1 And glON = True Then
            If glDataVersaoCarga < Today Then
                MsgBox("Terminal com carga desatualizada!" & vbCrLf & "Gere uma nova carga e entre novamente no CaldaRio.", vbOKOnly + vbCritical, "Erro")
                Me.Close()
                Exit Sub
            End If
        End If

        glBalancaEstavel = False

        'Faz On Error, pois se ainda não existir as novas colunas no banco de dados, há erro aqui.
        On Error Resume Next
        pbBalanca = glTblPDVTerminal("UsarBalancaPDV")
        If Err.Number Then
            pbBalanca = 0
        End If
        Err.Clear()
        pbBalancaSelfCheckout = glCommander.ValNull(glTblPDVTerminal("UsarBalancaPDVSelfCheckout"), "**")
        On Error GoTo 0

        ' A scale that fails to start is only reported; startup continues without it.
        If pbBalanca = 1 Then
            On Error Resume Next
            IniciaBalanca(BalancaTimer, Me)
            If Err.Number Then
                MsgBox("Erro Iniciando Balança" & vbCrLf & Err.Number & vbCrLf & Err.Description, vbOKOnly + vbCritical, "Erro")
            End If
            On Error GoTo 0

        End If

        If pbBalancaSelfCheckout = 1 Then
            On Error Resume Next
            ' Under Resume Next, a failing constructor also makes the IniciaBalanca call fail
            ' silently, and Err then holds the last error raised.
            glBalancaSelfCheckout = New BalancaClass(glCommander.ValNull(glTblPDVTerminal("BALANCAMODELOSelfCheckout"), ""), glTblPDVTerminal("PortaSerialBalancaSelfCheckout"), glTblPDVTerminal("PortaSerialBalancavelocidadeSelfCheckout"), glTblPDVTerminal("PortaSerialBalancaParidadeSelfCheckout"), glTblPDVTerminal("PortaSerialBalancaBitsDadosSelfCheckout"), glTblPDVTerminal("PortaSerialBalancaBitsParadaSelfCheckout"), glTblPDVTerminal("PortaSerialBalancaControleFluxoSelfCheckout"), glTblPDVTerminal("BalancaDivisaoSelfCheckout"))
            glBalancaSelfCheckout.IniciaBalanca()
            If Err.Number Then
                MsgBox("Erro Iniciando Balança Self Checkout" & vbCrLf & Err.Number & vbCrLf & Err.Description, vbOKOnly + vbCritical, "Erro")
            End If
            On Error GoTo 0
        End If

        LimpaCampos()

        ' Looks for a movement with ECFStatus 0 on the terminal's last sequence; if it loads, that
        ' sale resumes, and a self-checkout with a scale re-reads the bag weight.
        Rst.Open("SELECT Controle, Data FROM Movimento WHERE ECFStatus = 0 AND TerminalSequencia = " & glTerminal_UltimaSequencia, dbCupomLite, True, 0, 10, 0)
        If Not Rst.EOF Then
            If CarregaMovimento(Rst("Data")) = True Then
                glEmVenda = True

                If glTerminalSelfCheckout = 1 And pbBalancaSelfCheckout = 1 Then
                    BalancaSacolaBuscaPesoAtual(True)
                End If

            End If
        End If

        MostraDados()
        fTerminouTimer = True

        ' A self-checkout terminal with no resumed sale goes straight to its start screen.
        If glTerminalSelfCheckout = 1 And glEmVenda = False Then
            SelfCheckoutIniciarVendas(True)
        End If
    End Sub

    Private Sub cmdFinalizar_Click(sender As Object, e As EventArgs) Handles cmdFinalizar.Click
        ' Each button sends the matching function key to ProcessaEvento, so mouse and keyboard
        ' take one path; the other buttons then give focus back to txtCodigo.
        ProcessaEvento(Keys.F4)
    End Sub

    Private Sub cmdCancelarCompra_Click(sender As Object, e As EventArgs) Handles cmdCancelarCompra.Click
        ProcessaEvento(Keys.F10)
        txtCodigo.Focus()
    End Sub

    Private Sub cmdCancelarItem_Click(sender As Object, e As EventArgs) Handles cmdCancelarItem.Click
        ProcessaEvento(Keys.F6)
        txtCodigo.Focus()
    End Sub

    Private Sub cmdAjuda_Click(sender As Object, e As EventArgs) Handles cmdAjuda.Click
        ProcessaEvento(Keys.F1)

        txtCodigo.Focus()
    End Sub

    Private Sub cmdFrutasVerduras_Click(sender As Object, e As EventArgs) Handles cmdFrutasVerduras.Click
        ' The weighed-products dialog is sized to match this form before it is shown modally.
        frmProdutosPesados.Height = Me.Height
        frmProdutosPesados.Width = Me.Width
        frmProdutosPesados.ShowDialog()

        txtCodigo.Focus()
    End Sub

    Private Sub txtTotal_Resize(sender As Object, e As EventArgs) Handles txtTotal.Resize
        RedimensionaCamposTotais()
    End Sub

    ''' <summary>
    ''' Puts txtTotal 10 px inside pnItens' right edge with lblTotal to its left, then ends the
    ''' subtotal and discount labels at lblTotal.Left, placing the wider one first; e.g.
    ''' lblTotal.Left 500 with widths 120 and 80 gives Left 380 and 420. Vendedor and cliente then
    ''' shrink to stop 5 px before them.
    ''' </summary>
    Public Sub RedimensionaCamposTotais()
        txtTotal.Left = pnItens.Left + pnItens.Width - txtTotal.Width - 10
        lblTotal.Left = txtTotal.Left - lblTotal.Width

        If lblSubTotal.Width > lblDesconto.Width Then
            lblSubTotal.Left = lblTotal.Left - lblSubTotal.Width
            lblDesconto.Left = lblSubTotal.Left + (lblSubTotal.Width - lblDesconto.Width)
        Else
            lblDesconto.Left = lblTotal.Left - lblDesconto.Width
            lblSubTotal.Left = lblDesconto.Left + (lblDesconto.Width - lblSubTotal.Width)
        End If

        lblVendedor.Width = lblSubTotal.Left - lblVendedor.Left - 5
        lblCliente.Width = lblDesconto.Left - lblCliente.Left - 5

    End Sub

    Private Sub txtCodigo_LostFocus(sender As Object, e As EventArgs) Handles txtCodigo.LostFocus
        ' Pulls focus back to txtCodigo so scanner input keeps landing there; the one exception is
        ' while the payment panel is visible.
        If pnPagamento.Visible = True Then
            Return
        End If
        txtCodigo.Focus()
    End Sub

    ''' <summary>
    ''' Returns True unless deferred NFC-e printing is on and a matching receipt exists: Nota empty,
    ''' sequence above 0, ECFStatus outside 1 and 11, a positive value and a non-empty DocumentoECF.
    ''' It checks from today first, then from the latest movement date, and shows the print dialog
    ''' in document-only mode before returning False.
    ''' </summary>
    Function VerificaCuponsComCPFNaoImpresso() As Boolean
        Dim fSQL As String
        Dim rscupom As New RecordsetSQLite

        If glImprimirNFCePosteriormente = True Then
            fSQL = "SELECT Movimento.Controle"
            fSQL = fSQL & " FROM Movimento"
            fSQL = fSQL & " WHERE IFNULL(Movimento.Nota,0) = 0 AND IFNULL(Movimento.TerminalSequencia,0) > 0 AND ECFStatus NOT IN (1,11)"
            fSQL = fSQL & " AND Movimento.Data >= " & glCommander.DataPesquisa(Today)
            fSQL = fSQL & " AND (Movimento.ValorProdutos > 0 OR Movimento.ValorNota > 0)"
            fSQL = fSQL & " AND IFNULL(Movimento.DocumentoECF,'') <> ''"
            rscupom.Open(fSQL, dbCupomLite, True, 0, 10, 0)

            If Not rscupom.EOF Then
                MsgBoxNovo("Necessário imprimir os cupons com CPF/CNPJ informado!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)

                frmImprimirCupom.pbSomenteComDocumento = True
                frmImprimirCupom.ShowDialog()

                Return False
            End If

            fSQL = "SELECT MAX(Movimento.Data) AS Data"
            fSQL = fSQL & " FROM Movimento"
            rscupom.Open(fSQL, dbCupomLite, True, 0, 10, 0)

            If Not rscupom.EOF Then
                fSQL = "SELECT Movimento.Controle"
                fSQL = fSQL & " FROM Movimento"
                fSQL = fSQL & " WHERE IFNULL(Movimento.Nota,0) = 0 AND IFNULL(Movimento.TerminalSequencia,0) > 0 AND ECFStatus NOT IN (1,11)"
                fSQL = fSQL & " AND Movimento.Data >= " & glCommander.DataPesquisa(rscupom("Data"))
                fSQL = fSQL & " AND (Movimento.ValorProdutos > 0 OR Movimento.ValorNota > 0)"
                fSQL = fSQL & " AND IFNULL(Movimento.DocumentoECF,'') <> ''"
                rscupom.Open(fSQL, dbCupomLite, True, 0, 10, 0)

                If Not rscupom.EOF Then
                    MsgBoxNovo("Necessário imprimir os cupons do dia anterior com CPF/CNPJ informado!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)

                    frmImprimirCupom.pbSomenteComDocumento = True
                    frmImprimirCupom.ShowDialog()

                    Return False
                End If
            End If
        End If

        Return True
    End Function

    Private Sub lblDesconto_Resize(sender As Object, e As EventArgs) Handles lblDesconto.Resize
        RedimensionaCamposTotais()
    End Sub

    Private Sub lblSubTotal_Resize(sender As Object, e As EventArgs) Handles lblSubTotal.Resize
        RedimensionaCamposTotais()
    End Sub

    Private Sub txtCodigo_MouseDown(sender As Object, e As MouseEventArgs) Handles txtCodigo.MouseDown
        ' The keypad opens only on self-checkout or customer-monitor terminals, and never in
        ' comanda mode.
        If glTerminalSelfCheckout = 0 And glTemMonitorCliente = False Then
            Return
        End If

        If glTerminalSelfCheckoutComComanda Then
            Return
        End If

        Dim frmTecladoNumerico As New frmTecladoNumerico(False, "Digite o código de barras", True)
        frmTecladoNumerico.ShowDialog()

        txtCodigo.Text = frmTecladoNumerico.pbTela

        ' Closing the keypad with the asterisk turns the typed value into a quantity change; any
        ' other close adds it as a product.
        If frmTecladoNumerico.pbFechouComAsterisco = True Then
            Call AlteraQuantidade()
        Else
            Call IncluirProduto()
        End If
    End Sub


    Private Sub LeitorSerialTimer_Tick(sender As Object, e As EventArgs) Handles LeitorSerialTimer.Tick
        ' The poll stops at once if there is no terminal row or the serial reader setting is not
        ' 1.
        If glTblPDVTerminal.EOF Then
            Exit Sub
        End If

        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), CStr(0)) <> 1 Then
            Exit Sub
        End If

        Dim l_BarCode As String

        ' The reader is read before the active-form check, so a code scanned while another form
        ' has focus is read and dropped.
        l_BarCode = BuscaDadosLeitor()

        Dim CurrentActiveForm As Form = Form.ActiveForm
        If CurrentActiveForm Is Nothing Then Exit Sub
        If CurrentActiveForm.Name <> Me.Name Then Exit Sub

        If l_BarCode <> "" Then
            Me.txtCodigo.Text = l_BarCode

            If glTerminalSelfCheckoutComComanda Then

                ' In comanda mode, a code is treated as a product only if its digits run longer
                ' than six; e.g. "123" prints and blocks comanda 123. Text with no digits shows
                ' the invalid-comanda message.
                If IsNumeric(glCommander.SoNumeros(txtCodigo.Text, "")) Then
                    If Len(glCommander.SoNumeros(txtCodigo.Text, "")) > 6 Then
                        AdicionarItem()
                    Else
                        Dim lComanda As Double

                        lComanda = glCommander.SoNumeros(txtCodigo.Text, "")

                        frmComanda.AtualizaTemp(lComanda, False)
                        frmComanda.ImprimirComanda()

                        BloqueiaComanda(lComanda)
                    End If
                Else
                    MsgBox("Comanda inválida!", vbCritical + vbOKOnly, "ATENÇÃO")
                End If

            Else
                Call AdicionarItem()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the Scanntech payment methods that match, by barcode, the current movement's items,
    ''' and lets the user pick one. An empty list or an empty pick clears glControleFormasPgtoBins.
    ''' </summary>
    Private Sub PromocaoScanntechFormaPgto()
        Dim fSQL As String
        Dim fRS As New RecordsetSQLite

        fSQL = ""
        If glTemPromocaoScanntechBin = False Then
            Exit Sub
        End If

        fSQL = "SELECT DISTINCT(ScanntechFormaPgto.Descricao) Descricao, ScanntechFormaPgto.Controle, ScanntechFormaPgto.Identificador, ScanntechFormaPgto.CodigoTipoPago
                                FROM MovimentoItem 
                                INNER JOIN ProdutoScanntech ON ProdutoScanntech.CondicaoBarra = MovimentoItem.BarraItem
                                INNER JOIN ScanntechFormaPgto ON ScanntechFormaPgto.Identificador = ProdutoScanntech.Identificador
                                WHERE MovimentoItem.ItemControle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'"
        fRS.Open(fSQL, dbCupomLite, True, 0, 10, 0)

        If fRS.EOF Then
            glControleFormasPgtoBins = ""

        Else
            Dim frmFPL As New frmFormaPgtoLista(fRS)
            frmFPL.ShowDialog()

            If frmFPL.pbRetorno.Controle = "" Then
                glControleFormasPgtoBins = ""
            Else
                glControleFormasPgtoBins = frmFPL.pbRetorno.Controle
                glTipoPrimeiraCondPgto = frmFPL.pbRetorno.CodigoTipoPago
                ' Once the discount is recorded, every item row is refreshed; the customer monitor
                ' panel is read by the same index, so it must hold the same items in the same
                ' order.
                If GravaDescontoScanntech(glTblMovimento("Controle").ToString, "", "", glControleFormasPgtoBins) Then
                    For I As Integer = 0 To pnItens.Controls.Count - 1
                        CType(pnItens.Controls(I), layItens).AtualizaDados()
                        If glTemMonitorCliente Then
                            CType(frmMonitorCliente.pnItens.Controls(I), layItens).AtualizaDados()

                        End If
                    Next
                End If
            End If

        End If

    End Sub

End Class
