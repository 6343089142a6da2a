' Lets the operator attach change vouchers (ValeTroco rows) to the return note whose GUID is in
' pbGuidNotaRetorno, and list the ones already attached. Linking writes the note GUID and the
' current terminal, operator and value into the voucher row. Unlinking resets those columns, so
' the same voucher can be used again. Each add or remove goes through ExecuteService and then
' reloads the grid with AtualizaGrid. pbGuidNotaRetorno must be set before the form loads, because
' Load queries it straight away.
Imports CentralDranolix
Imports CentralDranolix.Net

Public Class frmValeTroco
    Private fFuncoesGrid As New Grid

    ''' <summary>
    ''' Return note GUID that the caller sets; every query, link and unlink in the form is filtered
    ''' or stamped with it.
    ''' </summary>
    Public pbGuidNotaRetorno As String

    Sub MontaGrid()
        ' Row text uses the form colour, which Load sets to glCaldaRioCor.
        grdGrid.RowsDefaultCellStyle.ForeColor = BackColor
        grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        grdGrid.AutoGenerateColumns = False
        grdGrid.AllowUserToAddRows = False
        grdGrid.AllowUserToDeleteRows = True
        grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGrid.RowHeadersVisible = False
        grdGrid.MultiSelect = False

        'LIMPANDO
        grdGrid.Columns.Clear()

        'COR DE SELECAO
        grdGrid.RowHeadersDefaultCellStyle.ForeColor = BackColor

        ' DataPropertyName values match the columns selected in AtualizaGrid, since
        ' AutoGenerateColumns is off.
        grdGrid.Columns.Add("Numero", "Nº")
        With grdGrid.Columns("Numero")
            .ReadOnly = True
            .DataPropertyName = "NumVale"
            .Width = 250
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grdGrid.Columns.Add("Valor", "Valor")
        With grdGrid.Columns("Valor")
            .ReadOnly = True
            .DataPropertyName = "Valor"
            .Width = 170
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' With this mask, 1234.5 shows as 1,234.50 using the current culture's separators, and
            ' 0 shows as 0.00.
            .DefaultCellStyle.Format = "###,###,##0.00"
        End With

    End Sub

    Sub AtualizaGrid()
        Dim tblVales As New Recordset
        Dim vSql = ""
        ' Single quotes are doubled so that a GUID containing a quote stays inside the SQL
        ' literal.
        vSql = "SELECT NumVale, Valor FROM ValeTroco WHERE GuidNotaRetorno = '" & Replace(pbGuidNotaRetorno, "'", "''") & "'"

        tblVales.OpenService(vSql, "ValeTroco", "GERAL", False, True, 0)
        ' The grid is bound to a view of a copied table, so removing a grid row never touches
        ' tblVales.
        grdGrid.DataSource = tblVales.DataTable.Copy.DefaultView

        ' Sets the global flag to true only when at least one voucher is linked to this note.
        glTemVale = (Not tblVales.EOF)
    End Sub

    Private Sub txtNumero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumero.KeyPress
        If e.KeyChar = vbCr Then
            Call AdicionaVale()
        End If
    End Sub

    ''' <summary>
    ''' Works as a toggle on the typed number. A free voucher is linked to this note, one already
    ''' linked to this note is unlinked, and one linked elsewhere is refused.
    ''' </summary>
    Sub AdicionaVale()
        Dim tblNotas As New Recordset
        Dim tblOperacional As New Recordset

        ' Val then CLng turns the text into a number: "00123" becomes 123, and empty or
        ' non-numeric text becomes 0, which usually finds no voucher.
        tblNotas.OpenService("SELECT ControleNotaRetorno, GuidNotaRetorno, Valor FROM ValeTroco WHERE NumVale = " & CLng(Val(txtNumero.Text)), "ValeTroco", "GERAL", True, True, 0)

        If Not tblNotas.EOF Then
            ' A voucher counts as free only when ControleNotaRetorno is 0 and no return note GUID
            ' is stored.
            If tblNotas.Fields("ControleNotaRetorno") = 0 And glCommander.ValNull(tblNotas.Fields("GuidNotaRetorno").ToString, "") = "" Then

                tblOperacional.Add("", Nothing, Recordset.TP.Inteiro)
                tblOperacional.Add("GuidNotaRetorno", pbGuidNotaRetorno, Recordset.TP.Texto)
                tblOperacional.Add("DataRetorno", Today, Recordset.TP.DataHora)
                tblOperacional.Add("CaixaRetorno", glCodigoTerminal, Recordset.TP.Inteiro)
                tblOperacional.Add("TerminalRetorno", glTblPDVTerminal("Codigo"), Recordset.TP.LongInteiro)
                tblOperacional.Add("FilialRetorno", glTblPDVTerminal("Filial"), Recordset.TP.Inteiro)
                tblOperacional.Add("OperadorRetorno", glCodigoOperador, Recordset.TP.Inteiro)
                tblOperacional.Add("ValorUtilizado", tblNotas.Fields("Valor"), Recordset.TP.tpDIN)

                glCommander.AtribuirDataOperador(tblOperacional)

                ' The GUID is created once, before the retry label, so every retry sends the same
                ' transaction id.
                Dim pbGuidTransacao As Guid = Guid.NewGuid

