''' <summary>
''' Looks up a past movement by coupon number and series within the terminal's branch, shows its
''' date, total, customer, document and payment conditions, and on confirmation copies its items
''' into a coupon opened on the sale screen. ProcuraNota runs on clicks and focus changes and stores
''' the found Controle in fControleMovimento. cmdSalvar_Click runs the lookup again before copying.
''' It then stops the scale timer, opens a coupon through frmFrenteDeCaixaNova.AbrirCupom, inserts
''' each item under glTblMovimento("Controle"), updates that movement's customer fields and
''' refreshes the sale screen. Last, it restarts the scale if the terminal uses one.
''' </summary>
Public Class frmCopiarMovimento
    ''' <summary>
    ''' Controle of the movement last found by ProcuraNota, or empty when the last lookup found
    ''' nothing; cmdSalvar_Click uses it to read the source header and items.
    ''' </summary>
    Private fControleMovimento As String = ""

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmCopiarMovimento_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Every way of closing the dialog (Cancel, Escape, or the end of a copy) passes through
        ' here, so the form is always disposed after it closes.
        Me.Dispose()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Dim RsMovimento As New SQLiteData.RecordsetSQLite
        Dim nForcli As Long = 0
        Dim sDocumentoECF As String = ""
        Dim sDocumentoDesconto As String = ""
        Dim sNewControle As String = ""
        Dim rs2 As New CentralCompumate.Net.Recordset
        Dim sSQL As String = ""

        If Not txtCupom.Verifica() Then Exit Sub
        If Not txtSerie.Verifica() Then Exit Sub

        ' The lookup is repeated here so that fControleMovimento matches the current number and
        ' series text, not the result of an earlier focus change.
        If Not ProcuraNota() Then
            MsgBox("Movimento não encontrado!", MsgBoxStyle.Critical, "Atenção")
            txtCupom.Focus()
            Exit Sub
        End If

        If MsgBox("Confirma copia do movimento?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Atenção") = MsgBoxResult.No Then
            txtCupom.Focus()
            Exit Sub
        End If

        sSQL = "SELECT Movimento.Controle, Movimento.Forcli, Movimento.DocumentoECF, Movimento.DocumentoDesconto"
        sSQL &= " FROM Movimento"
        sSQL &= " WHERE Movimento.Controle = '" & fControleMovimento & "'"
        RsMovimento.Open(sSQL, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

        ' If the source row is not found, nothing is copied, but the scale restart after this
        ' block still runs.
        If Not RsMovimento.EOF Then
            ' The scale reading is cleared and its timer stopped for the copy; it is started again
            ' afterwards only when the terminal has a scale configured.
            frmFrenteDeCaixaNova.pbBalanca = 0
            glBalancaEstavel = False 'abre o cupom mas não atualiza a balança, aguarda o botão+
            frmFrenteDeCaixaNova.BalancaTimer.Stop()

            ' Customer and documents are taken from the source only when no sale is in progress;
            ' otherwise they stay 0 and empty, and those values are written to the movement below.
            If Not glEmVenda Then
                sNewControle = RsMovimento("Controle")
                nForcli = RsMovimento("Forcli")
                sDocumentoECF = RsMovimento("DocumentoECF")
                sDocumentoDesconto = RsMovimento("DocumentoDesconto")
            End If

            ' Items are inserted under glTblMovimento("Controle") after this call; if it returns
            ' False the handler leaves with nothing inserted and the dialog still open.
            If Not frmFrenteDeCaixaNova.AbrirCupom() Then Exit Sub

            Dim RsMovimentoItem As New SQLiteData.RecordsetSQLite
            ' Items are read in ascending Item order, so the last row holds the highest item
            ' number, which is used after the loop.
            RsMovimentoItem.Open("Select * from MovimentoItem WHERE ItemControle = '" & RsMovimento("Controle") & "' ORDER BY Item ASC", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
            If RsMovimentoItem.EOF = False Then
                Do Until RsMovimentoItem.EOF
                    rs2.Add("", Nothing, 0)
                    ' Each copy gets a fresh GUID as its own Controle and points to the current
                    ' coupon, so the source rows are left unchanged.
                    rs2.Add("Controle", Guid.NewGuid.ToString, 2)
                    rs2.Add("ItemControle", glTblMovimento("Controle"), 2)
                    ' Every column is copied as is except the listed ones, which are rebuilt
                    ' (Tipo) or set after this loop; names are compared in upper case so the match
                    ' ignores letter case.
                    For t = 0 To RsMovimentoItem.DataTable.Columns.Count - 1
                        If UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "CONTROLE" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "ITEMCONTROLE" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "OPERADORALT" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "DATAALT" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "ECFSTATUSITEM" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "TIPO" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "VALORDESCONTORATEIO" And
                                UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) <> "VALORACRESCIMORATEIO" Then
                            ' The column's .NET type picks the type code passed to rs2.Add: 3 for
                            ' DateTime, 2 for String, Object and Guid (a Guid goes as its text), 0
                            ' for anything else. Column names are wrapped in brackets.
                            Select Case RsMovimentoItem.DataTable.Columns(t).DataType.FullName
                                Case "System.DateTime"
                                    rs2.Add("[" & RsMovimentoItem.DataTable.Columns(t).ColumnName & "]", RsMovimentoItem(t), 3)
                                Case "System.String"
                                    rs2.Add("[" & RsMovimentoItem.DataTable.Columns(t).ColumnName & "]", RsMovimentoItem(t), 2)
                                Case "System.Object"
                                    rs2.Add("[" & RsMovimentoItem.DataTable.Columns(t).ColumnName & "]", RsMovimentoItem(t), 2)
                                Case "System.Guid"
                                    rs2.Add("[" & RsMovimentoItem.DataTable.Columns(t).ColumnName & "]", RsMovimentoItem(t).ToString, 2)
                                Case Else
                                    rs2.Add("[" & RsMovimentoItem.DataTable.Columns(t).ColumnName & "]", RsMovimentoItem(t), 0)
                            End Select
                        Else
                            ' Tipo is derived, not copied: a source item with AliqIssqn 5 gets 65,
                            ' one with AliqIssqn 0 gets 60.
                            If UCase(RsMovimentoItem.DataTable.Columns(t).ColumnName) = "TIPO" Then
                                If glCommander.ValNull(RsMovimentoItem("AliqIssqn"), "**") > 0 Then
                                    rs2.Add("Tipo", 65, 0)
                                Else
                                    rs2.Add("Tipo", 60, 0)
                                End If
                            End If
                        End If
                    Next
                    ' The copy is stamped with the current operator and time, and its ECF status
                    ' and discount and surcharge shares start at 0, as a new item's.
                    rs2.Add("DataAlt", Today() & " " & TimeOfDay(), 3)
                    rs2.Add("OperadorAlt", glCodigoOperador, 1)
                    rs2.Add("ECFStatusItem", 0, 1)
                    rs2.Add("ValorDescontoRateio", 0, 0)
                    rs2.Add("ValorAcrescimoRateio", 0, 0)

                    ' One INSERT per source item, built by rs2.Insert from the fields added in
                    ' this pass of the loop.
                    dbCupomLite.Execute("Insert into MovimentoItem " & rs2.Insert(False))
                    RsMovimentoItem.MoveNext()
                Loop

                ' MoveLast returns to the row with the largest Item, and that number is added to
                ' glItemContador; copying items 1 to 4 moves a counter at 0 to 4.
                RsMovimentoItem.MoveLast()
                glItemContador += RsMovimentoItem("Item")
            End If

            ' The globals are set first so that the UPDATE below writes the same customer and
            ' document values the sale screen keeps.
            glMovimentoForcliDocumentoDesconto = sDocumentoDesconto
            glMovimentoForcliDocumento = sDocumentoECF
            glMovimentoForcli = nForcli

            rs2.Add("", Nothing, 0)
            rs2.Add("Forcli", nForcli, 1)
            rs2.Add("DocumentoDesconto", glMovimentoForcliDocumentoDesconto, 2)
            rs2.Add("DocumentoECF", glMovimentoForcliDocumento, 2)
            rs2.Add("ECFStatus", 0, 0)
            rs2.Add("DataAlt", Today() & " " & TimeOfDay, 3)
            rs2.Add("OperadorAlt", glCodigoOperador, 1)

            ' The update targets the coupon opened above, not the source; its ECF status is reset
            ' to 0 and it is stamped with the current operator and time.
            dbCupomLite.Execute("UPDATE Movimento " & rs2.Update(False) & "WHERE Controle = '" & glTblMovimento("Controle") & "'")

            ' Reloading the movement and then redrawing its data and grid makes the copied items
            ' appear on the sale screen.
            LerMovimento("")
            frmFrenteDeCaixaNova.MostraDados()
            frmFrenteDeCaixaNova.AtualizaGrid(True)
        End If

        ' Runs whether or not a copy took place; a positive usarbalancapdv value is put back into
        ' pbBalanca and the timer restarts.
        If glCommander.ValNull(glTblPDVTerminal("usarbalancapdv"), "**") > 0 Then 'se tiver balança ativa recoloca ela aqui
            frmFrenteDeCaixaNova.pbBalanca = glCommander.ValNull(glTblPDVTerminal("usarbalancapdv"), "**")
            frmFrenteDeCaixaNova.BalancaTimer.Start()
        End If

        frmFrenteDeCaixaNova.LimpaCamposItem()
        ' Closed, not disposed, so that ShowDialog gives the sale screen back (FormClosed disposes).
        Me.Close()
    End Sub

    ''' <summary>
    ''' Finds the newest movement with the typed number and series in the terminal's branch and
    ''' fills the info box and payment grid, returning True when found. The LEFT JOIN on payment
    ''' conditions gives one row per condition: a movement paid in two conditions gives two rows,
    ''' whose header fields come from the first row and which both go to the grid.
    ''' </summary>
    Private Function ProcuraNota() As Boolean
        Dim RsCupom As New SQLiteData.RecordsetSQLite
        Dim sSQL As String = ""
        ProcuraNota = False

        ' The info box is cleared first, so a failed search leaves it empty; the grid is only set
        ' on success and otherwise keeps the previous result.
        txtInformacoes.Text = ""

        sSQL = "SELECT Movimento.Controle, Movimento.Data, Movimento.ValorNota, Forcli.Nome, Movimento.DocumentoECF, "
        sSQL &= " MovimentoCondicaoPgto.CondicaoPgto AS CodPgto, CondicoesPgto.Nome AS NomePgto, MovimentoCondicaoPgto.Valor AS ValorPgto"
        sSQL &= " FROM Movimento"
        sSQL &= " LEFT JOIN PDV.Forcli AS Forcli ON Movimento.Forcli = Forcli.Codigo"
        sSQL &= " LEFT JOIN MovimentoCondicaoPgto ON MovimentoCondicaoPgto.ItemControle = Movimento.Controle"
        sSQL &= " LEFT JOIN CondicoesPgto ON CondicoesPgto.Codigo = MovimentoCondicaoPgto.CondicaoPgto"
        ' Val turns the text into a number, so text that is not numeric searches for note 0.
        sSQL &= " WHERE Movimento.Nota = " & Val(txtCupom.Text)
        ' The series matches either the typed text, with quotes doubled, or its numeric value as
        ' text, so typing "001" also finds a row stored as "1".
        sSQL &= " AND (Movimento.Serie = '" & Replace(txtSerie.Text, "'", "''") & "' OR Movimento.Serie = '" & CStr(Val(txtSerie.Text)) & "')"
        sSQL &= " AND Movimento.Filial = " & glTblPDVTerminal("Filial")
        ' Newest first by date and time, so when several movements share number and series, the
        ' first row's Controle is the one kept.
        sSQL &= " ORDER BY Movimento.Data DESC, Movimento.Hora DESC"
        RsCupom.Open(sSQL, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

        If Not RsCupom.EOF Then
            fControleMovimento = RsCupom("Controle").ToString
            txtInformacoes.Text = "Data: " & RsCupom("Data")

            txtInformacoes.Text &= vbNewLine & "Valor Total: " & Format(RsCupom("ValorNota"), "###,###,##0.00")
            If Trim(glCommander.ValNull(RsCupom("Nome"), "")) <> "" Then txtInformacoes.Text &= vbNewLine & "Cliente: " & RsCupom("Nome")

            If Trim(RsCupom("DocumentoECF")) <> "" Then txtInformacoes.Text &= vbNewLine & "Documento: " & RsCupom("DocumentoECF")

            ' The grid receives a view of a copy of the result table; MontaGrid's columns bind to
            ' the CodPgto, NomePgto and ValorPgto aliases.
            grdCondPgto.DataSource = RsCupom.DataTable.Copy().DefaultView
            grdCondPgto.ClearSelection()

            ProcuraNota = True
        Else
            fControleMovimento = ""
        End If
    End Function

    Private Sub txtCupom_LostFocus(sender As Object, e As EventArgs) Handles txtCupom.LostFocus
        ' The lookup also runs when either field loses focus, so the info box follows edits made
        ' from the keyboard.
        ProcuraNota()
    End Sub

    Private Sub txtSerie_LostFocus(sender As Object, e As EventArgs) Handles txtSerie.LostFocus
        ProcuraNota()
    End Sub

    Private Sub frmCopiarMovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmCopiarMovimento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The series starts as the terminal's NFCe series, so usually only the number has to be
        ' typed.
        txtSerie.Text = glTblPDVTerminal("NFCeSerie")
        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        lblMensagem.ForeColor = glCaldaRioCor
        lblCupom.ForeColor = glCaldaRioCorItens
        txtCupom.ForeColor = glCaldaRioCorItens
        lblSerie.ForeColor = glCaldaRioCorItens
        txtSerie.ForeColor = glCaldaRioCorItens
        lblInformacoes.ForeColor = glCaldaRioCorItens
        txtInformacoes.ForeColor = glCaldaRioCorItens
        ' Each button is coloured and then inverted once; its GotFocus and LostFocus handlers
        ' invert it again, toggling the colours as focus moves.
        SetaCorBotao(cmdSalvar)
        InverteCorBotao(cmdSalvar)
        SetaCorBotao(cmdCancelar)
        InverteCorBotao(cmdCancelar)

        ' For branches in SC the notice label is shown, and the form grows by its height while the
        ' inputs move down by the same amount so they stay below it.
        If gltblFilial("UF") = "SC" Then
            lblAvisoMenuFiscal.Visible = True
            Me.Height += lblAvisoMenuFiscal.Height
            lblCupom.Top += lblAvisoMenuFiscal.Height
            txtCupom.Top += lblAvisoMenuFiscal.Height
            lblSerie.Top += lblAvisoMenuFiscal.Height
            txtSerie.Top += lblAvisoMenuFiscal.Height
            lblInformacoes.Top += lblAvisoMenuFiscal.Height
            txtInformacoes.Top += lblAvisoMenuFiscal.Height
        End If

        ' Columns are defined before any search so the grid shows only the three payment columns
        ' from the first result on.
        MontaGrid()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is off, so of the query's columns only these three bound by
    ''' DataPropertyName appear; the code column is kept hidden.
    ''' </summary>
    Private Sub MontaGrid()
        grdCondPgto.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
        grdCondPgto.AutoGenerateColumns = False
        grdCondPgto.AllowUserToAddRows = False
        grdCondPgto.AllowUserToDeleteRows = False
        grdCondPgto.AllowUserToResizeRows = False
        grdCondPgto.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdCondPgto.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grdCondPgto.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grdCondPgto.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCondPgto.RowHeadersVisible = False
        grdCondPgto.MultiSelect = False

        grdCondPgto.Columns.Clear()

        grdCondPgto.Columns.Add("CodPgto", "Cód.") 'ID
        With grdCondPgto.Columns("CodPgto")
            .ReadOnly = True
            .DataPropertyName = "CodPgto"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grdCondPgto.Columns.Add("NomePgto", "Nome")
        With grdCondPgto.Columns("NomePgto")
            .ReadOnly = True
            .DataPropertyName = "NomePgto"
            .Width = 210
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grdCondPgto.Columns.Add("ValorPgto", "Valor")
        With grdCondPgto.Columns("ValorPgto")
            .ReadOnly = True
            .DataPropertyName = "ValorPgto"
            .Width = 70
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "###,###,##0.00"
        End With
    End Sub

    Private Sub txtCupom_Click(sender As Object, e As EventArgs) Handles txtCupom.Click
        ' After the numeric keypad returns the number, the lookup runs at once; the series click
        ' below does not search and relies on the lost-focus handler.
        AbrirTecladoNumerico(False, "Digite o nº do cupom", txtCupom)
        ProcuraNota()
    End Sub

    Private Sub txtSerie_Click(sender As Object, e As EventArgs) Handles txtSerie.Click
        AbrirTecladoNumerico(False, "Digite a série", txtSerie)
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
End Class
