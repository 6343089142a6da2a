Imports System.Guid
Imports CentralCompumate.Net

Partial Public Class frmExtratoCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the summary boxes for the customer in txtForcli, each query filtered by the same
    ''' receivable/payable and branch clause. Box 0 holds distinct titles and value for all entries
    ''' whose TipoContas.VendaCompra is 1, and box 2 the subset with group 1 or a type name starting
    ''' with ENTRADA. Box 1 is box 0 minus box 2. Boxes 3 and 4 count group 2 entries dated on or
    ''' before, or after, the due date. Boxes 5 and 6 count still-open instalments due before today,
    ''' or from today on.
    ''' </summary>
    Public Sub Totais()

        Dim lData As Recordset = New Recordset, sCmd, sTitulo, sParcela As String, sAux As String = ""

        ' A zero customer code leaves every box as it was.
        If CDbl(txtForcli.Text) = 0 Then Exit Sub

        ' sCmd is the filter appended to every query below. The exact text "Receber" selects
        ' RecPag 0, and any other combo text selects RecPag 1.
        sCmd = ""
        If cmbRecPag.Text = "Receber" Then
            sCmd = " and recpag = 0 "
        Else
            sCmd = " and recpag = 1 "
        End If

        ' A branch of 0 means no branch filter, so all branches are summed.
        If CInt(txtFilial.Text) > 0 Then sCmd = sCmd & " and titulo.filial = " & txtFilial.Text

        sTitulo = "Titulo"
        sParcela = "TituloParcelas"
        sAux = "Select count(distinct(tituloparcelas.controletitulo)), sum(valor) "
        sAux = sAux & " from " & sTitulo & " as titulo inner join " & sParcela & " as tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
        sAux = sAux & " inner join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
        sAux = sAux & " where forcli = " & Me.txtForcli.Text
        sAux = sAux & " and tipocontas.vendacompra = 1 " & sCmd

        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        ' With no row, the method leaves all boxes unchanged, including those of the later
        ' queries.
        If lData.EOF Then Exit Sub

        Me.txtCont0.Value = glCommander.ValNull(lData.Fields(0), "**")
        Me.txtVal0.Value = glCommander.ValNull(lData.Fields(1), "**")

        sAux = "Select count(distinct(tituloparcelas.controletitulo)), sum(valor) "
        sAux = sAux & " from " & sTitulo & " as titulo inner join " & sParcela & " as tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
        sAux = sAux & " inner join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
        sAux = sAux & " where forcli = " & Me.txtForcli.Text
        sAux = sAux & " and tipocontas.vendacompra = 1 and (grupo = 1 or tipocontas.nome like 'ENTRADA%')" & sCmd

        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        ' This second result is read without an EOF check, unlike the first.
        Me.txtCont2.Value = glCommander.ValNull(lData.Fields(0), "**")
        Me.txtVal2.Value = glCommander.ValNull(lData.Fields(1), "**")

        ' Box 1 is derived from the text the boxes now show. For example, 10 titles totalling 5000
        ' with 4 titles and 1200 in the second query give 6 and 3800.
        Me.txtCont1.Value = CDbl(Me.txtCont0.Text) - CDbl(Me.txtCont2.Text)
        Me.txtVal1.Value = CDbl(Me.txtVal0.Text) - CDbl(Me.txtVal2.Text)

        'Em Atraso
        sAux = "Select Count(tituloparcelas.controle), sum(valor) FROM (Titulo INNER JOIN TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo) INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo where tipocontas.grupo = 2 and data <= datavcto and forcli = " & Me.txtForcli.Text
        ' Only group 2 entries dated on or before their due date are counted here, with the same
        ' receivable/payable and branch filter.
        sAux = sAux & sCmd
        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        Me.txtCont3.Value = glCommander.ValNull(lData.Fields(0), "**")
        Me.txtVal3.Value = glCommander.ValNull(lData.Fields(1), "**")

        'Atraso
        sAux = "Select Count(tituloparcelas.controle), sum(valor) FROM (Titulo INNER JOIN TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo) INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo where tipocontas.grupo = 2 and data > datavcto and forcli = " & Me.txtForcli.Text
        ' This is the complement of the previous query: group 2 entries whose date is after the
        ' due date.
        sAux = sAux & sCmd
        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        Me.txtCont4.Value = glCommander.ValNull(lData.Fields(0), "**")
        Me.txtVal4.Value = glCommander.ValNull(lData.Fields(1), "**")

        'Parcelas Vencidas
        sAux = "Select tituloparcelas.controletitulo, parcela, Sum(tituloparcelas.valor * tipoacao) as saldo " & _
               "FROM (Titulo INNER JOIN TituloParcelas ON Titulo.Controle = " & _
               "TituloParcelas.ControleTitulo) INNER JOIN TipoContas ON " & _
               "TituloParcelas.Tipo = TipoContas.Codigo where datavcto < " & _
               glCommander.DataPesquisa(Today) & " And forcli = " & Me.txtForcli.Text
        ' The filter must come before GROUP BY, because sCmd holds only AND conditions for the
        ' WHERE clause.
        sAux = sAux & sCmd
        ' Grouping by title and instalment gives each instalment's signed balance. HAVING keeps
        ' only the instalments whose balance is still positive, so settled ones drop out.
        sAux = sAux & " group by tituloparcelas.controletitulo, parcela " & _
               "having Sum(tituloparcelas.valor * tipoacao) > 0 "

        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        ' The loop accumulates into the boxes themselves, so they start at 0. For example, two
        ' overdue instalments with balances 150 and 80 give a count of 2 and a value of 230.
        Me.txtCont5.Value = 0
        Me.txtVal5.Value = 0
        If Not lData.EOF Then
            While Not lData.EOF
                Me.txtCont5.Value = Me.txtCont5.Text + 1
                Me.txtVal5.Value = Me.txtVal5.Text + glCommander.ValNull(lData.Fields("Saldo"), "**")
                lData.MoveNext()
            End While
        End If

        'Parcelas a Vencer
        sAux = "Select tituloparcelas.controletitulo, parcela, Sum(tituloparcelas.valor * tipoacao) as saldo " & _
               "FROM (Titulo INNER JOIN TituloParcelas ON Titulo.Controle = " & _
               "TituloParcelas.ControleTitulo) INNER JOIN TipoContas ON " & _
               "TituloParcelas.Tipo = TipoContas.Codigo where dataVcto >= " & _
               glCommander.DataPesquisa(Today) & " And forcli = " & Me.txtForcli.Text
        ' Due dates of today or later count as not yet due, so an instalment due today lands here
        ' and not in box 5.
        sAux = sAux & sCmd
        sAux = sAux & " group by tituloparcelas.controletitulo, parcela " & _
               "having Sum(tituloparcelas.valor * tipoacao) > 0 "

        lData.OpenService(sAux, "Titulo", "CRP0001", False, True, 0)

        Me.txtCont6.Value = 0
        Me.txtVal6.Value = 0
        If Not lData.EOF Then
            While Not lData.EOF
                Me.txtCont6.Value = Me.txtCont6.Text + 1
                Me.txtVal6.Value = Me.txtVal6.Text + glCommander.ValNull(lData.Fields("Saldo"), "**")
                lData.MoveNext()
            End While
        End If

    End Sub

    Private Sub cmdTodos_Click(sender As Object, e As EventArgs) Handles cmdTodos.Click

        MarcarTodos()

    End Sub

    ''' <summary>
    ''' Marks every open ExtratoCC row of this terminal for payment, with or without late interest
    ''' as the user answers. It shows the matching total and then redraws the grid check boxes from
    ''' the table. fComJuro keeps the choice.
    ''' </summary>
    Public Sub MarcarTodos()

        Dim lData As Recordset = New Recordset, lGuid As Guid = NewGuid()

        ' Only open instalments: a paid one marked makes the settlement stop ("liquidado em outro terminal").
        Select Case MsgBox("Considerar o Juro por Atraso (se tiver) ?", MsgBoxStyle.Question + vbYesNo, "Mensagem")

            Case MsgBoxResult.Yes
                fComJuro = True
                ' The update is retried until ExecuteService reports success, reusing the same
                ' Guid on every attempt.
                While Not ExecuteService("UPDATE ExtratoCC SET Apagar = 0, PgtoComJuro = 255, PgtoSemJuro = 0 WHERE IDterminal = " & glCommander.IDTerminal & " AND SaldoParcela > 0", "CRP0001", lGuid, False, True)
                End While
                ' SaldoParcela already includes the interest added by Consultar, so its plain sum
                ' is the with-interest total. This sum covers every row of the terminal, not only
                ' the open ones just marked.
                lData.OpenService("Select isnull(sum(saldoparcela),0) as valor from ExtratoCC where IDterminal = " & glCommander.IDTerminal, "ExtratoCC", "CRP0001", False, True, 0)

            Case Else
                fComJuro = False
                While Not ExecuteService("UPDATE ExtratoCC SET Apagar = 0, PgtoComJuro = 0, PgtoSemJuro = 255 WHERE IDterminal = " & glCommander.IDTerminal & " AND SaldoParcela > 0", "CRP0001", lGuid, False, True)
                End While
                ' Subtracting JuroAtraso gives the total without interest. For example, a row
                ' stored as 104 with 4 of interest counts as 100.
                lData.OpenService("SELECT ISNULL(SUM(SaldoParcela - JuroAtraso),0) AS Valor FROM ExtratoCC WHERE IDterminal = " & glCommander.IDTerminal, "ExtratoCC", "CRP0001", False, True, 0)

        End Select

        ' With no row, txtTotalLiquidar keeps its previous value.
        If Not lData.EOF Then Me.txtTotalLiquidar.Value = Format(lData.Fields("Valor"), "#,###,##0.00")

        AtualizaMarcadores()

    End Sub

    ''' <summary>
    ''' Copies the settle flags of the open ExtratoCC rows onto the grid check boxes. For each table
    ''' row it scans the grid for the row with the same Titulo, Parc and Serie. The cost is table
    ''' rows times grid rows.
    ''' </summary>
    Private Sub AtualizaMarcadores()

        Dim lData As Recordset = New Recordset, lLin As Integer

        lData.OpenService("Select * from extratocc where saldoparcela > 0 and IDterminal = " & glCommander.IDTerminal & " order by datavcto, autonumero", "ExtratoCC", "CRP0001", False, True, 0)
        ' The marks come from ExtratoCC here, so grd_CellValueChanged must not write them back.
        fPorMarcar = False
        lData.MoveFirst()
        While Not lData.EOF
            For lLin = 0 To Me.grd.RowCount - 1
                If Not IsDBNull(grd.Rows(lLin).Cells(0).Value) Then
                    ' A grid Serie that is null is compared as an empty string, matching the empty
                    ' string Consultar stores for a missing series.
                    If lData.Fields("Titulo") = grd.Rows(lLin).Cells("Titulo").Value And lData.Fields("Parc") = grd.Rows(lLin).Cells("Parc").Value And lData.Fields("Serie") = glCommander.ValNull(grd.Rows(lLin).Cells("Serie").Value, "") Then
                        grd.Rows(lLin).Cells("PgtoSemJuro").Value = False
                        grd.Rows(lLin).Cells("PgtoComJuro").Value = False
                        If lData.Fields("PgtoComJuro") = 255 Then
                            grd.Rows(lLin).Cells("PgtoComJuro").Value = True
                            grd.Rows(lLin).Cells("PgtoSemJuro").Value = False
                        End If
                        ' When both flags are 255, this check runs last, so the without-interest
                        ' box wins.
                        If lData.Fields("PgtoSemJuro") = 255 Then
                            grd.Rows(lLin).Cells("PgtoSemJuro").Value = True
                            grd.Rows(lLin).Cells("PgtoComJuro").Value = False
                        End If
                        ' Only the first matching grid row is updated for each table row.
                        Exit For
                    End If
                Else
                    ' A grid row whose first cell is null gets both boxes cleared.
                    grd.Rows(lLin).Cells("PgtoSemJuro").Value = False
                    grd.Rows(lLin).Cells("PgtoComJuro").Value = False
                End If
            Next
            lData.MoveNext()
        End While
        fPorMarcar = True

    End Sub

    Private Sub cmdNenhum_Click(sender As Object, e As EventArgs) Handles cmdNenhum.Click
        DesmarcarTodos()
    End Sub

    ''' <summary>
    ''' Clears both settle flags on every row of this terminal, whatever the balance, and zeroes the
    ''' total before redrawing the check boxes.
    ''' </summary>
    Public Sub DesmarcarTodos()

        Dim lGuid As Guid = NewGuid()
        While Not ExecuteService("UPDATE ExtratoCC SET Apagar = 0, PgtoComJuro = 0, PgtoSemJuro = 0 WHERE IDterminal = " & glCommander.IDTerminal, "CRP0001", lGuid, False, True)
        End While
        Me.txtTotalLiquidar.Value = 0
        AtualizaMarcadores()

    End Sub

    ''' <summary>
    ''' Maps the operator's Operador.ContaCorrente setting to a side: 1 gives "R", 2 gives "P", and
    ''' any other value or a missing operator gives "". VerificaPermissoesForcli treats "" as no
    ''' restriction.
    ''' </summary>
    Public Function OperadorContaCorrente() As String

        Dim lData As Recordset = New Recordset, sRetorno As String = ""

        lData.OpenService("SELECT ContaCorrente FROM Operador WHERE Codigo = " & glCodigoOperador, "Operador", "GERAL", False, True, 0)
        If Not lData.EOF Then
            ' If a field read fails, the error is passed over and the result stays "".
            On Error Resume Next
            If lData.Fields("ContaCorrente") = 1 Then sRetorno = "R"
            If lData.Fields("ContaCorrente") = 2 Then sRetorno = "P"
            On Error GoTo 0
        End If
        OperadorContaCorrente = sRetorno
    End Function

    Private Sub txtForcli_LostFocus(sender As Object, e As EventArgs) Handles txtForcli.LostFocus

        ' The start date is looked up only for a positive code that differs from the last one
        ' looked up. Leaving the field again on the same customer therefore keeps a date the user
        ' has typed.
        If Me.txtForcli.Value > 0 And Me.txtForcli.Value <> fUltimoCliente Then
            Me.txtDataI.Text = RetornaData_PrimeiroTituloEmAberto(Me.txtForcli.Value)
            fUltimoCliente = CDbl(Me.txtForcli.Value)
        End If

    End Sub

    Private Sub txtForcli_TextChanged(sender As Object, e As EventArgs) Handles txtForcli.TextChanged

        ' Any edit of the customer code hides the previous customer's list and available-credit
        ' display until Consultar fills them again.
        Me.List1.Items.Clear()
        Me.List1.Visible = False
        Me.lblSaldoLimite.Text = ""
        Me.txtSaldoLimite.Visible = False

    End Sub

    ''' <summary>
    ''' Returns the earliest entry date among the customer's instalments whose signed balance is not
    ''' zero. When there is none, it falls back to the local setting ExtratoClienteDATAINICIAL, and
    ''' finally to "01/01/1900".
    ''' </summary>
    Public Function RetornaData_PrimeiroTituloEmAberto(byForcli As Double) As String

        Dim lData As Recordset = New Recordset, sCmd As String = ""

        sCmd = "select top 1 min(data) as data, sum(valor * tipocontas.tipoacao)"
        sCmd = sCmd & "from titulo "
        sCmd = sCmd & "inner join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
        sCmd = sCmd & "inner join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
        ' Entries without a date are left out, so MIN(data) is taken over dated entries only.
        sCmd = sCmd & "Where forcli = " & byForcli & " And data Is Not NULL "
        sCmd = sCmd & "group by titulo.controle, tituloparcelas.parcela "
        ' The test is <> 0 and not > 0, so an instalment left with a negative balance also counts
        ' as open here.
        sCmd = sCmd & "Having Sum(Valor * tipocontas.tipoacao) <> 0 "
        sCmd = sCmd & "order by min(data) "

        lData.OpenService(sCmd, "Titulo", "CRP0001", False, True, 0)

        If lData.EOF Then
            RetornaData_PrimeiroTituloEmAberto = glCommander.BuscaEntradaPadraoSQLite("ExtratoClienteDATAINICIAL", dbGeralLite)
        Else
            ' A value that is not a date, or that reads as "00:00:00", falls back to the stored
            ' default.
            If IsDate(lData.Fields("Data")) And lData.Fields("Data") <> "00:00:00" Then
                RetornaData_PrimeiroTituloEmAberto = lData.Fields("Data")
            Else
                RetornaData_PrimeiroTituloEmAberto = glCommander.BuscaEntradaPadraoSQLite("ExtratoClienteDATAINICIAL", dbGeralLite)
            End If
        End If

        ' Both an empty default and a "00:00:00" default end up as "01/01/1900", so txtDataI
        ' always receives a date string.
        If RetornaData_PrimeiroTituloEmAberto = "" Then
            RetornaData_PrimeiroTituloEmAberto = "01/01/1900"
        End If
        If RetornaData_PrimeiroTituloEmAberto = "00:00:00" Then
            RetornaData_PrimeiroTituloEmAberto = "01/01/1900"
        End If

        If lData.State = 1 Then lData.Close()

    End Function

    Private Sub chkSomenteAberto_CheckedChanged(sender As Object, e As EventArgs) Handles chkSomenteAberto.CheckedChanged
    End Sub

    Private Sub chkSomenteAberto_Click(sender As Object, e As EventArgs) Handles chkSomenteAberto.Click

        ' The open-only filter is applied when ExtratoCC is read, so only the grid is rebuilt,
        ' with no new query on the titles. Nothing happens while the grid is empty.
        If grd.RowCount > 0 Then AtualizaGrid()

    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        Consultar()
    End Sub

    Private Sub chkIgnorarJuroMora_Click(sender As Object, e As EventArgs) Handles chkIgnorarJuroMora.Click

        ' Interest is stored per row when Consultar runs, so toggling the check box must run the
        ' consultation again to recompute it. The red text flags that interest is being ignored.
        If grd.RowCount > 0 Then Consultar()
        If chkIgnorarJuroMora.Checked Then
            chkIgnorarJuroMora.ForeColor = Color.Red
        Else
            chkIgnorarJuroMora.ForeColor = Color.Black
        End If

    End Sub

    Private Sub chkComProduto_Click(sender As Object, e As EventArgs) Handles chkComProduto.Click

        If grd.RowCount > 0 Then Consultar()

    End Sub

    ''' <summary>
    ''' Keeps the two settle boxes exclusive for the clicked cell, then recomputes the total over
    ''' every grid row. A with-interest row adds SaldoParcela, and a without-interest row adds
    ''' SaldoParcela minus JuroAtraso. For example, 104 (4 of interest) with interest plus 52 (2 of
    ''' interest) without gives 104 + 50 = 154.
    ''' </summary>
    Private Sub ValorSelecionado(byRowIndex As Integer, byColIndex As Integer)

        Dim lROw As DataGridViewRow, pbTotalAPagar As Double

        If byColIndex = grd.Columns("PgtoComJuro").Index Then
            grd.Rows(byRowIndex).Cells("PgtoSemJuro").Value = False
        End If
        If byColIndex = grd.Columns("PgtoSemJuro").Index Then
            grd.Rows(byRowIndex).Cells("PgtoComJuro").Value = False
        End If

        ' Any failing statement in the loop is passed over, so a row whose cells cannot be read or
        ' added does not stop the sum.
        On Error Resume Next
        For Each lROw In grd.Rows
            Me.grd.Update()
            If lROw.Cells("PgtoComJuro").Value = True Then
                pbTotalAPagar = pbTotalAPagar + lROw.Cells("SaldoParcela").Value
                grd.Rows(lROw.Index).Cells("PgtoSemJuro").Value = False
            Else
                If lROw.Cells("PgtoSemJuro").Value = True Then
                    pbTotalAPagar = pbTotalAPagar + lROw.Cells("SaldoParcela").Value - lROw.Cells("JuroAtraso").Value
                    grd.Rows(lROw.Index).Cells("PgtoComJuro").Value = False
                End If
            End If
        Next
        txtTotalLiquidar.Value = Format(pbTotalAPagar, "#,###,##0.00")

    End Sub

    ''' <summary>
    ''' Colours each cell as it is painted. The SaldoParcela column is always yellow. Other cells
    ''' take the back colour of the summary box matching the row's COr class, so the grid and the
    ''' boxes share one legend. Rows without Controle, or without a class, stay white.
    ''' </summary>
    Private Sub grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting

        If Not IsDBNull(grd.Rows(e.RowIndex).Cells("Controle").Value) Then
            If e.ColumnIndex = grd.Columns("SaldoParcela").Index Then
                e.CellStyle.BackColor = Color.Yellow
                e.CellStyle.ForeColor = Color.Black
                Exit Sub
            End If
            If IsDBNull(grd.Rows(e.RowIndex).Cells("COr").Value) Then
                e.CellStyle.BackColor = Color.White
                e.CellStyle.ForeColor = Color.Black
            Else
                If grd.Rows(e.RowIndex).Cells("COr").Value = 0 Then 'Em Dia
                    e.CellStyle.BackColor = txtVal0.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 1 Then 'À Vencer
                    e.CellStyle.BackColor = txtVal1.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 2 Then 'A Receber / A Pagar
                    e.CellStyle.BackColor = txtVal2.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 3 Then 'Em Atraso
                    e.CellStyle.BackColor = txtVal3.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 4 Then 'Em Atraso a Mais de n dias ( 30 por exemplo )
                    e.CellStyle.BackColor = txtVal4.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 5 Then 'Parcelas Vencidas
                    e.CellStyle.BackColor = txtVal5.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
                If grd.Rows(e.RowIndex).Cells("COr").Value = 6 Then 'Parcelas a Vencer
                    e.CellStyle.BackColor = txtVal6.BackColor
                    e.CellStyle.ForeColor = Color.White
                End If
            End If
        Else
            e.CellStyle.BackColor = Color.White
            e.CellStyle.ForeColor = Color.Black
        End If

    End Sub

    Private Sub grd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellValueChanged

        ' fPorMarcar is False while the grid is being loaded or the boxes are set by code. It is
        ' also False while this handler runs, because ValorSelecionado changes cells, which raises
        ' this event again.
        If grd.RowCount = 0 Or fPorMarcar = False Then Exit Sub

        fPorMarcar = False
        ' Commits the pending edit first, so the clicked box already holds its new value when the
        ' total is computed.
        grd.EndEdit()

        Call ValorSelecionado(e.RowIndex, e.ColumnIndex)
        ' The flags are written to ExtratoCC after the exclusivity is applied, so the table never
        ' holds both set from a click.
        GravaMarcacao(e.RowIndex)

        fPorMarcar = True

    End Sub

    ''' <summary>
    ''' A check box cell otherwise commits only when it loses focus. Committing on the dirty state
    ''' makes CellValueChanged fire on the click itself.
    ''' </summary>
    Private Sub EndEditMode(sender As Object, e As EventArgs) Handles grd.CurrentCellDirtyStateChanged
        If grd.IsCurrentCellDirty Then
            grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in this order: grid not empty, server reachable, operator not blocked,
    ''' customer given, non-zero total, operator allowed on this side. Then settlement goes either
    ''' to LiquidacaoMultipla or to frmLiquidacao, and the statement is reloaded.
    ''' </summary>
    Private Sub cmdLiquidar_Click(sender As Object, e As EventArgs) Handles cmdLiquidar.Click

        Dim lData As Recordset = New Recordset, pbDtPgto As String

        If grd.RowCount = 0 Then Exit Sub
        If VerificaConexaoONLINE() = False Then
            MsgBox("Não é possivel liquidar." & vbNewLine & "Motivo: Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        Else
            ' A True result for Bloquear_Liquidação means the block applies. VerificaPermissao
            ' also keeps True when its query raises an error, so settlement is refused then too.
            If VerificaPermissao(PermissaoUsuario.Bloquear_Liquidação) Then
                MsgBox("Operador não tem permissão para Liquidação", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If
        If CDbl(Me.txtForcli.Text) = 0 Then
            MsgBox("Liquidação não permitida sem Cliente/Fornecedor informado", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If
        If CDbl(Me.txtTotalLiquidar.Text) = 0 Then
            MsgBox("Nenhum Valor para ser Liquidado.", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        Else
            If Not VerificaPermissoesForcli() Then Exit Sub
            ' The button stays disabled while the settlement dialog runs. It is re-enabled on
            ' cancel or after the reload below.
            Me.cmdLiquidar.Enabled = False

            If glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("LiquidacaoMultiplaDeTitulos", dbGeralLite), "**") = 1 Then
                LiquidacaoMultipla()
            Else
                ' The payment date is the server's date, not the local clock's.
                lData.OpenService("SELECT GETDATE()", "Data", "GERAL", False, True, 0)
                pbDtPgto = Format(CDate(lData.Fields(0)), "dd/MM/yyyy")
                If MsgBox("Confirmar Liquidação das Parcelas Marcadas ( Data Pgto = " & pbDtPgto & ") ?", MsgBoxStyle.Question + vbYesNo, "Mensagem") = MsgBoxResult.No Then
                    Me.cmdLiquidar.Enabled = True
                    Me.cmdLiquidar.Focus()
                    Exit Sub
                End If

                ' The values are set on the default frmLiquidacao instance before it is shown
                ' modally.
                frmLiquidacao.pbDataPgto = pbDtPgto
                frmLiquidacao.pbValorAPagar = Me.txtTotalLiquidar.Value
                frmLiquidacao.pbPgtoAteValor = 0
                frmLiquidacao.ShowDialog()
            End If
            ' The settlement changes balances, so the statement is rebuilt. The total is zeroed
            ' again here because Consultar can exit early without doing it.
            Call Consultar()
            Me.txtTotalLiquidar.Value = 0
            Me.cmdLiquidar.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the operator has a FormularioPermissao row with this code for the form
    ''' ExtratoCliente, reached through the operator's schema. A byOperador of 0 or less means the
    ''' current operator, glCodigoOperador.
    ''' </summary>
    Public Function VerificaPermissao(byPermissao As PermissaoUsuario, Optional byOperador As Integer = 0) As Boolean

        Dim lData As New Recordset, sRetorno As String = ""

        VerificaPermissao = True

        On Error Resume Next

        sRetorno = "select formulariopermissao.formulario from operadoresquema inner join formulario on operadoresquema.esquema = formulario.esquema  inner join cadprog on cadprog.codigo = formulario.codprog inner join formulariopermissao on formulariopermissao.sistema = formulario.sistema and formulariopermissao.esquema = formulario.esquema and cadprog.formulario = formulariopermissao.formulario where cadprog.FORMULARIO = 'ExtratoCliente' and codigopermissao = " & byPermissao
        If byOperador > 0 Then
            sRetorno = sRetorno & " and codoperador = " & byOperador
        Else
            sRetorno = sRetorno & " and codoperador = " & glCodigoOperador
        End If
        lData.OpenService(sRetorno, "operadoresquema", "GERAL", False, True, 0)
        ' Only a query that ran without error changes the result, so on failure the initial True
        ' stands.
        If Err.Number = 0 Then
            If lData.EOF Then
                VerificaPermissao = False
            Else
                VerificaPermissao = True
            End If
        End If

        On Error GoTo 0

    End Function

    ''' <summary>
    ''' The ExtratoCliente permissions VerificaPermissao checks; it concatenates the value into
    ''' "codigopermissao = ", so each value must be the back office's permission id
    ''' (FormularioPermissao.CodigoPermissao of form ExtratoCliente). Those ids are not known here:
    ''' the implicit values below are placeholders until they are.
    ''' </summary>
    Public Enum PermissaoUsuario
        Bloquear_Liquidação
        Permitir_liquidar_títulos_mesmo_que_o_operador_não_tenha_permissão_de_acessar_a_filial
    End Enum

    ''' <summary>
    ''' Reads the customer's statement into the grid: this terminal's ExtratoCC rows are replaced by
    ''' one row per instalment of the customer's titles, with its open balance, the late interest and
    ''' fine of CalculaJuroAtraso (none with chkIgnorarJuroMora) and its colour class. Also called on
    ''' the default instance by frmLiquidacaoManutencao after a settlement.
    ''' </summary>
    Public Sub Consultar()

        Dim lData As Recordset = New Recordset, lLinha As Recordset = New Recordset, lGuid As Guid = NewGuid()
        Dim sCmd As String, dDataPgto As Date, cSaldo As Decimal, cJuro As Decimal, nCor As Integer

        ' Consultar stops here with no customer, no server connection, or an unregistered code,
        ' leaving the previous ExtratoCC rows and grid in place.
        If CDbl(txtForcli.Text) = 0 Then Exit Sub
        If VerificaConexaoONLINE() = False Then
            MsgBox("Não é possível consultar." & vbNewLine & "Motivo: Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        End If

        ' ProcuraCadastro loads the customer record that Existe and Tabela read below.
        txtForcli.ProcuraCadastro()
        If Not txtForcli.Existe Then
            MsgBox("Cliente/Fornecedor não cadastrado.", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        lData.OpenService("SELECT GETDATE()", "Data", "GERAL", False, True, 0)
        ' Only the date part of the server time is kept, so interest days and the overdue class
        ' are whole days.
        dDataPgto = CDate(lData.Fields(0)).Date

        ' Rows are scoped by IDTerminal, so deleting this terminal's rows leaves other terminals'
        ' statements intact. The delete is retried until it succeeds.
        While Not ExecuteService("DELETE FROM ExtratoCC WHERE IDTerminal = " & glCommander.IDTerminal, "CRP0001", lGuid, False, True)
        End While

        ' One row per instalment (its group 1 entry); the balance and the last payment date come from
        ' all the entries of the instalment.
        sCmd = "SELECT Titulo.Controle, Titulo.Titulo, Titulo.Serie, Titulo.Filial, TituloParcelas.Parcela, TituloParcelas.Controle AS ControleTituloParcelas,"
        sCmd = sCmd & " TituloParcelas.DataVcto, TituloParcelas.Situacao, TituloParcelas.Portador, TituloParcelas.Comentario, ForcliAux.ForcliToleranciaAtraso,"
        sCmd = sCmd & " (SELECT COUNT(*) FROM TituloParcelas AS P INNER JOIN TipoContas AS T ON P.Tipo = T.Codigo WHERE P.ControleTitulo = Titulo.Controle AND T.Grupo = 1) AS Parcelas,"
        sCmd = sCmd & " (SELECT SUM(P.Valor * T.TipoAcao) FROM TituloParcelas AS P INNER JOIN TipoContas AS T ON P.Tipo = T.Codigo WHERE P.ControleTitulo = Titulo.Controle AND P.Parcela = TituloParcelas.Parcela) AS Saldo,"
        sCmd = sCmd & " (SELECT MAX(P.Data) FROM TituloParcelas AS P INNER JOIN TipoContas AS T ON P.Tipo = T.Codigo WHERE P.ControleTitulo = Titulo.Controle AND P.Parcela = TituloParcelas.Parcela AND T.Grupo = 2) AS DataUltimoPgto"
        sCmd = sCmd & " FROM Titulo INNER JOIN TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo"
        sCmd = sCmd & " INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
        sCmd = sCmd & " LEFT JOIN GERAL..ForcliAux AS ForcliAux ON Titulo.Forcli = ForcliAux.Forcli"
        ' The row selection takes only group 1 entries, one per instalment, while the subqueries
        ' above read every entry of the instalment.
        sCmd = sCmd & " WHERE TipoContas.Grupo = 1 AND Titulo.Forcli = " & txtForcli.Text
        If cmbRecPag.Text = "Receber" Then sCmd = sCmd & " AND Titulo.RecPag = 0" Else sCmd = sCmd & " AND Titulo.RecPag = 1"
        If CInt(txtFilial.Text) > 0 Then sCmd = sCmd & " AND Titulo.Filial = " & txtFilial.Text
        If IsDate(txtDataI.Text) Then sCmd = sCmd & " AND TituloParcelas.Data >= " & glCommander.DataPesquisa(CDate(txtDataI.Text))
        ' The end date is made inclusive by comparing with the next day. An end date D becomes <
        ' D+1, which takes in entries at any time on D.
        If IsDate(txtDataF.Text) Then sCmd = sCmd & " AND TituloParcelas.Data < " & glCommander.DataPesquisa(CDate(txtDataF.Text).AddDays(1))
        sCmd = sCmd & " ORDER BY TituloParcelas.DataVcto, Titulo.Titulo, TituloParcelas.Parcela"

        lData.OpenService(sCmd, "Titulo", "CRP0001", False, True, 0)
        While Not lData.EOF
            ' Carencia is set per row before CalculaJuroAtraso, which reads it for this customer's
            ' tolerance.
            Carencia = glCommander.ValNull(lData.Fields("ForcliToleranciaAtraso"), "**")
            cSaldo = glCommander.ValNull(lData.Fields("Saldo"), "**")
            cJuro = 0
            ' The class comes from the balance. A positive balance gives 5 if due before today,
            ' else 6. A settled instalment gives 3 when it has no payment date or the last payment
            ' fell on or before the due date, else 4. For example, a payment made two days late
            ' gives 4.
            If cSaldo > 0 Then
                If Not chkIgnorarJuroMora.Checked Then cJuro = CalculaJuroAtraso(cSaldo, CDate(lData.Fields("DataVcto")), dDataPgto)
                If CDate(lData.Fields("DataVcto")).Date < dDataPgto Then nCor = 5 Else nCor = 6
            ElseIf IsDBNull(lData.Fields("DataUltimoPgto")) OrElse CDate(lData.Fields("DataUltimoPgto")).Date <= CDate(lData.Fields("DataVcto")).Date Then
                nCor = 3
            Else
                nCor = 4
            End If

            lLinha.Add("", Nothing, Recordset.TP.Auto)
            lLinha.Add("IDTerminal", glCommander.IDTerminal, Recordset.TP.NUMERO)
            lLinha.Add("Controle", lData.Fields("Controle"), Recordset.TP.NUMERO)
            lLinha.Add("Titulo", lData.Fields("Titulo"), Recordset.TP.NUMERO)
            ' Parc is shown as instalment/total, for example 2/5. The total is the count of group
            ' 1 entries of the title.
            lLinha.Add("Parc", lData.Fields("Parcela") & "/" & lData.Fields("Parcelas"), Recordset.TP.STR)
            lLinha.Add("Parcela", lData.Fields("Parcela"), Recordset.TP.NUMERO)
            lLinha.Add("Serie", glCommander.ValNull(lData.Fields("Serie"), ""), Recordset.TP.STR)
            lLinha.Add("Filial", lData.Fields("Filial"), Recordset.TP.NUMERO)
            lLinha.Add("Forcli", txtForcli.Text, Recordset.TP.NUMERO)
            lLinha.Add("NomeForcli", txtNomeForcli.Text, Recordset.TP.STR)
            lLinha.Add("Situacao", glCommander.ValNull(lData.Fields("Situacao"), "**"), Recordset.TP.NUMERO)
            lLinha.Add("Portador", glCommander.ValNull(lData.Fields("Portador"), "**"), Recordset.TP.NUMERO)
            lLinha.Add("DataVcto", lData.Fields("DataVcto"), Recordset.TP.DataHora)
            lLinha.Add("Comentario", glCommander.ValNull(lData.Fields("Comentario"), ""), Recordset.TP.STR)
            ' SaldoParcela carries the interest. JuroAtraso is stored apart so the
            ' without-interest amount can be taken as their difference.
            lLinha.Add("SaldoParcela", cSaldo + cJuro, Recordset.TP.NUMERO)
            lLinha.Add("JuroAtraso", cJuro, Recordset.TP.NUMERO)
            lLinha.Add("ControleTituloParcelas", lData.Fields("ControleTituloParcelas"), Recordset.TP.NUMERO)
            lLinha.Add("COr", nCor, Recordset.TP.NUMERO)
            ' Each insert gets its own Guid, and the same Guid is kept across retries of that
            ' insert.
            lGuid = NewGuid()
            While Not ExecuteService("INSERT INTO ExtratoCC " & lLinha.Insert(False), "CRP0001", lGuid, False, True)
            End While
            lData.MoveNext()
        End While

        txtLimiteCredito.Value = glCommander.ValNull(txtForcli.Tabela("LimiteCredito"), "**")
        txtSaldo.Value = BuscarSaldo(CLng(txtForcli.Text), "")
        ' The available credit shows only for a positive limit. For example, a limit of 5000 and a
        ' balance of 1800 show 3200.
        If CDec(txtLimiteCredito.Value) > 0 Then
            lblSaldoLimite.Text = "Disponível:"
            txtSaldoLimite.Value = CDec(txtLimiteCredito.Value) - CDec(txtSaldo.Value)
            txtSaldoLimite.Visible = True
        End If

        ' Totais reads the titles directly. AtualizaGrid must come after the inserts above, since
        ' it reads them back from ExtratoCC.
        Totais()
        AtualizaGrid()
        Me.txtTotalLiquidar.Value = 0

    End Sub

    ''' <summary>
    ''' Late interest and fine on an open balance paid on byDataPgto: none up to the grace days
    ''' (DiasCarenciaJuro, and the customer's ForcliToleranciaAtraso); past them the branch's
    ''' TaxaJuroMensal % a month, per day since the due date, plus MultaPorAtraso % once the delay
    ''' passes DiasMulta days. Example: 100,00 twenty days late at 3% and 2% gives 2,00 + 2,00.
    ''' </summary>
    Public Function CalculaJuroAtraso(ByVal bySaldo As Decimal, ByVal byDataVcto As Date, ByVal byDataPgto As Date) As Decimal

        ' Whole days between the date parts. For example, a due date of the 10th paid on the 30th
        ' gives 20.
        Dim nDias As Long = DateDiff(DateInterval.Day, byDataVcto.Date, byDataPgto.Date)
        Dim cJuro As Decimal

        ' Interest starts only when the delay exceeds both grace values. For example, 10 days late
        ' with a 10-day customer tolerance gives 0.
        If bySaldo <= 0 Or nDias <= 0 Or nDias <= fCarencia Or nDias <= Carencia Then Return 0
        ' The monthly rate is spread over a 30-day month and multiplied by the days late.
        cJuro = bySaldo * glCommander.ValNull(gltblFilial("TaxaJuroMensal"), "**") / 100 / 30 * nDias
        If nDias > fDiasMulta Then cJuro = cJuro + bySaldo * glCommander.ValNull(gltblFilial("MultaPorAtraso"), "**") / 100
        ' The result is rounded to two decimals before it is added to the balance stored in
        ' ExtratoCC.
        Return Math.Round(cJuro, 2)

    End Function

    ''' <summary>Refreshes the grid from this terminal's ExtratoCC rows (only open ones with chkSomenteAberto).</summary>
    Private Sub AtualizaGrid()

        Dim lData As Recordset = New Recordset, lTabela As DataTable, sCmd As String

        sCmd = "SELECT Controle, Titulo, Parc, Serie, Filial, DataVcto, SaldoParcela, JuroAtraso, PgtoComJuro, PgtoSemJuro, Comentario, COr, AutoNumero"
        sCmd = sCmd & " FROM ExtratoCC WHERE IDTerminal = " & glCommander.IDTerminal
        If chkSomenteAberto.Checked Then sCmd = sCmd & " AND SaldoParcela > 0"
        sCmd = sCmd & " ORDER BY DataVcto, AutoNumero"
        lData.OpenService(sCmd, "ExtratoCC", "CRP0001", False, True, 0)

        ' The two settle flags (0/255 in ExtratoCC) show as check boxes.
        lTabela = lData.DataTable.Clone()
        lTabela.Columns("PgtoComJuro").DataType = GetType(Boolean)
        lTabela.Columns("PgtoSemJuro").DataType = GetType(Boolean)
        For Each lLinha As DataRow In lData.DataTable.Rows
            ' Each value of a Boolean column is stored as v <> 0, so 255 shows checked and 0
            ' unchecked. All other values are copied unchanged.
            lTabela.Rows.Add(lLinha.ItemArray.Select(Function(v, i) If(lTabela.Columns(i).DataType Is GetType(Boolean), CObj(v <> 0), v)).ToArray())
        Next

        ' While the grid is bound, CellValueChanged must not write the loaded flags back.
        fPorMarcar = False
        grd.AutoGenerateColumns = True
        grd.AllowUserToAddRows = False
        grd.RowHeadersVisible = False
        grd.DataSource = lTabela
        For Each lColuna As DataGridViewColumn In grd.Columns
            ' Only the two flag columns can be edited. Every other column is read-only.
            lColuna.ReadOnly = Not (lColuna.Name = "PgtoComJuro" Or lColuna.Name = "PgtoSemJuro")
        Next
        grd.Columns("SaldoParcela").DefaultCellStyle.Format = "#,##0.00"
        grd.Columns("JuroAtraso").DefaultCellStyle.Format = "#,##0.00"
        ' COr stays in the grid for CellFormatting, and AutoNumero for GravaMarcacao, even though
        ' both are hidden.
        grd.Columns("COr").Visible = False
        grd.Columns("AutoNumero").Visible = False
        cmdNenhumReg.Visible = (grd.RowCount = 0)
        fPorMarcar = True

    End Sub

    ''' <summary>Writes the settle flags of a grid row to its ExtratoCC row, where the settlement reads them.</summary>
    Private Sub GravaMarcacao(ByVal byRowIndex As Integer)

        Dim lGuid As Guid = NewGuid(), lRow As DataGridViewRow = grd.Rows(byRowIndex)

        ' A checked box is written as 255 and an unchecked one as 0. The row is keyed by
        ' AutoNumero, which AtualizaGrid loads into the hidden column.
        While Not ExecuteService("UPDATE ExtratoCC SET PgtoComJuro = " & If(lRow.Cells("PgtoComJuro").Value = True, 255, 0) & ", PgtoSemJuro = " & If(lRow.Cells("PgtoSemJuro").Value = True, 255, 0) &
                                 " WHERE AutoNumero = " & lRow.Cells("AutoNumero").Value, "CRP0001", lGuid, False, True)
        End While

    End Sub

    ''' <summary>
    ''' cmdLiquidar runs it instead of frmLiquidacao when LiquidacaoMultiplaDeTitulos is 1: the marked
    ''' titles go straight to the settlement, paid on the server's date.
    ''' </summary>
    Private Sub LiquidacaoMultipla()

        Dim lData As Recordset = New Recordset

        ' Unlike the frmLiquidacao path, there is no confirmation question and no total is passed,
        ' only the server date as dd/MM/yyyy.
        lData.OpenService("SELECT GETDATE()", "Data", "GERAL", False, True, 0)
        frmLiquidacaoManutencao.pbDataPgto = Format(CDate(lData.Fields(0)), "dd/MM/yyyy")
        frmLiquidacaoManutencao.ShowDialog()

    End Sub

    ''' <summary>
    ''' cmdLiquidar stops when this returns False: an operator limited to one side of the current
    ''' account (OperadorContaCorrente, R or P) settles only titles of that side.
    ''' </summary>
    Private Function VerificaPermissoesForcli() As Boolean

        Dim sConta As String = OperadorContaCorrente()

        ' The first letter of the combo text is compared with the operator's side, so "Receber" is
        ' "R". For example, an operator limited to P is refused on receivables. An empty side
        ' allows both.
        If sConta <> "" And sConta <> Microsoft.VisualBasic.Left(cmbRecPag.Text, 1) Then
            MsgBox("Operador não tem permissão para liquidar contas a " & LCase(cmbRecPag.Text) & ".", MsgBoxStyle.Critical, "Mensagem")
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Whether the operator may reach the branch (frmLiquidacaoManutencao, per title row): an operator
    ''' with no OperadorFilial rows reaches every branch, otherwise only those listed.
    ''' </summary>
    Public Function OperadorPermissaoFilial(ByVal byOperador As Long, ByVal byFilial As Integer) As Boolean

        Dim lData As Recordset = New Recordset

        lData.OpenService("SELECT Filial FROM OperadorFilial WHERE Operador = " & byOperador, "OperadorFilial", "GERAL", False, True, 0)
        ' An operator with no rows reaches every branch. Otherwise the loop returns on the first
        ' listed branch that matches.
        If lData.EOF Then Return True
        While Not lData.EOF
            If lData.Fields("Filial") = byFilial Then Return True
            lData.MoveNext()
        End While
        Return False

    End Function

    ''' <summary>
    ''' The open amount of one instalment: its entries signed by TipoContas.TipoAcao (the instalment +,
    ''' payments and discounts -, interest and change +). frmLiquidacaoManutencao compares it with 0.
    ''' </summary>
    Public Function ValorTituloEmAberto(ByVal byControleTitulo As Double, ByVal byParcela As Integer) As Decimal

        Dim lData As Recordset = New Recordset

        ' ISNULL makes an instalment with no entries read as 0. For example, an instalment of 100
        ' with a payment of 60 gives 40.
        lData.OpenService("SELECT ISNULL(SUM(TituloParcelas.Valor * TipoContas.TipoAcao), 0) AS Saldo FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo" &
                          " WHERE TituloParcelas.ControleTitulo = " & byControleTitulo & " AND TituloParcelas.Parcela = " & byParcela, "TituloParcelas", "CRP0001", False, True, 0)
        Return glCommander.ValNull(lData.Fields("Saldo"), "**")

    End Function

End Class
