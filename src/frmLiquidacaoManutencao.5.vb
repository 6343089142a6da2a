' Drives the settlement screen for a client's selected installments. On load it totals the marked
' ExtratoCC rows into txtTotal, clears this terminal's LiquidacaoTemp payment rows and binds them
' to the grid. Every add, edit or delete made through ControleTotal rewrites that table and
' recomputes the paid, missing or change amounts. All state is shared through LiquidacaoTemp rows
' keyed by glCommander.IDTerminal, so each terminal works on its own set. Liquidar checks the
' operator's discount limit, runs AbreTEF for each card or PIX payment, and then passes the
' collected transaction lists to Gravacao or GravacaoBoletos.
Imports CentralCompumate.Net
Partial Public Class frmLiquidacaoManutencao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Spreads the change shown in txtTroco over this terminal's payment rows and returns text
    ''' naming the types that received it. It returns an empty string when there is no change or
    ''' there are no rows. Example: change 30 with a cash row of 20 and a card row of 50 gives the
    ''' cash row Troco 20 and the card row Troco 10, and it returns "Troco referente: " followed by
    ''' both type names.
    ''' </summary>
    Private Function RatearTroco() As String

        Dim fTblOperacao As New Recordset
        Dim fTblTitulo As New Recordset
        Dim fTotalRateado As Double

        'Zera Troco
        fGuid = Guid.NewGuid()
        ' Troco is reset on every row first, so a repeated call never adds to earlier values. The
        ' empty loop repeats the write until ExecuteService reports success, and every write in
        ' this class uses that pattern.
        Do While Not ExecuteService("UPDATE LiquidacaoTemp SET " _
                                      & "Troco = 0 " _
                                      & "WHERE IDTerminal = " & glCommander.IDTerminal, "CRP0001", fGuid, False, True)
        Loop

        'Verifica se teve Troco
        If CDbl(txtPago.Text) <= CDbl(txtTotal.Text) Then Return ""

        'Busca Titulos
        Dim fSql As String
        Dim fMsg As String

        fMsg = ""

        fTotalRateado = 0

        fSql = "SELECT LiquidacaoTemp.*, TipoContasGeral.Nome AS NomeTipo"
        fSql = fSql & " FROM LiquidacaoTemp"
        fSql = fSql & " INNER JOIN GERAL..TipoContasGeral AS TipoContasGeral ON LiquidacaoTemp.Tipo = TipoContasGeral.Codigo"
        fSql = fSql & " WHERE IDTerminal = " & glCommander.IDTerminal
        ' Rows of the TIPOPGTODINHEIRO type sort first and rows of the TIPOBAIXAVALECREDITO type
        ' sort last. Change is therefore taken from the first type before any other, and from the
        ' last only when the rest can't cover it.
        fSql = fSql & " ORDER BY CASE WHEN LiquidacaoTemp.Tipo = " & glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOPGTODINHEIRO", dbGeralLite), _
                                                                                          "**") & " THEN 0" _
                              & " WHEN LiquidacaoTemp.Tipo = " & glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOBAIXAVALECREDITO", dbGeralLite), _
                                                                                          "**") & " THEN 99" _
                              & " ELSE 2 END"

        OpenService(fTblOperacao, fSql, "LiquidacaoTemp", "CRP0001", False, True, 0)
        If fTblOperacao.EOF Then Return ""

        Do While Not fTblOperacao.EOF

            ' The remainder still to place is txtTroco minus what earlier rows already took. A row
            ' that can cover it gets exactly that remainder, and the method returns at once.
            If fTblOperacao!Valor >= (CDbl(txtTroco.Text) - fTotalRateado) Then
                'Importa Valor
                fTblTitulo.Add("", Nothing, Recordset.TP.Auto)
                fTblTitulo.Add("Troco", CDbl(txtTroco.Text) - fTotalRateado, Recordset.TP.Auto)
                'Executa Alteração
                fGuid = Guid.NewGuid()
                ' The text from fTblTitulo.Update(False) sits between the table name and WHERE, so
                ' it supplies the SET part built from the Troco field just added.
                Do While Not ExecuteService("UPDATE LiquidacaoTemp " & fTblTitulo.Update(False) _
                                      & " WHERE AutoNumero = " & fTblOperacao!Autonumero, "CRP0001", fGuid, False, True)
                Loop

                If fMsg = "" Then
                    fMsg = "Troco referente: " & fTblOperacao!NomeTipo
                Else
                    fMsg = fMsg & ", " & fTblOperacao!NomeTipo
                End If

                fTotalRateado = fTotalRateado + (CDbl(txtTroco.Text) - fTotalRateado)

                Return fMsg

            Else
                'Importa Valor
                fTblTitulo.Add("", Nothing, Recordset.TP.Auto)
                ' A row smaller than the remainder gives all of its Valor as change, and the loop
                ' moves on to the next row.
                fTblTitulo.Add("Troco", fTblOperacao!Valor, Recordset.TP.Auto)
                'Executa Alteração
                fGuid = Guid.NewGuid()
                Do While Not ExecuteService("UPDATE LiquidacaoTemp " & fTblTitulo.Update(False) _
                                      & " WHERE AutoNumero = " & fTblOperacao!Autonumero, "CRP0001", fGuid, False, True)
                Loop

                If fMsg = "" Then
                    fMsg = "Troco referente: " & fTblOperacao!NomeTipo
                Else
                    fMsg = fMsg & ", " & fTblOperacao!NomeTipo
                End If

                fTotalRateado = fTotalRateado + fTblOperacao!Valor

            End If


            fTblOperacao.MoveNext()
        Loop

        ' Reached only when the rows ran out before covering the change, so fTotalRateado falls
        ' short of txtTroco. The partial message is still returned.
        If CDbl(txtTroco.Text) <> fTotalRateado Then
            MsgBox("Problemas ao gravar troco!" & vbCrLf & "Entre em contato com o suporte da Nortesoft e solicite que eles confiram " & _
                   "a liquidação do titulo!", MsgBoxStyle.Critical, "ATENÇÃO")
        End If

        Return fMsg

    End Function

    Private Sub cmdLiquidar_Click(sender As Object, e As EventArgs) Handles cmdLiquidar.Click
        Liquidar()
    End Sub

    ''' <summary>
    ''' Disables the button and shows the wait cursor for the whole run. Every exit, early or final,
    ''' restores both.
    ''' </summary>
    Public Sub Liquidar()

        Dim fTblOperacao As New Recordset
        Dim fSql As String
        Dim fTransacao As String
        Dim fIDTransacao As String
        Dim fIDTransacaoTerminal As String

        fTransacao = ""
        fIDTransacao = ""
        fIDTransacaoTerminal = ""

        cmdLiquidar.Enabled = False
        Cursor = Cursors.WaitCursor

        ' A discount above the operator's limit stops the settlement before any card transaction
        ' starts.
        If VerificaLimiteDescontoLiquidacao() = False Then
            cmdLiquidar.Enabled = True
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' The numbered GravarLog entries mark checkpoints 1 to 10, so the log shows how far a
        ' settlement got.
        glCommander.GravarLog(Me.Name & "Liquidar 1", True, "", "")

        'Verifica Tipo Cartão para Gerar Transação
        fSql = "SELECT AutoNumero, Tipo, Valor, Nome"
        fSql = fSql & " FROM CRP0001..LiquidacaoTemp AS LiquidacaoTemp"
        fSql = fSql & " INNER JOIN TipoContasGERAL ON TipoContasGERAL.Codigo = LiquidacaoTemp.Tipo"
        fSql = fSql & " WHERE IDTerminal = " & glCommander.IDTerminal
        ' Only payments of Grupo 2 whose upper-cased type name contains CARTAO, CARTÃO or PIX go
        ' through AbreTEF.
        fSql = fSql & " AND Grupo = 2 AND (UPPER(Nome) LIKE '%CARTAO%' OR UPPER(Nome) LIKE '%CARTÃO%' OR UPPER(Nome) LIKE '%PIX%')"

        OpenService(fTblOperacao, fSql, "TipoContasGERAL", "GERAL", False, True, 0)

        Do While Not fTblOperacao.EOF

            ' Cleared before each call because AbreTEF fills it. A row left with an empty ID adds
            ' nothing to either list.
            fIDTransacao = ""

            glCommander.GravarLog(Me.Name & "Liquidar 2", True, "", "")

            ' A failed AbreTEF aborts the settlement at this row with the UI restored. Earlier
            ' rows have already been through AbreTEF.
            If AbreTEF(fTblOperacao!Tipo, fTblOperacao!Valor, fTblOperacao!Nome, fCliente, fIDTransacao) = False Then
                cmdLiquidar.Enabled = True
                Cursor = Cursors.Default
                Exit Sub
            End If

            glCommander.GravarLog(Me.Name & "Liquidar 3", True, "", "")

            If fIDTransacao <> "" Then

                ' The two comma lists grow in step, so the n-th terminal transaction ID belongs to
                ' the n-th LiquidacaoTemp AutoNumero. For example, IDs "A,B" pair with AutoNumeros
                ' "15,18".
                If fIDTransacaoTerminal <> "" Then fIDTransacaoTerminal = fIDTransacaoTerminal & ","
                fIDTransacaoTerminal = fIDTransacaoTerminal & fIDTransacao

                If fTransacao <> "" Then fTransacao = fTransacao & ","
                fTransacao = fTransacao & fTblOperacao!AutoNumero

            End If

            glCommander.GravarLog(Me.Name & "Liquidar 4", True, "", "")

            fTblOperacao.MoveNext()

        Loop

        glCommander.GravarLog(Me.Name & "Liquidar 5", True, "", "")

        ' The title kind selected on frmExtratoCliente decides the save path: "Bloquetos" goes to
        ' GravacaoBoletos and anything else goes to Gravacao. Both receive the same lists, and a
        ' False result leaves this form open.
        If frmExtratoCliente.cmbTituloBloqueto.Text = "Bloquetos" Then
            glCommander.GravarLog(Me.Name & "Liquidar 6", True, "", "")
            If Not GravacaoBoletos(fIDTransacaoTerminal, fTransacao) Then
                glCommander.GravarLog(Me.Name & "Liquidar 7", True, "", "")
                cmdLiquidar.Enabled = True
                Cursor = Cursors.Default
                Exit Sub
            End If
        Else
            glCommander.GravarLog(Me.Name & "Liquidar 8", True, "", "")
            If Not Gravacao(fIDTransacaoTerminal, fTransacao) Then
                glCommander.GravarLog(Me.Name & "Liquidar 9", True, "", "")
                cmdLiquidar.Enabled = True
                Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        glCommander.GravarLog(Me.Name & "Liquidar 10", True, "", "")

        cmdLiquidar.Enabled = True
        Cursor = Cursors.Default

        ' The statement is queried again after a successful save so it shows the settled titles,
        ' and only then does this form close.
        frmExtratoCliente.Consultar()
        Me.Close()

    End Sub

    ''' <summary>
    ''' fAtivo ensures the timer starts only on the first activation; Load resets it to False.
    ''' </summary>
    Private Sub frmLiquidacaoManutencao_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If fAtivo = True Then Exit Sub

        Me.fAtivo = True
        Me.Timer1.Start()

    End Sub

    Private Sub frmLiquidacaoManutencao_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        fAtivo = False

        ' The exit button is shown only on self-checkout terminals or when a customer monitor is
        ' present.
        If glTerminalSelfCheckout = 1 Or glTemMonitorCliente = True Then
            Me.cmdSair.Visible = True
        End If

        Me.BackColor = glCaldaRioCor

        ' BACKCOLOR
        lblTitulo.BackColor = glCaldaRioCor

        ' FORECOLOR 
        lblTotal.ForeColor = glCaldaRioCorItens
        txtTotal.ForeColor = glCaldaRioCorItens
        lblPago.ForeColor = glCaldaRioCorItens
        txtPago.ForeColor = glCaldaRioCorItens
        lblTroco.ForeColor = glCaldaRioCorItens
        txtTroco.ForeColor = glCaldaRioCorItens


        ' BACKCOLOR
        SetaCorBotao(cmdLiquidar)

        ' FORECOLOR
        InverteCorBotao(cmdLiquidar)

        fFilialPadrao = 0

        ' With PedidoLojasOutraFilial at "1", the terminal's own Filial is used. A terminal Filial
        ' of 0 is reported and replaced by the current branch code, which is also the default for
        ' any other setting value.
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "PedidoLojasOutraFilial", dbGeralLite), "**") = "1" Then
            fFilialPadrao = glTblPDVTerminal("Filial")
            If fFilialPadrao = 0 Then
                MsgBox("Filial não configurada. Informe o programador! Erro ao abrir Config Caixa.", vbCritical + vbOKOnly, "Mensagem")
                fFilialPadrao = gltblFilial("Codigo")
            End If
        Else
            fFilialPadrao = gltblFilial("Codigo")
        End If


        ' Accounting mode is on when company 1 has an EmpresaCTB above zero. AtualizaGrid reads
        ' both this flag and EmpresaCTB to add the account-name joins.
        OpenService(pbTblCRPEmpresa, "SELECT EmpresaCTB, ContaJuroR, ContaJuroP FROM CRPEmpresa WHERE Codigo = 1", "CRPEmpresa", "GERAL", False, True, 0)
        If pbTblCRPEmpresa!EmpresaCTB > 0 Then pbContabilidade = True Else pbContabilidade = False


        chkGravarTrocoComoJuro.Checked = False

        ' When VerificaParcelas finds no total above zero, the form closes at once.
        If VerificaParcelas() = False Then
            Me.Close()
        Else
            ' Leftover payments of this terminal are cleared before the grid reads them; the payment
            ' date the caller set is kept for frmLiquidacaoCadastro.
            Dim sDataPgto As String = pbDataPgto
            LimpaVariaveis()
            pbDataPgto = sDataPgto
            MontaGrid()
            AtualizaGrid()
        End If


    End Sub

    ''' <summary>
    ''' Resets portador, situação and payment date, deletes every payment row of this terminal and
    ''' calls frmValeTroco.ExcluirVale with the terminal's ChaveRegistro, so a new settlement starts
    ''' empty.
    ''' </summary>
    Private Sub LimpaVariaveis()

        pbPortador = 0
        pbSituacao = 0
        pbDataPgto = ""

        fGuid = Guid.NewGuid()
        Do While Not ExecuteService("DELETE FROM LiquidacaoTemp WHERE IDTerminal = " & glCommander.IDTerminal, "CRP0001", fGuid, False, True)
        Loop

        frmValeTroco.ExcluirVale(0, glTblPDVTerminal("ChaveRegistro"))


    End Sub

    ''' <summary>
    ''' Reloads this terminal's payment rows into fTblAtualiza, binds the grid and recomputes
    ''' totals. The INNER JOIN on TipoContas leaves out a row whose Tipo has no match, while the
    ''' LEFT JOINs keep rows that have no portador or situação.
    ''' </summary>
    Public Sub AtualizaGrid()

        Dim fSql As String

        fSql = " SELECT LiquidacaoTemp.*, TipoContas.Nome AS TipoNome, Portador.Nome AS PortadorNome, Situacao.Nome AS SituacaoNome"
        If pbContabilidade = True Then
            fSql = fSql & ", ISNULL(Plano1.Nome,'') AS DebitoNome, ISNULL(Plano2.Nome,'') AS CreditoNome"
        End If
        fSql = fSql & " FROM LiquidacaoTemp "
        fSql = fSql & " INNER JOIN TipoContas ON LiquidacaoTemp.Tipo = TipoContas.Codigo "
        fSql = fSql & " LEFT JOIN GERAL..Portador AS Portador ON LiquidacaoTemp.Portador = Portador.Codigo"
        fSql = fSql & " LEFT JOIN GERAL..Situacao AS Situacao ON LiquidacaoTemp.Situacao = Situacao.Codigo"

        If pbContabilidade = True Then
            ' The accounting database name is CTB plus EmpresaCTB padded to four digits, so
            ' EmpresaCTB 7 gives CTB0007.dbo.PlanoContas. ISNULL turns an unmatched debit or
            ' credit name into an empty string.
            fSql = fSql & " LEFT JOIN CTB" & Format(pbTblCRPEmpresa!EmpresaCTB, "0000") & ".dbo.PlanoContas AS Plano1 ON LiquidacaoTemp.Debito = Plano1.Reduzido "
            fSql = fSql & " LEFT JOIN CTB" & Format(pbTblCRPEmpresa!EmpresaCTB, "0000") & ".dbo.PlanoContas AS Plano2 ON LiquidacaoTemp.Credito = Plano2.Reduzido "
        End If

        fSql = fSql & " WHERE IDTerminal = " & glCommander.IDTerminal

        OpenService(fTblAtualiza, fSql, "LiquidacaoTemp", "CRP0001", False, True, 0)

        ' The grid is bound to a copy of the DataTable, so moving fTblAtualiza in AtualizaTotais
        ' doesn't move the grid's rows.
        grd.DataSource = fTblAtualiza.DataTable.Copy().DefaultView

        AtualizaTotais()


    End Sub

    ''' <summary>
    ''' Sums the payment rows into txtPago and returns Total minus Pago: a positive value is still
    ''' missing and a negative value is change. Example: a total of 100,00 with payments of 70 and
    ''' 50 gives Pago 120,00, the label Troco:, txtTroco 20,00 and a return of -20.
    ''' </summary>
    Public Function AtualizaTotais() As Double

        Dim fDifer As Double

        fDifer = 0

        ' The running sum lives in the text box and is parsed back by CDbl on each row, so the
        ' "0,00" literal and the formatted text must parse under a culture with a comma decimal
        ' separator.
        txtPago.Text = "0,00"
        If Not fTblAtualiza.EOF Then
            fTblAtualiza.MoveFirst()
            Do While Not fTblAtualiza.EOF
                txtPago.Text = Format(CDbl(txtPago.Text) + fTblAtualiza!Valor, "###,###,##0.00")
                fTblAtualiza.MoveNext()
            Loop
            ' Rewound after summing so callers that test fTblAtualiza.EOF, such as ControleTotal,
            ' can tell whether any row exists.
            fTblAtualiza.MoveFirst()
        End If

        If CDbl(txtPago.Text) >= CDbl(txtTotal.Text) Then
            If chkGravarTrocoComoJuro.Checked = True Then
                lblTroco.Text = "Juros:"
            Else
                lblTroco.Text = "Troco:"
            End If
            lblTroco.ForeColor = Color.Blue
            txtTroco.ForeColor = Color.Blue
        Else
            lblTroco.Text = "Falta:"
            lblTroco.ForeColor = Color.Red
            txtTroco.ForeColor = Color.Red
        End If

        'Troco/Juros

        If CDbl(txtPago.Text) > CDbl(txtTotal.Text) Then
            ' The option to book change as interest appears only when Pago strictly exceeds Total;
            ' an exact match shows Troco: 0,00.
            chkGravarTrocoComoJuro.Visible = True
        Else
            chkGravarTrocoComoJuro.Visible = False
        End If

        ' The subtraction is done in Decimal, so the difference carries no binary rounding from
        ' the two parsed amounts.
        fDifer = CDbl(CDec(txtTotal.Text) - CDec(txtPago.Text))

        txtTroco.Text = Format(Math.Abs(fDifer), "###,###,##0.00")

        Return fDifer

    End Function

    ''' <summary>
    ''' Handles the NOVO, ALTERAR and EXCLUIR actions on payment rows. frmLiquidacaoCadastro is
    ''' opened with pbAutoNumero 0 for NOVO and with the selected row's AutoNumero for ALTERAR.
    ''' </summary>
    Private Sub ControleTotal(ByVal byAcao As String)


        If byAcao = "NOVO" Then

            ' No new payment is allowed once Pago reaches Total, for example a total of 100 with
            ' 100 already paid.
            If CDbl(txtTotal.Text) <= CDbl(txtPago.Text) Then
                MsgBox("Não é possível incluir mais pagamentos!" & vbCrLf & "Total pago é maior ou igual ao total a liquidar.", vbInformation, "Mensagem")
                Exit Sub
            End If

            frmLiquidacaoCadastro.pbAutoNumero = 0

            frmLiquidacaoCadastro.ShowDialog()

            grd.Focus()
        End If

        If byAcao = "ALTERAR" Then


            If grd.RowCount <= 0 Then Exit Sub
            ' An empty grid, or a selected row with AutoNumero 0 or less, is ignored.
            If grd.Rows(grd.CurrentCell.RowIndex).Cells("AutoNumero").Value <= 0 Then Exit Sub

            frmLiquidacaoCadastro.pbAutoNumero = grd.Rows(grd.CurrentCell.RowIndex).Cells("AutoNumero").Value

            frmLiquidacaoCadastro.ShowDialog()

        End If


        If byAcao = "EXCLUIR" Then

            If grd.RowCount <= 0 Then Exit Sub
            If grd.Rows(grd.CurrentCell.RowIndex).Cells("AutoNumero").Value <= 0 Then Exit Sub

            'Confirma Exclusão
            If MsgBox("Confirma exclusão do pagamento selecionado?", vbQuestion + vbDefaultButton2 + vbYesNo, "ATENÇÃO") = vbNo Then Exit Sub

            fGuid = Guid.NewGuid()
            Do While Not ExecuteService("DELETE FROM LiquidacaoTemp WHERE AutoNumero = " & grd.Rows(grd.CurrentCell.RowIndex).Cells("AutoNumero").Value, "CRP0001", fGuid, False, True)
            Loop

            ' The deleted row's Tipo is read from the grid before AtualizaGrid rebinds it. When it
            ' equals the TIPOBAIXAVALECREDITO setting, the terminal's vale is removed as well.
            If grd.Rows(grd.CurrentCell.RowIndex).DataBoundItem!Tipo = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOBAIXAVALECREDITO", dbGeralLite), "**") Then frmValeTroco.ExcluirVale(0, glTblPDVTerminal("ChaveRegistro"))

            AtualizaGrid()

            ' With the last payment gone, LimpaVariaveis resets the whole terminal state.
            If fTblAtualiza.EOF Then
                LimpaVariaveis()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Totals this terminal's marked ExtratoCC installments into txtTotal and returns True only
    ''' when the sum is above zero. Each row counts SaldoParcela when paid with interest, and
    ''' SaldoParcela minus JuroAtraso otherwise. For example, saldo 100 with juro 10 paid without
    ''' interest, plus saldo 50 paid with interest, gives 90 + 50 = 140,00. fCliente ends as the
    ''' Forcli of the last row read.
    ''' </summary>
    Private Function VerificaParcelas() As Boolean

        Dim fTbl As New Recordset
        Dim fSql As String
        Dim fTotal As Decimal

        fTotal = 0
        fCliente = 0

        fSql = "SELECT Filial, (CASE WHEN PgtoComJuro <> 0 THEN SaldoParcela ELSE SaldoParcela - JuroAtraso END) AS Total, Forcli"
        fSql = fSql & " FROM ExtratoCC"
        fSql = fSql & " WHERE IDTerminal = " & glCommander.IDTerminal & " AND (PgtoComJuro <> 0 Or PgtoSemJuro <> 0)"


        OpenService(fTbl, fSql, "ExtratoCC", "CRP0001", False, True, 0)
        Do While Not fTbl.EOF

            ' Unless the operator holds the override permission, each row's branch must be one the
            ' operator may access. The first refused branch returns False.
            If frmExtratoCliente.VerificaPermissao(frmExtratoCliente.PermissaoUsuario.Permitir_liquidar_títulos_mesmo_que_o_operador_não_tenha_permissão_de_acessar_a_filial, 0) = False Then
                If frmExtratoCliente.OperadorPermissaoFilial(glCodigoOperador, fTbl!Filial) = False Then
                    MsgBox("Operador não tem permissão para liquidar titulos da filial " & fTbl!Filial, vbCritical + vbOKOnly, "Mensagem")
                    Return False
                End If
            End If

            ' Branch codes above zero are appended to pbFiliais once per row, so repeated branches
            ' appear more than once.
            If fTbl!Filial > 0 Then
                If pbFiliais <> "" Then pbFiliais = pbFiliais & ","
                pbFiliais = pbFiliais & fTbl!Filial
            End If

            ' Only a row whose total is above zero adds to fTotal.
            If glCommander.ValNull(fTbl!Total, "**") > 0 Then
                fTotal = fTotal + fTbl!Total
            End If
            fCliente = fTbl!Forcli
            fTbl.MoveNext()
        Loop

        If fTotal > 0 Then
            txtTotal.Text = Format(fTotal, "###,###,##0.00")
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True unless the discount on this terminal's payments exceeds the operator's
    ''' percentage limit and the validated operator's limit doesn't cover it either. Operator 0, a
    ''' limit of 0 or a discount of 0 each pass at once.
    ''' </summary>
    Public Function VerificaLimiteDescontoLiquidacao() As Boolean

        Dim fTblOperador As New Recordset
        Dim fDesconto As Decimal
        Dim fTotalDesconto As Decimal
        Dim fPercDesconto As Decimal

        Dim fReturn As Boolean

        fReturn = True

        fDesconto = 0

        If glCodigoOperador = 0 Then
            Return fReturn
        End If

        OpenService(fTblOperador, "SELECT DescontoMaximoLiquidacao FROM Operador WHERE Codigo = " & glCodigoOperador, "Operador", "GERAL", False, True, 0)
        If Not fTblOperador.EOF Then fDesconto = glCommander.ValNull(fTblOperador!DescontoMaximoLiquidacao, "**")

        If fDesconto = 0 Then
            Return fReturn
        End If

        ' The discount is the sum of Valor over this terminal's rows of Tipo 60.
        OpenService(fTblOperador, "SELECT sum(LiquidacaoTemp.Valor) as TotalDesconto FROM LiquidacaoTemp WHERE Tipo = 60 and IDTerminal = " & glCommander.IDTerminal, "LiquidacaoTemp", "CRP0001", False, True, 0)
        fTotalDesconto = glCommander.ValNull(fTblOperador!TotalDesconto, "**")

        If fTotalDesconto = 0 Then
            Return fReturn
        End If

        ' The discount is taken as a percentage of the installment total: 30 on a total of 200
        ' gives 15, which fails a limit of 10. txtTotal is above zero here because the form closes
        ' on load otherwise.
        fPercDesconto = (fTotalDesconto * 100) / CDec(txtTotal.Text)

        If fPercDesconto > fDesconto Then
            MsgBox("Desconto acima do limite permitido para o Operador!", vbCritical + vbOKOnly, "Mensagem")
            ' After LogPedirSenha, the limit checked is that of glOperadorValidado rather than the
            ' current operator's.
            LogPedirSenha("Permissão para Desconto na Liquidação", "Permissão para Desconto na Liquidação", 0, 0, "", "", "", 0, 0, False, "", "")
        Else
            Return fReturn
        End If

        '---- verificação de validação direta (senha)

        OpenService(fTblOperador, "SELECT DescontoMaximoLiquidacao FROM Operador WHERE Codigo = " & glOperadorValidado, "Operador", "GERAL", False, True, 0)
        ' A missing row for the validated operator fails. A validated operator with limit 0
        ' passes, and one whose limit is below the percentage fails.
        If Not fTblOperador.EOF Then
            fDesconto = glCommander.ValNull(fTblOperador!DescontoMaximoLiquidacao, "**")

            If fDesconto > 0 Then
                If fPercDesconto > fDesconto Then
                    MsgBox("Desconto acima do limite permitido para o Operador!", vbCritical + vbOKOnly, "Mensagem")
                    fReturn = False
                End If
            End If
        Else
            fReturn = False
        End If

        If fReturn = False Then
            MsgBox("Desconto Cancelado !", vbCritical + vbOKOnly, "Nortesoft")
        Else
            fReturn = True
        End If


        Return fReturn


    End Function


End Class
