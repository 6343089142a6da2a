Imports CentralCompumate.Net

Public Class frmAbastecimento

    ''' <summary>
    ''' Shared grid helper. It receives the CellFormatting, RowPostPaint and Scroll events of grd so
    ''' it can draw its selection border.
    ''' </summary>
    Private fFuncoesGrid As New Grid
    Private fLoaded As Boolean
    ''' <summary>
    ''' Comma-separated Controle values of the rows the current action works on, such as "12,15".
    ''' Afericao, ExcluirAbastecimento and SelecionarAbastecimento each rebuild it from empty.
    ''' BaixarAbastecimento reads only its last entry, so the order in which rows are appended
    ''' matters.
    ''' </summary>
    Public pbControleAbast As String
    ''' <summary>
    ''' Controle of the grid's current row, kept by grd_SelectionChanged. AtualizaGrid uses it to
    ''' find the same row again after a reload. SelecionarAbastecimento falls back to it when no
    ''' checkbox is marked.
    ''' </summary>
    Private fControle As Double
    ''' <summary>
    ''' Sum of TotalPagar over the marked rows, recomputed by grd_CellValueChanged and by F6.
    ''' </summary>
    Private fTotalSelecionado As Double

    ''' <summary>
    ''' The columns must be built before the first load, because AtualizaGrid and the key handlers
    ''' look cells up by column name. The timer starts only after the grid has data.
    ''' </summary>
    Private Sub frmAbastecimento_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = PDV.glCaldaRioCor
        lblTotalSelecionado.ForeColor = PDV.glCaldaRioCor
        pnCabecalho.Controls.Clear()
        pnCabecalho.Controls.Add(New layCabeçalho(False))
        Call MontaGrid()
        Call AtualizaGrid()
        Timer1.Start()
        grd.Focus()
    End Sub

    Private Sub frmAbastecimento_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Call ProcessaEvento(e.KeyCode, e)
    End Sub

    ''' <summary>
    ''' Each key is tested in its own If, so one call runs at most one action. The e argument is
    ''' never read, which is why grd_MouseDoubleClick can pass Nothing.
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer, e As System.Windows.Forms.KeyEventArgs)
        If KeyCode = Keys.F1 Then
            Dim Tecla As New frmTeclasAtalho(Me.Name)
            Tecla.ShowDialog()
        End If

        If KeyCode = Keys.F2 Then
            frmAbastecimentoManual.ShowDialog()
        End If

        If KeyCode = Keys.F4 Then
            Call SelecionarAbastecimento()
        End If

        If KeyCode = Keys.F5 Then
            Call AtualizaGrid()
        End If

        ' Marks every row and totals every row's TotalPagar, so the label matches the marks. For
        ' example, rows of 50.00 and 30.00 show "Total: R$ 80,00" or similar, depending on the
        ' culture's separators.
        If KeyCode = Keys.F6 Then
            Dim i As Double
            grd.EndEdit()
            For lIndex As Integer = 0 To grd.RowCount - 1
                grd.Rows(lIndex).Cells("Selecao").Value = True
                i += grd.Rows(lIndex).Cells("TotalPagar").Value
            Next
            lblTotalSelecionado.Text = "Total: R$ " + Format(i, "###,###,##0.00")
            fTotalSelecionado = i

        End If

        ' Clears every mark and writes a zero total straight into the label.
        ' SelecionarAbastecimento later reads this label back as its total.
        If KeyCode = Keys.F7 Then
            Dim i As Double
            grd.EndEdit()
            For lIndex As Integer = 0 To grd.RowCount - 1
                grd.Rows(lIndex).Cells("Selecao").Value = False
            Next
            lblTotalSelecionado.Text = "Total: R$ 0,00"
        End If

        ' Passes the current row's product code and name to the colour dialog. That dialog's
        ' choice is what fills the Cor column on the next reload.
        If KeyCode = Keys.F8 AndAlso grd.CurrentCell IsNot Nothing Then
            frmAbastecimentoSelecionaCor.pbCodProduto = CStr(grd.Rows(grd.CurrentCell.RowIndex).Cells("CodProduto").Value)
            frmAbastecimentoSelecionaCor.pbNomeProduto = CStr(grd.Rows(grd.CurrentCell.RowIndex).Cells("NomeProduto").Value)
            frmAbastecimentoSelecionaCor.ShowDialog()
        End If

        If KeyCode = Keys.A Then
            Call Afericao()
        End If

        If KeyCode = Keys.Delete Then
            Call ExcluirAbastecimento()
        End If

        If KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Toggles the mark of the current row. Because grd_CurrentCellDirtyStateChanged commits at
        ' once, grd_CellValueChanged runs and refreshes the total.
        If KeyCode = Keys.Space Then  'Space
            If grd.Rows.Count > 0 Then grd.Rows(grd.CurrentCell.RowIndex).Cells("Selecao").Value = Not grd.Rows(grd.CurrentCell.RowIndex).Cells("Selecao").Value
        End If
    End Sub

    ''' <summary>
    ''' Registers the marked pump rows as a meter check. For each matching movement row it adds the
    ''' volume to today's LMCMovimento entry for that fuel and nozzle, or inserts a new entry. It
    ''' then stamps the pump rows with status "AF" and a fresh GUID, which removes them from the
    ''' grid's query.
    ''' </summary>
    Private Sub Afericao()
        Dim Movimento, rs1, rs As New Recordset
        Dim lQuery As String
        Dim lAutoIdGuid As String
        Dim lAutoId As Integer
        Dim lFoiGerado As Boolean

        pbControleAbast = ""

        grd.EndEdit()

        ' EndEdit just before this makes sure a checkbox still being edited counts as marked.
        For lIndex As Integer = 0 To grd.RowCount - 1
            If grd.Rows(lIndex).Cells("Selecao").Value = True Then
                If pbControleAbast <> "" Then
                    pbControleAbast = pbControleAbast & "," & grd.Rows(lIndex).Cells("Controle").Value
                Else
                    pbControleAbast = CStr(grd.Rows(lIndex).Cells("Controle").Value)
                End If
            End If
        Next

        If pbControleAbast <> "" Then
            If MsgBoxNovo("Deseja gerar Aferição do Abastecimento selecionado? ", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Nothing is written unless the user confirms and the password prompt succeeds.
            If Not LogPedirSenha("CANCELAR ITEM", "Senha para Cancelamento do Item", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub

            ' This flag turns true only when a new LMCMovimento row is inserted. If every row only
            ' updated an existing entry, or the query returned nothing, the stored procedure at
            ' the end runs instead.
            lFoiGerado = False
            'Verificar se existe movimento para validar se teve aferição
            lQuery = "select distinct LMCCombustivel.codigo as Combustivel, MovimentoCombustivel.Bico, MovimentoCombustivel.Volume , MovimentoCombustivel.TotalPagar, MovimentoCombustivel.Abastecimento, LMCBico.Tanque, LMCBomba.Codigo as Bomba "
            lQuery = lQuery + " from MovimentoCombustivel "
            lQuery = lQuery + " inner join LMC0001..LMCCombustivel AS LMCCombustivel on LMCCombustivel.CodProduto = MovimentoCombustivel.CodProduto"
            lQuery = lQuery + " inner join LMC0001..LMCBico As LMCBico on LMCBico.Bico = MovimentoCombustivel.Bico"
            lQuery = lQuery + " inner join lmc0001..LMCBomba As LMCBomba on LMCBico.Tanque = LMCBomba.Tanque"
            lQuery = lQuery + " where MovimentoCombustivel.Controle in ( " + pbControleAbast + ")"
            Movimento.OpenService(lQuery, "MovimentoCombustivel", "GERAL", False, True, 0)
            If Not Movimento.EOF Then
                Do Until Movimento.EOF
                    ' Looks up today's entry, with the date formatted yyyy/MM/dd, for the same
                    ' fuel code and nozzle as this movement row.
                    lQuery = "select Controle, Afericoes from LMC0001..LMCMovimento where Data = '" & System.DateTime.Now.ToString("yyyy/MM/dd") & "' and Combustivel = " & Movimento.Fields("Combustivel") & " and bico = " & Movimento.Fields("Bico")
                    rs1.OpenService(lQuery, "LMCMovimento", "LMC0001", False, True, 0)
                    If Not rs1.EOF Then
                        rs.Add("", Nothing, Recordset.TP.Padrao)
                        ' Adds this pump volume to the check volume already recorded. For example,
                        ' 20 already recorded plus 5.5 gives 25.5.
                        rs.Add("Afericoes", rs1.Fields("Afericoes") + Movimento.Fields("Volume"), Recordset.TP.Padrao)
                        glCommander.AtribuirDataOperador(rs)
                        ExecuteService("UPDATE LMC0001..LMCMovimento " & rs.Update(False) & " WHERE Controle = " & rs1.Fields("Controle"), "GERAL", System.Guid.NewGuid(), False, True)
                    Else
                        Dim rs2 As New Recordset
                        'Criar
                        lQuery = "select max(controle) as Controle from LMC0001..LMCMovimento"
                        rs2.OpenService(lQuery, "LMCMovimento", "GERAL", False, True, 0)
                        If Not rs2.EOF Then
                            lAutoId = rs2.Fields("Controle") + 1
                            rs.Add("", Nothing, Recordset.TP.Padrao)
                            rs.Add("Controle", lAutoId, Recordset.TP.SemAspas)
                            rs.Add("Combustivel", Movimento.Fields("Combustivel"), Recordset.TP.SemAspas)
                            rs.Add("Tanque", Movimento.Fields("Tanque"), Recordset.TP.SemAspas)
                            rs.Add("Bico", Movimento.Fields("Bico"), Recordset.TP.Texto)
                            rs.Add("Data", System.DateTime.Now.ToString("yyyy/MM/dd"), Recordset.TP.DateTime)
                            rs.Add("Afericoes", Movimento.Fields("Volume"), Recordset.TP.Padrao)
                            rs.Add("Tipo", 50, Recordset.TP.SemAspas)
                            rs.Add("Obs", "AfericaoCaldaRio", Recordset.TP.Texto)
                            glCommander.AtribuirDataOperador(rs)
                            ExecuteService("Insert Into LMC0001..LMCMovimento " & rs.Insert(False), "GERAL", System.Guid.NewGuid(), False, True)
                            lFoiGerado = True
                        End If
                    End If

                    Movimento.MoveNext()
                Loop
            End If

            'Cria Bloco de Movimento de Abastecimento
            ' The loop above left Movimento at its end; the text takes the first pump row.
            Movimento.MoveFirst()
            lAutoIdGuid = Convert.ToString(System.Guid.NewGuid())

            rs.Add("", Nothing, Recordset.TP.Padrao)
            rs.Add("Status", "AF", Recordset.TP.Texto)
            rs.Add("Volume", 0, Recordset.TP.Padrao)
            rs.Add("TotalPagar", 0, Recordset.TP.Padrao)
            ' The original volume and total are kept only as text in Abastecimento, because Volume
            ' and TotalPagar are zeroed above.
            rs.Add("Abastecimento", "Volume: " & Convert.ToString(Movimento.Fields("Volume")) & " TotalPagar: " & Convert.ToString(Movimento.Fields("TotalPagar")), Recordset.TP.Texto)
            rs.Add("ControleMovimentoGuid", lAutoIdGuid, Recordset.TP.Texto)

            glCommander.AtribuirDataOperador(rs)
            ' Setting ControleMovimentoGuid is what takes these rows out of AtualizaGrid's
            ' "ControleMovimentoGuid IS NULL" filter.
            ExecuteService("UPDATE MovimentoCombustivel " & rs.Update(False) & " WHERE Controle in ( " & pbControleAbast & ")", "GERAL", System.Guid.NewGuid(), False, True)

            If Not lFoiGerado Then
                'Movimentação de aferição
                ExecuteService("exec GERAL..LMCCriaMovimento '" & System.DateTime.Now.ToString("yyyy/MM/dd") & "'", "GERAL", System.Guid.NewGuid(), False, True)
            End If
            Call AtualizaGrid()
        Else
            MsgBox("Nenhum abastecimento selecionado!", MsgBoxStyle.Critical, "Mensagem")
        End If
    End Sub


    ''' <summary>
    ''' Collects the marked rows the same way Afericao does. After confirmation and the password
    ''' prompt, it hands a "WHERE Controle IN (...)" clause to the Exclusao procedure, then reloads
    ''' the grid.
    ''' </summary>
    Private Sub ExcluirAbastecimento()
        pbControleAbast = ""

        grd.EndEdit()

        For lIndex As Integer = 0 To grd.RowCount - 1
            If grd.Rows(lIndex).Cells("Selecao").Value = True Then
                If pbControleAbast <> "" Then
                    pbControleAbast = pbControleAbast + "," & grd.Rows(lIndex).Cells("Controle").Value
                Else
                    pbControleAbast = grd.Rows(lIndex).Cells("Controle").Value
                End If
            End If
        Next

        If pbControleAbast <> "" Then
            If MsgBoxNovo("Deseja excluir o(s) Abastecimento(s) selecionados? ", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            If Not LogPedirSenha("CANCELAR ITEM", "Senha para Cancelamento do Item", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub

            ExecuteService("EXEC Exclusao 'GERAL', 'MovimentoCombustivel', ' WHERE Controle IN ( " + pbControleAbast + ")',0", "GERAL", System.Guid.NewGuid(), False, True)

            Call AtualizaGrid()
        Else
            MsgBox("Nenhum abastecimento selecionado!", MsgBoxStyle.Critical, "Mensagem")
        End If
    End Sub

    ''' <summary>
    ''' Sends the chosen pump rows to the front-of-till sale, one item per row, and links each row
    ''' to its sale item through BaixarAbastecimento. It needs at least one row and a live server
    ''' connection. The total read from the label must not exceed glValorTotalMaximoCaixaCupom.
    ''' </summary>
    Private Sub SelecionarAbastecimento()
        Dim tblMovimentosAbast As New Recordset
        Dim tblMovimentos As New Recordset
        Dim LeituraControle As String

        If grd.RowCount = 0 Then
            MsgBox("Abastecimento não informado!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem")
            Exit Sub
        End If

        If Not VerificaConexaoONLINE() Then
            MsgBox("Não é possível baixar o abastecimento!" & vbNewLine & "Motivo: não foi possível se conectar com o servidor.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Mensagem")
            Exit Sub
        End If

        Dim lTotal As Double
        ' "Total: R$" is nine characters, so Mid from position 10 keeps only the amount. For
        ' example, "Total: R$ 80,00" from F6 gives " 80,00", and "Total: R$80,00" from
        ' grd_CellValueChanged gives "80,00".
        lTotal = CDbl(Mid(lblTotalSelecionado.Text, 10, Len(lblTotalSelecionado.Text)))

        If lTotal > Convert.ToDouble(glValorTotalMaximoCaixaCupom) Then
            MsgBoxNovo("Não é possível gerar cupom com valor superior a R$" & Format(glValorTotalMaximoCaixaCupom, "0.00"), "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        End If

        Dim lIndex As Integer
        Dim lChaveAbastecimento As String
        Dim lCodProduto As String

        pbControleAbast = ""

        Dim lSelecao As Boolean

        lSelecao = False

        ' getSelecao(True) returns "" when nothing is marked. In that case the loop below takes
        ' only the row whose Controle equals fControle, that is, the current row.
        If getSelecao(True) <> "" Then
            lSelecao = True
        End If

        grd.EndEdit()

        For lIndex = 0 To grd.RowCount - 1
            ' Controle is appended before BaixarAbastecimento runs, because that method updates
            ' only the last Controle in pbControleAbast.
            If grd.Rows(lIndex).Cells("Selecao").Value = True Or (Not lSelecao And CDbl(fControle) = grd.Rows(lIndex).Cells("Controle").Value) Then
                If pbControleAbast <> "" Then
                    pbControleAbast = pbControleAbast + "," & grd.Rows(lIndex).Cells("Controle").Value
                Else
                    pbControleAbast = grd.Rows(lIndex).Cells("Controle").Value
                End If

                ' Quantity is the amount paid divided by the unit price, rounded to 4 places. For
                ' example, 100.00 / 5.899 = 16.95203… gives "16.952".
                glItemQuantidade = CStr(Math.Round(grd.Rows(lIndex).Cells("TotalPagar").Value / grd.Rows(lIndex).Cells("PrecoUnitario").Value, 4))

                frmFrenteDeCaixaNova.txtCodigo.Text = CStr(grd.Rows(lIndex).Cells("CodProduto").Value)

                ' The price override is switched on only while AdicionarItem runs, so the item is
                ' sold at the pump's unit price. It is switched off again right after.
                frmFrenteDeCaixaNova.pbAlteracaoPreco = True

                frmFrenteDeCaixaNova.pbPrecoAlterado = grd.Rows(lIndex).Cells("PrecoUnitario").Value
                lChaveAbastecimento = frmFrenteDeCaixaNova.AdicionarItem()
                ' An empty key means the item was not added. The loop stops there, and rows
                ' already processed stay linked to their items.
                If lChaveAbastecimento = "" Then
                    Exit Sub
                End If
                frmFrenteDeCaixaNova.pbAlteracaoPreco = False
                frmFrenteDeCaixaNova.pbPrecoAlterado = 0
                Call BaixarAbastecimento(glTblMovimento("Controle"), lChaveAbastecimento)
            End If
        Next

        ' LerMovimento runs and the form closes only when at least one row was processed.
        If pbControleAbast <> "" Then
            Call LerMovimento("")
            Me.Close()
        Else
            MsgBox("Nenhum abastecimento selecionado!", MsgBoxStyle.Critical, "Mensagem")
        End If
    End Sub

    ''' <summary>
    ''' Returns the marked Controle values joined with ", ". When bySomenteMarcados is False and
    ''' nothing is marked, it returns the first selected row's Controle instead. An empty grid gives
    ''' "".
    ''' </summary>
    Private Function getSelecao(bySomenteMarcados As Boolean) As String
        getSelecao = ""

        If grd.RowCount = 0 Then
            Exit Function
        End If

        grd.EndEdit()

        For lIndex As Integer = 0 To grd.RowCount - 1
            If grd.Rows(lIndex).Cells("Selecao").Value = True Then
                getSelecao += grd.Rows(lIndex).Cells("Controle").Value.ToString & ", "
            End If
        Next

        If bySomenteMarcados = False And getSelecao = "" Then
            getSelecao += grd.SelectedRows(0).Cells("Controle").Value.ToString & ", "
        End If

        'Tira o último espaço e virgula
        If getSelecao <> "" Then
            ' Drops the trailing ", ". For example, "12, 15, " becomes "12, 15".
            getSelecao = Microsoft.VisualBasic.Left(getSelecao, Len(getSelecao) - 2)
        End If

    End Function

    ''' <summary>
    ''' Marks one pump row as sold, with status "01", and stores the movement key and sale item key
    ''' on it. InStrRev finds the last comma, so "12,15" gives Controle 15. With no comma, InStrRev
    ''' returns 0 and Mid keeps the whole string.
    ''' </summary>
    Public Sub BaixarAbastecimento(ByVal byControleMovimento As String, ByVal byControleMovimentoItem As String)
        Dim tblMovimento As New Recordset

        tblMovimento.Add("", Nothing, Recordset.TP.Padrao)
        tblMovimento.Add("Status", "01", Recordset.TP.Texto)
        tblMovimento.Add("ControleMovimentoGuid", byControleMovimento, Recordset.TP.Texto)
        tblMovimento.Add("ControleMovimentoItemGuid", byControleMovimentoItem, Recordset.TP.Texto)
        glCommander.AtribuirDataOperador(tblMovimento)
        ' Only the pump row just added (the last of pbControleAbast) gets this item.
        ExecuteService("UPDATE MovimentoCombustivel " & tblMovimento.Update(False) & " WHERE Controle = " & Mid(pbControleAbast, InStrRev(pbControleAbast, ",") + 1), "GERAL", System.Guid.NewGuid(), False, True)

    End Sub

    ''' <summary>
    ''' Returns True without doing anything unless the branch's TipoEmpresaConfiguracao is 13. It
    ''' returns False only when the server cannot be reached. Otherwise it resets the linked rows to
    ''' status "00" and clears both keys.
    ''' </summary>
    Public Function CancelarBaixaAbastecimento(ByVal byControleMovimento As String, Optional ByVal byControleMovimentoItem As String = "") As Boolean
        Dim tblMovimento As New Recordset

        CancelarBaixaAbastecimento = True

        If gltblFilial("TipoEmpresaConfiguracao") <> 13 Then Exit Function

        If Not VerificaConexaoONLINE() Then
            MsgBox("Não é possível cancelar a baixa da comanda!" & vbNewLine & "Motivo: não foi possível se conectar com o servidor.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Mensagem")
            CancelarBaixaAbastecimento = False
            Exit Function
        End If

        tblMovimento.Add("", Nothing, Recordset.TP.Padrao)
        tblMovimento.Add("Status", "00", Recordset.TP.Texto)
        ' "null" is passed with TP.SemAspas, the same type used elsewhere for unquoted numeric
        ' values. Clearing ControleMovimentoGuid is what lets AtualizaGrid list these rows again.
        tblMovimento.Add("ControleMovimentoGuid", "null", Recordset.TP.SemAspas)
        tblMovimento.Add("ControleMovimentoItemGuid", "null", Recordset.TP.SemAspas)
        glCommander.AtribuirDataOperador(tblMovimento)
        ' When an item key is given, only the pump row tied to that sale item is released.
        ' Otherwise every row of the whole movement is released.
        If byControleMovimentoItem <> "" Then
            ExecuteService("UPDATE MovimentoCombustivel " & tblMovimento.Update(False) & " WHERE ControleMovimentoItemGuid = '" & byControleMovimentoItem & "'", "GERAL", System.Guid.NewGuid(), False, True)
        Else
            ExecuteService("UPDATE MovimentoCombustivel " & tblMovimento.Update(False) & " WHERE ControleMovimentoGuid = '" & byControleMovimento & "'", "GERAL", System.Guid.NewGuid(), False, True)
        End If
    End Function

    ''' <summary>
    ''' Defines the grid columns by hand, with AutoGenerateColumns off. Bound columns take their
    ''' values through DataPropertyName. Controle is column 0 and Selecao is column 1, which
    ''' AtualizaGrid relies on through Cells(1).
    ''' </summary>
    Private Sub MontaGrid()
        Dim CheckboxColumn As New DataGridViewCheckBoxColumn
        Dim imagecolumn As New System.Windows.Forms.DataGridViewImageColumn
        grd.Columns.Clear()
        grd.RowsDefaultCellStyle.BackColor = Color.White
        grd.ForeColor = Color.Black
        With Me.grd
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
            .TopLeftHeaderCell.Style.ForeColor = Color.Blue
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .MultiSelect = False
            ' Mono sizes no row to its font (AutoSizeRowsMode) and draws no text taller than the row.
            .RowTemplate.Height = grd.DefaultCellStyle.Font.Height + 10

            'Controle
            .Columns.Add("Controle", "Controle")
            With .Columns("Controle")
                .ReadOnly = True
                .DataPropertyName = "Controle"
                .Visible = False
            End With

            ' Selecao has no DataPropertyName, so its checkmarks live only in the grid rows and
            ' are lost whenever AtualizaGrid rebinds.
            .Columns.Add(CheckboxColumn)
            With CheckboxColumn
                .HeaderText = ""
                .Name = "Selecao"
                .Width = 25
            End With

            ' Every row shows the same pump image. Its background colour is set per row in
            ' grd_CellFormatting.
            .Columns.Add(imagecolumn)
            With imagecolumn
                .HeaderText = ""
                .Name = "Bomba"
                .ImageLayout = DataGridViewImageCellLayout.Zoom
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .Image = My.Resources.BombaP
            End With

            'Cor
            .Columns.Add("Cor", "Cor")
            With .Columns("Cor")
                .ReadOnly = True
                .DataPropertyName = "Cor"
                .Width = 45
                .Visible = False
            End With

            'Bico
            .Columns.Add("Bico", "Bico")
            With .Columns("Bico")
                .ReadOnly = True
                .DataPropertyName = "Bico"
                .Width = 45
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            'Codigo do Produto
            .Columns.Add("CodProduto", "Cod.")
            With .Columns("CodProduto")
                .ReadOnly = True
                .DataPropertyName = "CodProduto"
                .Width = 45
                .Visible = False
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            'Nome do Produto
            .Columns.Add("NomeProduto", "Descrição")
            With .Columns("NomeProduto")
                .ReadOnly = True
                .DataPropertyName = "NomeProduto"
                ' Description takes whatever width remains after the visible fixed columns and a
                ' 20-pixel margin, 455 pixels in all. For example, a grid 900 wide gives it 445.
                .Width = grd.Width - 25 - 65 - 45 - 100 - 100 - 100 - 20
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            'Qtde
            .Columns.Add("Volume", "Qtde")
            With .Columns("Volume")
                .ReadOnly = True
                .DataPropertyName = "Volume"
                .Width = 100
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,###,##0.####"
            End With
            'Preço unitario
            .Columns.Add("PrecoUnitario", "Preço UN")
            With .Columns("PrecoUnitario")
                .ReadOnly = True
                .DataPropertyName = "PrecoUnitario"
                .Width = 100
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,###,##0.00##"
            End With
            'Total a pagar
            .Columns.Add("TotalPagar", "Total a Pagar")
            With .Columns("TotalPagar")
                .ReadOnly = True
                .DataPropertyName = "TotalPagar"
                .Width = 100
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,###,##0.00"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Reloads the pump rows not yet linked to a movement, newest first, and binds a copy of the
    ''' result. It then tries to put the view back where it was: the saved scroll position and the
    ''' row whose Controle was current.
    ''' </summary>
    Public Sub AtualizaGrid()
        Dim lQuery As String = ""
        Dim tblMovimentosAbast As New Recordset
        Dim lIndex1 As Integer
        Dim lControle As Double

        lIndex1 = CInt(grd.FirstDisplayedScrollingRowIndex)
        ' The previous current row is saved before rebinding, because setting DataSource and
        ' CurrentCell can fire grd_SelectionChanged and overwrite fControle.
        lControle = fControle
        fControle = 0

        lQuery = "SELECT MovimentoCombustivel.DataAbast, Configrelatorio.Dado AS Cor, MovimentoCombustivel.Controle, Produto.Nome as NomeProduto, MovimentoCombustivel.Bico, MovimentoCombustivel.CodProduto, MovimentoCombustivel.Volume, MovimentoCombustivel.Precounitario, MovimentoCombustivel.TotalPagar"
        lQuery += " FROM MovimentoCombustivel"
        lQuery += " INNER JOIN Produto ON Produto.Codigo = MovimentoCombustivel.CodProduto"
        lQuery += " LEFT JOIN ConfigRelatorio ON ConfigRelatorio.Chave = 'CaldaRioAbastecimentoCorProduto' + convert(varchar(20), Produto.Codigo)"
        lQuery += " WHERE ControleMovimentoGuid IS NULL"
        lQuery += " ORDER BY MovimentoCombustivel.DataAbast desc"

        tblMovimentosAbast.OpenService(lQuery, "MovimentoCombustivel", "GERAL", False, True, 0)
        grd.DataSource = tblMovimentosAbast.DataTable.Copy.DefaultView
        If grd.RowCount > 0 Then
            grd.CurrentCell = grd.Rows(0).Cells("Selecao")
        End If

        If lControle > 0 Then
            If getGridRowIndex("Controle", lControle, grd) >= 0 Then
                If lIndex1 >= 0 Then
                    If grd.Rows.Count > 0 Then
                        ' If the old scroll index is now past the last row, it falls back to the
                        ' top.
                        If lIndex1 > grd.RowCount - 1 Then lIndex1 = 0
                        grd.FirstDisplayedScrollingRowIndex = lIndex1
                    End If
                End If
                grd.CurrentCell = grd.Rows(getGridRowIndex("Controle", lControle, grd)).Cells(1)
                fControle = lControle
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the Cor name into a light background for the pump image cell and the cell being
    ''' formatted. Any other value, including a missing colour, gives white.
    ''' </summary>
    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting
        Dim lCor As Color
        Select Case glCommander.ValNull(grd.Rows(e.RowIndex).Cells("Cor").Value, "")
            Case "Amarelo"
                lCor = Color.LightYellow
            Case "Vermelho"
                lCor = Color.LightCoral
            Case "Verde"
                lCor = Color.LightGreen
            Case "Cinza"
                lCor = Color.LightGray
            Case "Azul"
                lCor = Color.LightBlue
            Case Else
                lCor = Color.White
        End Select
        grd.Rows(e.RowIndex).Cells("Bomba").Style.BackColor = lCor
        e.CellStyle.BackColor = lCor
        fFuncoesGrid.GridBordaSelecao_CellFormatting(e)
    End Sub

    Private Sub grd_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grd, e, False)
    End Sub

    Private Sub grd_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles grd.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grd)
    End Sub

    ''' <summary>
    ''' Periodic reload runs only when no row is marked, because rebinding would wipe the unbound
    ''' checkmarks the user has set.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim lExisteSelecionado As Boolean
        lExisteSelecionado = False

        grd.EndEdit()
        For lIndex As Integer = 0 To grd.RowCount - 1
            If grd.Rows(lIndex).Cells("Selecao").Value = True Then
                lExisteSelecionado = True
                Exit For
            End If
        Next

        If Not lExisteSelecionado Then
            Call AtualizaGrid()
        End If
    End Sub

    Private Sub frmAbastecimento_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Timer1.Stop()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' These guards skip events raised while the grid is empty or before MontaGrid has added the
    ''' columns.
    ''' </summary>
    Private Sub grd_SelectionChanged(sender As Object, e As System.EventArgs) Handles grd.SelectionChanged

        If grd.SelectedCells.Count = 0 Then Exit Sub

        If grd.ColumnCount < 2 Then Exit Sub

        fControle = grd.Rows(grd.CurrentCell.RowIndex).Cells("Controle").Value

    End Sub

    ''' <summary>
    ''' 118 is Keys.F7 and 115 is Keys.F4. A double-click therefore clears every mark, marks the
    ''' clicked row, and sends just that row to the sale.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.RowCount > 0 Then
            Call ProcessaEvento(118, Nothing)
            grd.Rows(grd.SelectedRows(0).Index).Cells("Selecao").Value = True
            Call ProcessaEvento(115, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Sums TotalPagar over every marked row on each change. This label text has no space after
    ''' "R$", and the Mid in SelecionarAbastecimento still reads it correctly.
    ''' </summary>
    Private Sub grd_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        fTotalSelecionado = 0
        For lIndex As Integer = 0 To grd.RowCount - 1
            If grd.Rows(lIndex).Cells("Selecao").Value = True Then
                fTotalSelecionado += grd.Rows(lIndex).Cells("TotalPagar").Value
            End If
        Next
        lblTotalSelecionado.Text = "Total: R$" + Format(fTotalSelecionado, "###,###,##0.00")
    End Sub

    ''' <summary>
    ''' Commits a checkbox click immediately. Without this, CellValueChanged would fire only when
    ''' the cell loses focus, and the total would lag behind the marks.
    ''' </summary>
    Private Sub grd_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles grd.CurrentCellDirtyStateChanged
        If grd.IsCurrentCellDirty Then
            grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

End Class
