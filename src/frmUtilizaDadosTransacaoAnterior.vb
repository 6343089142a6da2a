''' <summary>
''' Lets the operator pick a previous TEF transaction from the local SQLite database, in one of two
''' modes chosen by pbGerarCupomCFOP5949 before the form is shown. In link mode, Load reads the
''' payment row whose key is pbMovimentoCondicaoPgtoControle and AtualizaGrid lists uncancelled
''' transactions with the same value; confirming writes that key into the chosen transaction's
''' ControleOrigem. In coupon mode the list holds uncancelled transactions whose ControleOrigem is
''' one of two fixed markers, and confirming passes the chosen Controle to
''' PDV.GerarCupomTEFTransacao. Load must run MontaGrid before AtualizaGrid, and the caller reads
''' the outcome from DialogResult, Yes after an action and No on cancel.
''' </summary>
Public Class frmUtilizaDadosTransacaoAnterior

    ''' <summary>
    ''' Mode switch read by Load, MontaGrid, AtualizaGrid and Confirma, so it has to be set before
    ''' the form loads; changing it afterwards leaves the columns and query out of step.
    ''' </summary>
    Public pbGerarCupomCFOP5949 As Boolean = False

    ''' <summary>
    ''' Key of the payment row being linked; used only in link mode, both to load the value that
    ''' filters the list and as the ControleOrigem written by Confirma.
    ''' </summary>
    Public pbMovimentoCondicaoPgtoControle As String
    ''' <summary>
    ''' Opened in Load only in link mode; AtualizaGrid reads its Valor in that mode, and coupon mode
    ''' never reads it.
    ''' </summary>
    Dim fTblMovimentoCondicaoPgto As New SQLiteData.RecordsetSQLite

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        ' No tells the caller that nothing was linked or generated.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub cmdConfirmar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirmar.Click
        Confirma()
    End Sub

    Private Sub grdGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles grdGrid.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Confirma()
            ' The key is marked handled after Confirma so it is not processed any further.
            e.Handled = True
        Else
        End If
    End Sub

    Private Sub grdGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdGrid.MouseDoubleClick
        Confirma()
    End Sub

    ''' <summary>
    ''' Acts on the first selected row, which with MultiSelect off and FullRowSelect on is the
    ''' single highlighted row; an empty Controle does nothing and leaves the dialog open.
    ''' </summary>
    Sub Confirma()
        If grdGrid.RowCount > 0 Then
            If grdGrid.SelectedRows(0).Cells("Controle").Value.ToString <> "" Then

                'Se não permite usuario sem reenviar dados, pede senha
                If PDV.glOperadoresQuePodemVincularTransacaoAnterior <> "" Then
                    If Log.LogPedirSenha("CALDARIO VINCULAR OPERAÇÃO ANTERIOR TEF", "Vincular operação anterior do TEF", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") = False Then
                        Exit Sub
                    End If
                End If

                ' Used only in link mode, as a builder of column and value pairs for the UPDATE
                ' statement.
                Dim tblTEFTransacao As New CentralCompumate.Net.Recordset

                If Me.pbGerarCupomCFOP5949 = True Then
                    PDV.GerarCupomTEFTransacao(grdGrid.SelectedRows(0).Cells("Controle").Value.ToString)

                Else
                    tblTEFTransacao.Clear()

                    ' Update(False) turns these three fields into the SET part of the statement,
                    ' and the selected Controle goes into the WHERE with apostrophes doubled so a
                    ' quote cannot end the literal early.
                    tblTEFTransacao.Add("ControleOrigem", Me.pbMovimentoCondicaoPgtoControle, CentralCompumate.Net.Recordset.TP.Texto)
                    ' Date and time are joined as text in the current culture's format and typed
                    ' as a date for the builder.
                    tblTEFTransacao.Add("DataAlt", CStr(Today) & " " & CStr(TimeOfDay), CentralCompumate.Net.Recordset.TP.Data)
                    tblTEFTransacao.Add("OperadorAlt", PDV.glCodigoOperador, CentralCompumate.Net.Recordset.TP.Numero)

                    SQLiteFunctions.dbCupomLite.Execute("UPDATE TEFTransacao " + tblTEFTransacao.Update(False) + " WHERE Controle = '" + Replace(grdGrid.SelectedRows(0).Cells("Controle").Value.ToString, "'", "''") + "'")
                End If

                ' Yes is returned in both modes once the action has run.
                Me.DialogResult = Windows.Forms.DialogResult.Yes
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmTEFRecebimentoValor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focusing the grid lets Enter and the arrow keys act on the list at once.
        grdGrid.Focus()
    End Sub

    Private Sub frmUtilizaDadosTransacaoAnterior_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F3 does the same as Confirmar and Escape the same as Cancelar.
        If e.KeyCode = Windows.Forms.Keys.F3 Then
            Confirma()
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub

    Private Sub frmUtilizaDadosTransacaoAnterior_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.BackColor = PDV.glCaldaRioCor
        Me.lblTitulo.BackColor = PDV.glCaldaRioCor
        Me.lblMensagem.ForeColor = PDV.glCaldaRioCor
        Me.lblCondicaoPgto.ForeColor = PDV.glCaldaRioCorItens

        ' Each button is coloured, then inverted once; GotFocus and LostFocus below invert again,
        ' so the colours swap each time focus enters or leaves.
        PDV.SetaCorBotao(Me.cmdConfirmar)
        PDV.InverteCorBotao(Me.cmdConfirmar)
        PDV.SetaCorBotao(Me.cmdCancelar)
        PDV.InverteCorBotao(Me.cmdCancelar)

        If Me.pbGerarCupomCFOP5949 = True Then
            Me.lblTitulo.Text = "Selecione a transação a ser gerado o cupom"
        Else
            Me.lblTitulo.Text = "Selecione a transação a ser vinculada"
        End If

        ' Only link mode shows a payment description; coupon mode blanks the label.
        If pbGerarCupomCFOP5949 = True Then
            Me.lblCondicaoPgto.Text = ""
        Else
            Dim sSelectTransacoes As String
            sSelectTransacoes = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor, CondicoesPgto.Nome"
            sSelectTransacoes = sSelectTransacoes + " FROM MovimentoCondicaoPgto "
            ' The name comes from CondicoesPgto in the database attached as PDV.
            sSelectTransacoes = sSelectTransacoes + " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
            ' Filters on the one payment key, with apostrophes doubled.
            sSelectTransacoes = sSelectTransacoes + " WHERE MovimentoCondicaoPgto.Controle = '" & Replace(Me.pbMovimentoCondicaoPgtoControle, "'", "''") & "'"
            sSelectTransacoes = sSelectTransacoes + " LIMIT 50"
            Me.fTblMovimentoCondicaoPgto.Open(sSelectTransacoes, SQLiteFunctions.dbCupomLite)

            ' Reads the current row; for example a value of 1234.5 becomes the name, " R$ ", then
            ' 1234.5 with two decimals and grouping, such as "1,234.50" or "1.234,50" depending on
            ' the culture's separators.
            Me.lblCondicaoPgto.Text = Me.fTblMovimentoCondicaoPgto("Nome") & " R$ " & Format(CDec(Me.fTblMovimentoCondicaoPgto("Valor")), "###,##0.00")
        End If

        ' Columns must exist before AtualizaGrid binds data, since with AutoGenerateColumns off
        ' only the columns built here are shown, filled by DataPropertyName.
        MontaGrid()
        AtualizaGrid()

    End Sub

    Private Sub frmUtilizaDadosTransacaoAnterior_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form once closed, so the instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub cmdConfirmar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfirmar.GotFocus
        PDV.InverteCorBotao(Me.cmdConfirmar)
    End Sub

    Private Sub cmdConfirmar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfirmar.LostFocus
        PDV.InverteCorBotao(Me.cmdConfirmar)
    End Sub

    Private Sub cmdCancelar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    ''' <summary>
    ''' Builds the columns by hand; row text takes the form's background colour over a white
    ''' background.
    ''' </summary>
    Private Sub MontaGrid()
        Me.grdGrid.RowsDefaultCellStyle.ForeColor = Me.BackColor
        Me.grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        Me.grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        Me.grdGrid.AutoGenerateColumns = False
        Me.grdGrid.AllowUserToAddRows = False
        Me.grdGrid.AllowUserToDeleteRows = True
        Me.grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        Me.grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdGrid.RowHeadersVisible = False
        Me.grdGrid.MultiSelect = False

        ' Clearing first keeps a second call from adding duplicate columns.
        Me.grdGrid.Columns.Clear()

        Me.grdGrid.RowHeadersDefaultCellStyle.ForeColor = Me.BackColor

        'Controle
        Me.grdGrid.Columns.Add("Controle", "Controle")
        ' Hidden, but still bound and read by name in Confirma.
        With Me.grdGrid.Columns("Controle")
            .ReadOnly = True
            .DataPropertyName = "Controle"
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        'DataHoraTransacao
        Me.grdGrid.Columns.Add("DataHoraTransacao", "Data\Hora")
        With Me.grdGrid.Columns("DataHoraTransacao")
            .ReadOnly = True
            .DataPropertyName = "DataHoraTransacao"
            .Width = 200
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        'NomeModalidade
        Me.grdGrid.Columns.Add("NomeModalidade", "Modalidade")
        With Me.grdGrid.Columns("NomeModalidade")
            .ReadOnly = True
            .DataPropertyName = "NomeModalidade"
            .Width = 258
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        'NSU
        Me.grdGrid.Columns.Add("NSU", "NSU")
        With Me.grdGrid.Columns("NSU")
            .ReadOnly = True
            .DataPropertyName = "NSU"
            .Width = 200
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        'NSUAutorizador
        Me.grdGrid.Columns.Add("NSUAutorizador", "Autorização")
        With Me.grdGrid.Columns("NSUAutorizador")
            .ReadOnly = True
            .DataPropertyName = "NSUAutorizador"
            .Width = 200
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        ' Nota is shown only in link mode, whose query selects Movimento.Nota; Valor only in
        ' coupon mode, whose query selects TEFTransacao.Valor.
        If Me.pbGerarCupomCFOP5949 = False Then
            'Nota
            Me.grdGrid.Columns.Add("Nota", "Nota")
            With Me.grdGrid.Columns("Nota")
                .ReadOnly = True
                .DataPropertyName = "Nota"
                .Width = 110
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With
        Else
            'Valor
            Me.grdGrid.Columns.Add("Valor", "Valor")
            With Me.grdGrid.Columns("Valor")
                .ReadOnly = True
                .DataPropertyName = "Valor"
                .Width = 120
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' For example 1234567.8 shows as 1,234,567.80 with the culture's separators.
                .DefaultCellStyle.Format = "###,###,##0.00"
            End With

        End If

    End Sub

    ''' <summary>
    ''' Loads up to 50 transactions, newest first, that carry no cancellation data, and binds them
    ''' to the grid.
    ''' </summary>
    Private Sub AtualizaGrid()

        Dim tblTEFTransacao As New SQLiteData.RecordsetSQLite

        Dim sSelectTransacoes As String = ""

        If Me.pbGerarCupomCFOP5949 = True Then
            sSelectTransacoes = "SELECT TEFTransacao.Controle, TEFTransacao.DataHoraTransacao, TEFTransacao.NomeModalidade, TEFTransacao.NSU, TEFTransacao.NSUAutorizador, TEFTransacao.Valor"
            sSelectTransacoes = sSelectTransacoes + " FROM TEFTransacao"
            ' A row counts as uncancelled when NSUCancelamento is null or 0,
            ' NSUAutorizadorCancelamento is null, empty or '0', and NumeroControleCancelamento is
            ' null or empty.
            sSelectTransacoes = sSelectTransacoes + " WHERE IFNULL(TEFTransacao.NSUCancelamento,0) = 0"
            sSelectTransacoes = sSelectTransacoes + " AND (IFNULL(TEFTransacao.NSUAutorizadorCancelamento,'') = '' OR IFNULL(TEFTransacao.NSUAutorizadorCancelamento,'') = '0' )"
            sSelectTransacoes = sSelectTransacoes + " AND IFNULL(TEFTransacao.NumeroControleCancelamento,'') = ''"
            sSelectTransacoes = sSelectTransacoes + " AND (TEFTransacao.ControleOrigem = '999999999' OR TEFTransacao.ControleOrigem = '999999998')" 'Dinheiro ou CheckPad -CALDARIO gerado
            sSelectTransacoes = sSelectTransacoes + " ORDER BY TEFTransacao.DataHoraTransacao DESC"
            sSelectTransacoes = sSelectTransacoes + " LIMIT 50"
        Else
            sSelectTransacoes = "SELECT TEFTransacao.Controle, TEFTransacao.DataHoraTransacao, TEFTransacao.NomeModalidade, Movimento.Nota, TEFTransacao.NSU, TEFTransacao.NSUAutorizador"
            sSelectTransacoes = sSelectTransacoes + " FROM TEFTransacao"
            ' LEFT JOINs keep transactions with no matching payment or movement; their Nota is
            ' then empty.
            sSelectTransacoes = sSelectTransacoes + " LEFT JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem"
            sSelectTransacoes = sSelectTransacoes + " LEFT JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
            sSelectTransacoes = sSelectTransacoes + " WHERE IFNULL(TEFTransacao.NSUCancelamento,0) = 0"
            sSelectTransacoes = sSelectTransacoes + " AND (IFNULL(TEFTransacao.NSUAutorizadorCancelamento,'') = '' OR IFNULL(TEFTransacao.NSUAutorizadorCancelamento,'') = '0' )"
            sSelectTransacoes = sSelectTransacoes + " AND IFNULL(TEFTransacao.NumeroControleCancelamento,'') = ''"
            ' Str always writes a period as decimal mark and a leading space for non-negative
            ' numbers, so 12.5 becomes " 12.5", a valid SQL literal; only transactions of exactly
            ' this value are listed.
            sSelectTransacoes = sSelectTransacoes + " AND TEFTransacao.Valor = " & Str(Me.fTblMovimentoCondicaoPgto("Valor"))
            sSelectTransacoes = sSelectTransacoes + " ORDER BY TEFTransacao.DataHoraTransacao DESC"
            sSelectTransacoes = sSelectTransacoes + " LIMIT 50"
        End If

        tblTEFTransacao.Open(sSelectTransacoes, SQLiteFunctions.dbCupomLite)

        ' The grid is bound to a view over a copy of the loaded table, not to the recordset's own
        ' table.
        Me.grdGrid.DataSource = tblTEFTransacao.DataTable.Copy.DefaultView

    End Sub

End Class
