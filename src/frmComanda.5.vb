' Runs the screen where a customer's tabs are loaded into a grid and then paid through the sale
' screen frmFrenteDeCaixaNova. Keys reach ProcessaEvento, and Enter in txtCodigo adds a tab
' through AtualizaTemp before AtualizaGrid redraws the grid. F4 (BaixarNaVenda) copies the rows
' marked for payment into the sale, then adds the discount and surcharge to the current Movimento
' row and spreads them across it. The grid accepts only digits and one comma in its editable
' number columns. GravarComandaHistorico inserts one ComandaHistorico row and copies the item's
' observations to point at the new id.
Imports CaldaRio.Utilidades
Imports CentralCompumate.Net
Imports EnvioWhatsApp

Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    Private Sub frmComanda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The header panel is cleared before the new layCabeçalho is added, so loading again never
        ' stacks a second header.
        Me.BackColor = PDV.glCaldaRioCor
        pnCabecalho.Controls.Clear()
        pnCabecalho.Controls.Add(New layCabeçalho(False))
        ' Clearing the box raises TxtCodigo_TextChanged, which also blanks the client name and
        ' hides the blocked label.
        txtCodigo.Text = ""
        AtualizaGrid()
        txtCodigo.Focus()
    End Sub

    Private Sub frmComanda_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ProcessaEvento(e.KeyCode)
    End Sub

    ''' <summary>
    ''' The keys the help (frmTeclasAtalho) lists for this screen. F7 (list of tabs), D (details),
    ''' A (range of tabs) and H (history) have no routine in the program.
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer)
        Select Case KeyCode
            Case Keys.F1
                Dim frmTeclado As New frmTeclasAtalho(Me.Name)
                frmTeclado.ShowDialog()
            Case Keys.F2
                frmComandaAdicionarItem.ShowDialog()
            Case Keys.F4
                BaixarNaVenda()
            Case Keys.F6
                ' F6 empties the temporary tab table, then clears the number and rebuilds the
                ' grid, so the screen ends with no tabs loaded.
                frmFrenteDeCaixaNova.LimpaTabelaComandaTemp()
                txtCodigo.Text = ""
                AtualizaGrid()
            Case Keys.F10
                BloquearComanda()
            Case Keys.Escape
                ' A first Esc only clears a typed number; the form closes only when Esc comes with
                ' the box already empty.
                If txtCodigo.Text <> "" Then txtCodigo.Text = "" Else Me.Close()
            Case Keys.C
                AbrirTouchTerminalVenda()
            Case Keys.G
                ' The waiter's service charge of 10% is switched on and off.
                fUsarAcrecimoServGarcom = Not fUsarAcrecimoServGarcom
                ' The rate is set to 10 on every press, both when switching on and when switching
                ' off; only the flag changes between presses.
                fAcrescimo = 10
                ' fCalculando stays True while AtualizaTotal runs, and the Finally resets it even
                ' if AtualizaTotal throws, so the flag cannot be left stuck on True.
                fCalculando = True
                Try
                    AtualizaTotal()
                Finally
                    fCalculando = False
                End Try
            Case Keys.I
                MontaImpressaoItensConsumidos()
            Case Keys.R
                RemoverDescontoKGLivre()
                fCalculando = True
                Try
                    AtualizaTotal()
                Finally
                    fCalculando = False
                End Try
            Case Keys.T
                frmComandaTransferencia.ShowDialog()
            Case Keys.Z
                ' With every QuantidadeAPagar at zero, BaixarNaVenda adds none of these rows until
                ' quantities are typed again.
                For li As Integer = 0 To grd.RowCount - 1
                    grd.Rows(li).Cells("QuantidadeAPagar").Value = 0
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Enter on the tab's number loads it beside the tabs already on the screen (the number must
    ''' pass the EAN check when TerminalPDVComandaValidarEAN is 1).
    ''' </summary>
    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        ' Keys other than Enter, and text that is not numeric, leave silently without checking or
        ' loading anything.
        If e.KeyCode <> Keys.Enter Or Not IsNumeric(txtCodigo.Text) Then Exit Sub
        If Not frmComandaAdicionarItem.CalculateCheckSum(txtCodigo.Text, True) Then
            MsgBox("Comanda inválida!", MsgBoxStyle.Critical, "Mensagem")
            Exit Sub
        End If
        AtualizaTemp(CDbl(txtCodigo.Text), True)
        AtualizaGrid()
    End Sub

    ''' <summary>
    ''' F4: the rows to pay go into the sale as items at the tab's unit price; the gifts, the tab's
    ''' discount and the KG/Livre discount become the sale's discount and the service charge its
    ''' surcharge. The tab's records are settled by BaixarComanda when the sale is finished
    ''' (glAdicionandoItensComanda), from this grid, which the closed dialog keeps.
    ''' </summary>
    Private Sub BaixarNaVenda()
        ' The whole discount is summed once before the loop; for example, gifts 5 + tab discount 3
        ' + KG/Livre 2 give 10.
        Dim lDesconto As Decimal = fTotalBrinde + glComandaDesconto + pbValorDescontoKGLivre

        ' EndEdit commits a quantity still being typed in a cell; without it the loop would read
        ' the cell's previous value.
        grd.EndEdit()
        For li As Integer = 0 To grd.RowCount - 1
            If grd.Rows(li).Cells("QuantidadeAPagar").Value > 0 Then
                ' The sale screen reads quantity, product code and price from these globals and
                ' fields, so all three are set again for each row before AdicionarItem.
                glItemQuantidade = CStr(grd.Rows(li).Cells("QuantidadeAPagar").Value)
                frmFrenteDeCaixaNova.txtCodigo.Text = CStr(grd.Rows(li).Cells("Produto").Value)
                frmFrenteDeCaixaNova.pbPrecoAlterado = grd.Rows(li).Cells("ValorUnitario").Value
                ' An empty return ends the whole routine, leaving rows already added in the sale,
                ' skipping the discount and surcharge update and keeping this form open.
                If frmFrenteDeCaixaNova.AdicionarItem() = "" Then Exit Sub
                glAdicionandoItensComanda = True
            End If
        Next
        If Not glAdicionandoItensComanda Then
            MsgBox("Nenhum item para baixar!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        ' IFNULL makes a NULL column count as 0, because NULL plus a value is NULL in SQLite; for
        ' example, NULL ValorDesconto with lDesconto 10 becomes 10.
        Dim lControle As String = glTblMovimento("Controle").ToString
        ' The update runs on dbCupomLite's open connection inside its current transaction,
        ' together with the items just added.
        Using vpCmd As New System.Data.SQLite.SQLiteCommand("UPDATE Movimento SET ValorDesconto = IFNULL(ValorDesconto, 0) + @Desconto, ValorAcrescimo = IFNULL(ValorAcrescimo, 0) + @Acrescimo WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Desconto", CDbl(lDesconto))
            vpCmd.Parameters.AddWithValue("@Acrescimo", CDbl(fAcrescimoValor))
            vpCmd.Parameters.AddWithValue("@Controle", lControle)
            vpCmd.ExecuteNonQuery()
        End Using
        ' Spreading runs only after the totals are written, and only for a nonzero amount.
        If lDesconto > 0 Then RatearDesconto(lControle)
        If fAcrescimoValor > 0 Then RatearAcrescimo(lControle)
        ' MostraDados refreshes the sale screen with the new items and totals before this form
        ' closes.
        frmFrenteDeCaixaNova.MostraDados()
        Me.Close()
    End Sub

    Private Sub TxtCodigo_TextChanged(sender As Object, e As EventArgs) Handles txtCodigo.TextChanged
        ' Any edit of the number drops the client name and blocked marker shown for the previous
        ' tab.
        lblNomeCliente.Text = ""
        lblBloqueada.Visible = False
    End Sub

    Private Sub Grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting
    End Sub

    Private Sub Grd_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grd, e, False)
    End Sub

    Private Sub Grd_Scroll(sender As Object, e As ScrollEventArgs) Handles grd.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grd)
    End Sub

    Private Sub Grd_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        Select Case grd.Columns.Item(grd.CurrentCell.ColumnIndex).Name
            Case "QuantidadeAPagar", "ValorTotal", "Rateio"
                ' The DataGridView reuses one editing control across cells, so the handler is
                ' removed before being added; otherwise each edit would attach another copy and
                ' ValidKeyPress would run several times per key.
                RemoveHandler e.Control.KeyPress, AddressOf ValidKeyPress
                AddHandler e.Control.KeyPress, AddressOf ValidKeyPress
        End Select
    End Sub

    Private Sub ValidKeyPress(sender As Object, e As KeyPressEventArgs)
        Dim txt As System.Windows.Forms.TextBox = sender
        Dim coluna As Integer
        coluna = grd.CurrentCell.ColumnIndex
        ' Filtering applies only when the current column index is 6, 7 or 10; because the handler
        ' stays attached to the reused control, other columns must pass every key.
        If coluna = 6 OrElse coluna = 7 OrElse coluna = 10 Then
            Select Case e.KeyChar
                Case "0"c To "9"c
                Case ","c
                    ' Only one comma is allowed as decimal separator: after "12" a comma is
                    ' accepted, and after "12,5" a second comma is dropped. Digits and Backspace
                    ' always pass, and every other key, including "." and "-", is dropped.
                    If InStr(txt.Text, ",") <> 0 Then
                        e.Handled = True
                    End If
                Case vbBack
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub Grd_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
    End Sub

    ''' <summary>
    ''' Builds the insert column by column through a Recordset and returns the id that
    ''' ExecuteServiceID gives back for the new ComandaHistorico row.
    ''' </summary>
    Public Function GravarComandaHistorico(byComanda As Integer, byProduto As Integer, byQuantidade As Decimal, byValorUnitario As Decimal, byValorUnitarioOriginal As Decimal, byValorComplemento As Decimal, byEncerrada As Byte, byData As String, byControleMovimento As String, byMesa As Integer, byVendedor As Integer, byCliente As Long, byControleComanda As Double, byDataProducaoIni As String, byDataProducaoFim As String, byDataEntrega As String, byStatus As Integer, byStatusSeparando As Integer, byObservacao As String, byComboQuantidade As Decimal, byProdutoCombo As Double, byProdutoComboControle As Double, byControleGuid As Guid) As Double
        Dim rsInsert As New Recordset
        Dim rsItemObservacao As New Recordset

        GravarComandaHistorico = 0
        With rsInsert
            .Add("", Nothing, Recordset.TP.tpNumeric)
            .Add("Comanda", byComanda)
            .Add("Produto", byProduto)
            .Add("Quantidade", byQuantidade)
            .Add("ValorUnitario", byValorUnitario)
            .Add("Encerrada", byEncerrada)
            ' GETDATE() is sent with tpUseVar so the server's clock is written, while a given
            ' value is sent as a date.
            If IsDBNull(byData) Then
                .Add("Data", "GETDATE()", Recordset.TP.tpUseVar)
            Else
                .Add("Data", byData, Recordset.TP.tpDate)
            End If

            ' Each production or delivery date column is added only when its value is not DBNull,
            ' so otherwise the insert leaves that column out.
            If Not IsDBNull(byDataProducaoIni) Then .Add("DataProducaoIni", byDataProducaoIni, Recordset.TP.tpDate)
            If Not IsDBNull(byDataProducaoFim) Then .Add("DataProducaoFim", byDataProducaoFim, Recordset.TP.tpDate)
            If Not IsDBNull(byDataEntrega) Then .Add("DataEntrega", byDataEntrega, Recordset.TP.tpDate)

            .Add("ComboQuantidade", byComboQuantidade)
            .Add("ProdutoCombo", byProdutoCombo)
            .Add("ProdutoComboControle", byProdutoComboControle)
            .Add("ControleGuid", byControleGuid.ToString, Recordset.TP.tpText)

            ' The closing time always comes from the server's GETDATE() at insert time, not from a
            ' parameter.
            .Add("DataHoraFechamento", "GETDATE()", Recordset.TP.tpUseVar)
            .Add("ControleMovimentoGuid", byControleMovimento, Recordset.TP.tpText)

            .Add("Mesa", byMesa)
            .Add("Vendedor", byVendedor)
            .Add("Cliente", byCliente)
            .Add("Status", byStatus)
            .Add("Observacao", byObservacao, Recordset.TP.tpText)
            .Add("StatusSeparando", byStatusSeparando)
            .Add("ValorAdicional", byValorComplemento)
            .Add("ValorUnitarioOriginal", byValorUnitarioOriginal)

            PDV.glCommander.AtribuirDataOperador(rsInsert)

            .Add("Controle", "@Controle", Recordset.TP.tpUseVar) 'note que o VAR pode ser qualquer coisa, mas o ideal é que seja interpretável
            Dim guid As Guid = Guid.NewGuid
            ' Repeats the insert until a nonzero id comes back or the user cancels, passing the
            ' same guid on every attempt; the function returns that id, or zero when cancelled.
            Do
                GravarComandaHistorico = ExecuteServiceID("INSERT INTO ComandaHistorico " & .Insert, "GERAL", guid)
            Loop While GravarComandaHistorico = 0 AndAlso MsgBox("Falha ao gravar o item. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbRetry

            'Gravar as observações de item
            If (byControleComanda > 0) AndAlso GravarComandaHistorico <> 0 Then
                ' The item's observations are read by the tab item's own control number, and each
                ' row is then rewritten to point at the new history id.
                rsItemObservacao.OpenService("SELECT * FROM ComandaItemObservacao WHERE ControleComanda = " & byControleComanda, "ComandaItemObservacao")
                While Not rsItemObservacao.EOF
                    rsItemObservacao.Fields("ControleComanda") = GravarComandaHistorico
                    rsItemObservacao.EndAdd()

                    ' A fresh guid is used for each observation row, and that insert repeats until
                    ' a positive id comes back or a few attempts fail.
                    guid = Guid.NewGuid
                    rsItemObservacao.Add("Controle", "@Controle", Recordset.TP.tpUseVar) 'note que o VAR pode ser qualquer coisa, mas o ideal é que seja interpretável
                    Dim tentativasObs As Integer = 0
                    ' At most four inserts are tried for each observation: a first try plus three
                    ' retries when tentativasObs reaches 3. A row that still fails is skipped
                    ' without a message, and the loop goes on to the next one.
                    While ExecuteServiceID("INSERT INTO ComandaItemObservacao " & rsItemObservacao.Insert(True), "GERAL", guid) <= 0 AndAlso tentativasObs < 3
                        tentativasObs += 1
                    End While
                    rsItemObservacao.MoveNext()
                End While
            End If

        End With
    End Function

    Private Sub Grd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    Private Sub FrmComanda_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

    End Sub

    Private Sub FrmComanda_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Activated fires each time the form regains focus, so fLoaded limits this to the first
        ' activation. Clearing the global flag means the request to open the touch terminal is
        ' used only once.
        If Not fLoaded Then
            If PDV.glAbrirTouchTerminalVendaAposCupom Then AbrirTouchTerminalVenda()
            fLoaded = True
            PDV.glAbrirTouchTerminalVendaAposCupom = False
        End If

    End Sub

    ''' <summary>
    ''' Being an Async Sub, it cannot be awaited; the caller goes on as soon as EnviarMensagem first
    ''' yields.
    ''' </summary>
    Private Async Sub EnviarMensagemStatus(ByVal byComanda As Double)
        Dim entregaRetirada As New EnvioStatusPedido(byComanda, PDV.glCommander)
        Await entregaRetirada.EnviarMensagem()
    End Sub

End Class