SalvarDados:
                ' Repeats the same update, while the operator agrees, until the service reports
                ' success, then resets the input and reloads the grid.
                If ExecuteService("UPDATE ValeTroco " & tblOperacional.Update(False) &
                           " WHERE NumVale = " & CLng(Val(txtNumero.Text)), "GERAL", pbGuidTransacao, False, True) = False Then
                    ' Answering No leaves the voucher unlinked and skips the grid reload.
                    If MsgBoxNovo("Não foi possível gravar o vale. Tentar novamente?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
                        txtNumero.SelecionaTexto()
                        Exit Sub
                    End If
                    GoTo SalvarDados
                End If

                ' Clearing the input means the next Enter starts from an empty number.
                txtNumero.Value = 0

                Call AtualizaGrid()
            Else
                ' Typing a voucher that is already on this note removes it, matching the grid's
                ' delete key.
                If tblNotas.Fields("GuidNotaRetorno").ToString = pbGuidNotaRetorno Then
                    ExcluirVale(txtNumero.Text, pbGuidNotaRetorno)
                    Call AtualizaGrid()
                Else
                    MsgBoxNovo("Vale já utilizado!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
                End If
            End If
        Else
            MsgBoxNovo("Vale não encontrado!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
        End If
        txtNumero.SelecionaTexto()
    End Sub

    Private Sub frmValeTroco_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Only these four keys are forwarded; ProcessaEvento handles each one.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F1 Or e.KeyCode = Keys.F3 Or e.KeyCode = Keys.F4 Then
            Call ProcessaEvento(CInt(e.KeyCode))
        End If
    End Sub

    Private Sub frmValeTroco_Load(sender As Object, e As EventArgs) Handles Me.Load
        BackColor = glCaldaRioCor
        cmdConfirmar.BackColor = glCaldaRioCor
        cmdConfirmar.BackColorDisabled = glCaldaRioCor
        cmdConfirmar.BackColorDown = glCaldaRioCor
        cmdConfirmar.BackColorFocus = glCaldaRioCor
        cmdConfirmar.BackColorOver = glCaldaRioCor
        cmdConfirmar.BorderColor = glCaldaRioCor
        ' Focus changes later call InverteCorBotao once on gain and once on loss, so this first
        ' call sets the state those pairs flip from.
        InverteCorBotao(cmdConfirmar)

        cmdCancelar.BackColor = glCaldaRioCor
        cmdCancelar.BackColorDisabled = glCaldaRioCor
        cmdCancelar.BackColorDown = glCaldaRioCor
        cmdCancelar.BackColorFocus = glCaldaRioCor
        cmdCancelar.BackColorOver = glCaldaRioCor
        cmdCancelar.BorderColor = glCaldaRioCor
        InverteCorBotao(cmdCancelar)

        txtNumero.Value = 0
        Call MontaGrid()
        Call AtualizaGrid()

        ' The numeric keypad opens as soon as the form loads, and a number entered there is added
        ' at once.
        Call SolicitarVale()
    End Sub

    Private Sub grdGrid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles grdGrid.UserDeletingRow
        ' Cell 0 is the Numero column. The row still leaves the view because e.Cancel is never
        ' set.
        If grdGrid.SelectedRows(0).Cells.Item(0).Value.ToString <> "" Then
            Call ExcluirVale(grdGrid.SelectedRows(0).Cells.Item(0).Value.ToString, pbGuidNotaRetorno)
        End If
    End Sub

    ''' <summary>
    ''' With byNumVale 0 or less, every voucher on the note is unlinked; a positive number unlinks
    ''' only that voucher.
    ''' </summary>
    Sub ExcluirVale(ByVal byNumVale As Long, ByVal byGuidNotaRetorno As String)
        Dim tblOperacional As New Recordset

        ' An empty note GUID returns early, so the WHERE clause can never match vouchers that have
        ' no note.
        If byGuidNotaRetorno = "" Then
            Exit Sub
        End If

        tblOperacional.Add("", Nothing, Recordset.TP.Inteiro)
        tblOperacional.Add("GuidNotaRetorno", DBNull.Value, Recordset.TP.Texto)
        tblOperacional.Add("DataRetorno", "NULL", Recordset.TP.LongInteiro)
        tblOperacional.Add("CaixaRetorno", 0, Recordset.TP.Inteiro)
        tblOperacional.Add("TerminalRetorno", 0, Recordset.TP.LongInteiro)
        tblOperacional.Add("FilialRetorno", 0, Recordset.TP.Inteiro)
        tblOperacional.Add("OperadorRetorno", 0, Recordset.TP.Inteiro)
        tblOperacional.Add("ValorUtilizado", 0, Recordset.TP.Inteiro)

        glCommander.AtribuirDataOperador(tblOperacional)

        Dim pbGuidTransacao As Guid = Guid.NewGuid
        Dim vSql As String

' The SQL is rebuilt on every retry, and the same transaction GUID is reused each time.
SalvarDados:
        vSql = "UPDATE ValeTroco " & tblOperacional.Update(False)
        vSql &= " WHERE GuidNotaRetorno = '" & Replace(byGuidNotaRetorno, "'", "''") & "'"

        If byNumVale > 0 Then
            vSql &= " AND NumVale = " & byNumVale
        End If

        ' If the operator declines the retry, the method returns silently and the caller still
        ' reloads the grid.
        If ExecuteService(vSql, "GERAL", pbGuidTransacao, False, True) = False Then
            If MsgBoxNovo("Não foi possível gravar o vale. Tentar novamente?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.Yes Then GoTo SalvarDados
        End If

    End Sub

    Private Sub grdGrid_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdGrid.RowPostPaint
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grdGrid, e, False)
    End Sub

    Private Sub grdGrid_Scroll(sender As Object, e As ScrollEventArgs) Handles grdGrid.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grdGrid)
    End Sub

    Private Sub grdGrid_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdGrid.CellFormatting
        fFuncoesGrid.GridBordaSelecao_CellFormatting(e)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Call Fechar()
    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        ' Guards against a click reaching the button after the form has been hidden or disposed.
        If Not Me.Visible Then Exit Sub

        Call ProcessaEvento(Keys.F3)
    End Sub

    Sub Fechar()
        ' Confirmation is only needed when vouchers are listed; with an empty grid the form closes
        ' straight away.
        If grdGrid.Rows.Count > 0 Then
            If MsgBoxNovo("Deseja excluir os vales informados?", "ATENÇÃO", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
                txtNumero.Focus()
                Exit Sub
            End If
        End If

        ' Cancelling releases every voucher linked to this note, so none stays tied to a return
        ' that was not completed.
        Call ExcluirVale(0, pbGuidNotaRetorno)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
        Exit Sub
    End Sub

    Sub Confirmar()
        ' The setting is read from the local SQLite store. When it equals 1, confirming requires
        ' at least one voucher in the grid; otherwise an empty list is accepted.
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVobrigatorionumvaletroco", dbGeralLite), "**") = 1 Then
            If grdGrid.Rows.Count = 0 Then
                MsgBoxNovo("Nenhum vale informado!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                txtNumero.Focus()
                Exit Sub
            End If
        End If

        ' OK keeps the linked vouchers in the database, unlike Fechar, which unlinks them all.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Dispose()
        Exit Sub
    End Sub

    Private Sub cmdConfirmar_GotFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.GotFocus
        InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdConfirmar_LostFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.LostFocus
        InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Sub ProcessaEvento(ByVal KeyCode As Integer)
        If KeyCode = Keys.F1 Then
            Dim frmTeclado As New frmTeclasAtalho(Me.Name)
            frmTeclado.ShowDialog()
        End If

        If KeyCode = Keys.F3 Then
            Call Confirmar()
        End If

        If KeyCode = Keys.Escape Then
            Call Fechar()
        End If

        If KeyCode = Keys.F4 Then
            ' After the list closes, a selected voucher goes through the same toggle as a typed
            ' number.
            Dim frmLista As New frmValeTrocoLista
            frmLista.ShowDialog()

            If frmLista.pbValeSelecionado <> "" Then
                txtNumero.Text = frmLista.pbValeSelecionado
                Call AdicionaVale()
            End If
        End If
    End Sub

    Private Sub frmValeTroco_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        Me.Dispose()
    End Sub

    Private Sub txtNumero_Click(sender As Object, e As EventArgs) Handles txtNumero.Click
        Call SolicitarVale()
    End Sub

    Sub SolicitarVale()
        AbrirTecladoNumerico(False, "Digite o nº do vale", txtNumero)

        ' Only a non-empty, non-zero entry triggers AdicionaVale, so closing the keypad without
        ' typing does nothing.
        If txtNumero.Text <> "" And txtNumero.Text <> "0" Then
            Call AdicionaVale()
        End If
    End Sub
End Class
