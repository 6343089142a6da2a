' Lets the user request GTIN lookups, follow their results in a grid, and copy the returned NCM,
' CEST or IgnorarNFe flag onto the matching product. Barcodes come from typed input, from the
' movements in pbControleMovimentos, or from the products in pbCodigoProdutos. ProcuraBarra
' gathers them into fMovimentoBarras, and ConsultarGTIN reuses or inserts one ConsultaGTIN row per
' code for the current day. Each Controle it gets is appended to fControles, which AtualizaGrid
' uses as the filter for its query into fTblAtualiza. The timer re-runs that refresh while any row
' still has status 0, and a double-click writes the chosen difference back and refreshes.
Imports CentralDranolix.Net
Imports SQLiteData

Public Class frmConsultaGTIN
    ''' <summary>
    ''' Holds the result of the last AtualizaGrid query. The grid is bound to a copy of its
    ''' DataTable, so the double-click handler matches grid rows back to this recordset by Controle.
    ''' </summary>
    Private fTblAtualiza As New Recordset
    ''' <summary>
    ''' fMovimentoBarras is a comma-separated barcode list built by ProcuraBarra and passed whole to
    ''' ConsultarGTIN. fControles is a comma-separated list of ConsultaGTIN.Controle values that
    ''' becomes the IN filter of AtualizaGrid.
    ''' </summary>
    Private fMovimentoBarras As String, fControles As String
    ''' <summary>
    ''' fAtualizando is set for the length of AtualizaGrid so the timer does not start another
    ''' refresh. fTemRegistrosAguardando records whether the last refresh found a row with status 0.
    ''' </summary>
    Private fAtualizando As Boolean, fTemRegistrosAguardando As Boolean
    Private fFuncoesGrid As New Grid
    ''' <summary>
    ''' Comma-separated lists that are placed directly into IN clauses. They must be set before the
    ''' form loads, because Load calls ProcuraBarra. If both are set, the movement list is used and
    ''' the product list is ignored.
    ''' </summary>
    Public pbControleMovimentos As String, pbCodigoProdutos As String

    ''' <summary>
    ''' The checkbox changes the join condition in ProcuraBarra, so the barcode list and the button
    ''' are rebuilt.
    ''' </summary>
    Private Sub chkConsultarGTINIgnorarNFe_CheckedChanged(sender As Object, e As EventArgs) Handles chkConsultarGTINIgnorarNFe.CheckedChanged
        ProcuraBarra()
    End Sub

    Private Sub cmdConsultarGTIN_Click(sender As Object, e As EventArgs) Handles cmdConsultarGTIN.Click
        ' A cancelled InputBox returns an empty string, which ConsultarGTIN drops because it holds
        ' no digits. The user may also type a comma-separated list.
        ConsultarGTIN(InputBox("Informe o GTIN que deseja consultar:", "Mensagem"))
    End Sub

    Private Sub cmdConsultarGTINNota_Click(sender As Object, e As EventArgs) Handles cmdConsultarGTINNota.Click
        ' Disabled after one use so the same list is not submitted again. Only ProcuraBarra
        ' enables it again.
        cmdConsultarGTINNota.Enabled = False
        ConsultarGTIN(fMovimentoBarras)
    End Sub

    Private Sub cmdConsultasDoDia_Click(sender As Object, e As EventArgs) Handles cmdConsultasDoDia.Click
        Dim sql As String, tbl As New Recordset
        ' Replaces the current list instead of appending to it. The query has no Filial condition,
        ' so every lookup stamped with the current day is shown.
        fControles = ""
        sql = " SELECT Controle"
        sql = sql & " FROM ConsultaGTIN"
        ' The two bounds cover the current day from its first second to its last.
        sql = sql & " WHERE DataAlt BETWEEN " & glCommander.DataPesquisaHora(Today & " 00:00:00") & " AND " & glCommander.DataPesquisaHora(Today & " 23:59:59")
        tbl.OpenService(sql, "ConsultaGTIN", "GERAL", False, True, 0)
        While Not tbl.EOF()
            If fControles <> "" Then fControles &= ","
            fControles &= tbl.Fields("Controle")

            tbl.MoveNext()
        End While

        AtualizaGrid()
    End Sub

    Private Sub frmConsultaGTIN_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmConsultaGTIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Columns must exist before any data is bound, since automatic column generation is turned
        ' off in MontaGrid.
        MontaGrid()

        ProcuraBarra()
    End Sub

    Public Sub ProcuraBarra()
        Dim tbl As New RecordsetSQLite, sql As String, movimento As String
        ' Reset first, so a rebuild that finds no barcode leaves the button blank and disabled.
        fMovimentoBarras = ""
        cmdConsultarGTINNota.Text = ""
        cmdConsultarGTINNota.Enabled = False

        If Trim(pbControleMovimentos) <> "" Then
            movimento = "" : Dim nota As String = ""
            ' The barcode typed on the movement item wins when it is non-blank; otherwise the
            ' product's registered barcode is used. This branch reads through dbCupomLite, while
            ' the product branch goes through OpenService.
            sql = "SELECT Movimento.Nota, Movimento.Serie, CASE WHEN LTRIM(RTRIM(MovimentoItem.BarraItem)) <> '' THEN MovimentoItem.BarraItem ELSE ProdutoBarra.Barra END AS Barra"
            sql = sql & " FROM Movimento"
            sql = sql & " INNER JOIN MovimentoItem ON Movimento.Controle = MovimentoItem.ItemControle"
            sql = sql & " INNER JOIN PDV.Produto AS Produto ON Produto.Codigo = MovimentoItem.Produto"
            sql = sql & " LEFT JOIN PDV.ProdutoBarra AS ProdutoBarra ON Produto.Codigo = ProdutoBarra.Produto"
            ' The condition is appended before WHERE, so it belongs to the LEFT JOIN's ON clause.
            ' A product whose barcodes are all filtered out still yields a row, with a null Barra,
            ' instead of removing the movement row.
            If chkConsultarGTINIgnorarNFe.Checked = False Then sql &= " AND ProdutoBarra.IgnorarNFe <> 1"
            sql = sql & " WHERE Movimento.Controle IN (" & pbControleMovimentos & ")"
            sql = sql & " ORDER BY Movimento.Serie, Movimento.Nota"
            tbl.Open(sql, dbCupomLite, True, 0, 10, 0)
            While tbl.EOF = False
                ' Blank barcodes and "0" are skipped. Duplicates are kept, so a code that appears
                ' on two items is queried twice, and ConsultarGTIN reuses the row made on the
                ' first pass.
                If Trim(glCommander.ValNull(tbl("Barra"), "")) <> "" And Trim(glCommander.ValNull(tbl("Barra"), "")) <> "0" Then
                    If fMovimentoBarras <> "" Then fMovimentoBarras &= ","
                    fMovimentoBarras &= tbl("Barra")
                End If

                ' Because rows are ordered by Serie then Nota, the rows of one note are adjacent
                ' and each note is labelled once. Rows for notes 10-1, 10-1 and 11-1 give "10,
                ' 11". Equal numbers in different series appear twice, for example "10, 10".
                If nota <> tbl("Nota") & "-" & tbl("serie") Then
                    nota = tbl("Nota") & "-" & tbl("serie")
                    If movimento <> "" Then movimento &= ", "
                    movimento &= tbl("Nota")
                End If

                tbl.MoveNext()
            End While

            If fMovimentoBarras <> "" Then
                cmdConsultarGTINNota.Text = "Consultar GTIN da(s) Nota(s) " & movimento
                cmdConsultarGTINNota.Enabled = True
            End If
        Else
            If Trim(pbCodigoProdutos) <> "" Then
                ' Product branch: reads through OpenService with unprefixed tables, unlike the
                ' SQLite query above.
                sql = "SELECT Produto.Codigo, Produto.Nome, ProdutoBarra.Barra"
                sql = sql & " FROM Produto"
                sql = sql & " LEFT JOIN ProdutoBarra ON Produto.Codigo = ProdutoBarra.Produto"
                If chkConsultarGTINIgnorarNFe.Checked = False Then sql &= " AND ProdutoBarra.IgnorarNFe <> 1"
                sql = sql & " WHERE Produto.Codigo IN (" & pbCodigoProdutos & ")"
                tbl.OpenService(sql, "Produto", "GERAL", False, True)

                ' The button label names only the first returned product, although barcodes are
                ' collected from every product in the list.
                If tbl.EOF = False Then
                    Dim produtoTexto As String = tbl("Codigo") & " - " & tbl("nome")
                    While tbl.EOF = False
                        ' Unlike the movement branch, this one does not skip a barcode of "0".
                        If Trim(glCommander.ValNull(tbl("Barra"), "")) <> "" Then
                            If fMovimentoBarras <> "" Then fMovimentoBarras &= ","
                            fMovimentoBarras &= tbl("Barra")
                        End If

                        tbl.MoveNext()
                    End While

                    If fMovimentoBarras <> "" Then
                        cmdConsultarGTINNota.Text = "Consultar GTIN do produto " & produtoTexto
                        cmdConsultarGTINNota.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub grd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        ' An empty Source means AtualizaGrid has not run yet, so there is nothing to match.
        If fTblAtualiza.Source = "" Then Return
        ' The cursor may sit anywhere after an earlier search. It is rewound, then scanned forward
        ' until its Controle equals the one in the current grid row.
        If fTblAtualiza.DataTable.Rows.Count > 0 Then fTblAtualiza.MoveFirst()
        While fTblAtualiza.EOF = False AndAlso fTblAtualiza.Fields("Controle") <> grd.CurrentRow.Cells("Controle").Value
            fTblAtualiza.MoveNext()
        End While
        If fTblAtualiza.EOF = True Then Return
        ' Lookups without a linked product (ProdutoCodigo from the OUTER APPLY) have nothing to
        ' update.
        If glCommander.ValNull(fTblAtualiza.Fields("ProdutoCodigo"), "**") = 0 Then Return

        Dim tbl As New Recordset, alterarNCM As Boolean, alterarCEST As Boolean, alterarIgnorarNFe As Boolean
        alterarNCM = False : alterarCEST = False : alterarIgnorarNFe = False

        ' The clicked column picks the action: NCM only, CEST only, toggle IgnorarNFe, or any
        ' other column for both differences.
        If grd.CurrentCell.ColumnIndex = grd.Columns("NCM").Index Then
            ' NCMDif and CESTDif come from AtualizaGrid's query and are 1 only for completed
            ' lookups whose value differs from the product's.
            If glCommander.ValNull(fTblAtualiza.Fields("NCMDif"), "**") = 0 Then Return
            If MsgBox("Confirma alteração do NCM?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção") = MsgBoxResult.No Then Return
            alterarNCM = True
        ElseIf grd.CurrentCell.ColumnIndex = grd.Columns("CEST").Index Then
            If glCommander.ValNull(fTblAtualiza.Fields("CESTDif"), "**") = 0 Then Return
            If MsgBox("Confirma alteração do CEST?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção") = MsgBoxResult.No Then Return
            alterarCEST = True
        ElseIf grd.CurrentCell.ColumnIndex = grd.Columns("IgnorarNFe").Index Then
            ' The query turns the flag into 'SIM' or an empty string, so an empty value means the
            ' barcode is not currently ignored.
            If fTblAtualiza.Fields("IgnorarNFe") = "" Then
                If MsgBox("Confirma alteração para ignorar na NF-e?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção") = MsgBoxResult.No Then Return
            Else
                If MsgBox("Confirma alteração para não ignorar na NF-e?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção") = MsgBoxResult.No Then Return
            End If
            alterarIgnorarNFe = True
        Else
            ' Any other column needs at least one difference. After confirmation, each flag equal
            ' to 1 is applied.
            If glCommander.ValNull(fTblAtualiza.Fields("NCMDif"), "**") = 0 And glCommander.ValNull(fTblAtualiza.Fields("CESTDif"), "**") = 0 Then Return
            If MsgBox("Confirma alteração do CEST/NCM?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção") = MsgBoxResult.No Then Return
            If glCommander.ValNull(fTblAtualiza.Fields("NCMDif"), "**") = 1 Then alterarNCM = True
            If glCommander.ValNull(fTblAtualiza.Fields("CESTDif"), "**") = 1 Then alterarCEST = True
        End If

        If alterarIgnorarNFe = True Then
            tbl.Add("", Nothing, Recordset.TP.Nenhum)
            ' Toggles the stored value: 'SIM' becomes 0, anything else becomes 1. The update
            ' matches on Barra or BarraTexto equal to the GTIN, like the OUTER APPLY that found
            ' the product.
            If fTblAtualiza.Fields("IgnorarNFe") <> "" Then
                tbl.Add("IgnorarNFe", 0, Recordset.TP.Numero)
            Else
                tbl.Add("IgnorarNFe", 1, Recordset.TP.Numero)
            End If

            glCommander.AtribuirDataOperador(tbl)
            Service.ExecuteService("UPDATE ProdutoBarra " & tbl.Update(False) & " WHERE Produto = " & fTblAtualiza.Fields("ProdutoCodigo") & " AND (ProdutoBarra.Barra = " & fTblAtualiza.Fields("GTIN") & " OR ProdutoBarra.BarraTexto = '" & fTblAtualiza.Fields("GTIN") & "')", "GERAL", Guid.NewGuid(), False, True)
        Else
            If alterarNCM = False And alterarCEST = False Then Return
            tbl.Add("", Nothing, Recordset.TP.Nenhum)
            If alterarNCM = True Then tbl.Add("NCM", fTblAtualiza.Fields("NCM"), Recordset.TP.Texto)
            ' The CEST is compared with Produto.CodigoCEST after its dots are removed, so digits
            ' are reformatted with the mask before saving. For example, 2800100 becomes 28.001.00.
            If alterarCEST = True Then tbl.Add("CodigoCEST", Format(glCommander.SoNumeros(fTblAtualiza.Fields("CEST"), ""), "00\.000\.00"), Recordset.TP.Texto)
            glCommander.AtribuirDataOperador(tbl)
            Service.ExecuteService("UPDATE Produto " & tbl.Update(False) & " WHERE Codigo = " & fTblAtualiza.Fields("ProdutoCodigo"), "GERAL", Guid.NewGuid(), False, True)

            ' If the returned NCM is not in LivNCM, it is inserted with the NCM also used as Nome.
            ' The next refresh then reports NCMTemCadastro = 1 for it.
            If alterarNCM = True And fTblAtualiza.Fields("NCMTemCadastro") = 0 Then
                ' tbl still holds the Produto update fields, and the leading empty entry is added
                ' again before the LivNCM fields, as in every other field set built in this form.
                tbl.Add("", Nothing, Recordset.TP.Nenhum)
                tbl.Add("NCM", fTblAtualiza.Fields("NCM"), Recordset.TP.Texto)
                tbl.Add("Nome", fTblAtualiza.Fields("NCM"), Recordset.TP.Texto)
                glCommander.AtribuirDataOperador(tbl)
                Service.ExecuteService("INSERT INTO LivNCM " & tbl.Insert(False), "GERAL", Guid.NewGuid(), False, True)
            End If
        End If

        ' The refresh recomputes NCMDif and CESTDif, so a written cell loses its difference
        ' colour.
        AtualizaGrid()
    End Sub

    Public Sub ConsultarGTIN(byGTIN As String)
        ' Input with no digits anywhere is ignored before any query is made.
        If glCommander.SoNumeros(byGTIN, "") = "" Then Return

        Dim tbl As New Recordset, tblInsert As New Recordset
        Dim gtins() As String, ctrX As Long, controle As Double, houveNovaConsulta As Boolean
        houveNovaConsulta = False
        ' Each comma-separated piece is reduced to its digits, and pieces that end up empty are
        ' skipped.
        gtins = Split(byGTIN, ",")
        For ctrX = 0 To UBound(gtins)
            If glCommander.SoNumeros(gtins(ctrX), "") <> "" Then
                ' Reuses today's row for this GTIN unless its status is 2. A code that errored, or
                ' was only looked up on an earlier day, gets a new row.
                tbl.OpenService("SELECT Controle FROM ConsultaGTIN WHERE GTIN = '" & glCommander.SoNumeros(gtins(ctrX), "") & "' AND Status <> 2" & " AND DataAlt BETWEEN " & glCommander.DataPesquisaHora(Today & " 00:00:00") & " AND " & glCommander.DataPesquisaHora(Today & " 23:59:59"), "ConsultaGTIN", "GERAL", False, True, 0)
                If tbl.EOF = True Then
                    ' tblInsert is reused on every pass, and each pass starts again with the
                    ' leading empty entry.
                    tblInsert.Add("", Nothing, Recordset.TP.Nenhum)
                    tblInsert.Add("Filial", gltblFilial("Codigo"), Recordset.TP.Numero)
                    tblInsert.Add("GTIN", glCommander.SoNumeros(gtins(ctrX), ""), Recordset.TP.Numero)
                    glCommander.AtribuirDataOperador(tblInsert)
                    ' Controle is sent as "@Controle", and the value ExecuteServiceID returns is
                    ' taken as the new row's Controle.
                    tblInsert.Add("Controle", "@Controle", Recordset.TP.Numero)
                    controle = Service.ExecuteServiceID("INSERT INTO ConsultaGTIN " & tblInsert.Insert(False), "GERAL", Guid.NewGuid(), False, True)
                Else
                    controle = tbl.Fields("Controle")
                End If

                ' Both reused and new rows are appended, so repeated codes can list a Controle
                ' twice; the IN filter accepts that.
                If fControles <> "" Then fControles &= ","
                fControles &= controle
                houveNovaConsulta = True
            End If
        Next

        ' Refreshes only when at least one piece held digits.
        If houveNovaConsulta = True Then AtualizaGrid()
    End Sub

    Public Sub AtualizaGrid()
        Dim sql As String, item As Double = 0

        fAtualizando = True

        Try
            ' Remembers the selected row's Controle so it can be reselected after rebinding. When
            ' no row is selected, the exception is swallowed and item stays 0.
            item = grd.SelectedRows(0).Cells("Controle").Value
        Catch ex As Exception

        End Try

        sql = "SELECT ConsultaGTIN.Controle, ConsultaGTIN.Filial, ConsultaGTIN.GTIN, ConsultaGTIN.Status, ConsultaGTIN.xProd, ConsultaGTIN.NCM, ConsultaGTIN.CEST,"
        sql = sql & " ConsultaGTIN.MensagemConsulta, Produto.Codigo AS ProdutoCodigo, Produto.IgnorarNFe,"
        ' A difference counts only for a completed lookup (status 3) linked to a product. For
        ' CEST, a blank returned value never counts, and the product's dots are stripped by the
        ' APPLY below before comparing.
        sql = sql & " CASE WHEN ISNULL(Produto.NCM,'') <> ISNULL(ConsultaGTIN.NCM,'') AND ConsultaGTIN.Status = 3 AND ISNULL(Produto.Codigo,0) > 0 THEN 1 ELSE 0 END AS NCMDif,"
        sql = sql & " CASE WHEN ISNULL(Produto.CodigoCEST,'') <> ISNULL(ConsultaGTIN.CEST,'') AND ConsultaGTIN.Status = 3 AND ISNULL(Produto.Codigo,0) > 0 AND ISNULL(ConsultaGTIN.CEST,'') <> '' THEN 1 ELSE 0 END AS CESTDif,"
        ' Status 1 has no label and shows blank, although RetornaCor still gives it a colour.
        sql = sql & " CASE Status WHEN 0 THEN 'AGUARDANDO' WHEN 2 THEN 'ERRO' WHEN 3 THEN 'CONCLUÍDO' ELSE ''END AS StatusNome,"
        sql = sql & " CASE WHEN LivNCM.NCM IS NULL THEN 0 ELSE 1 END AS NCMTemCadastro"
        sql = sql & " FROM ConsultaGTIN"
        sql = sql & " LEFT JOIN LivNCM ON ConsultaGTIN.NCM = LivNCM.NCM"
        ' The OUTER APPLY with TOP 1 keeps exactly one product per lookup even when several
        ' barcodes match. It also keeps lookups with no match, whose product columns are then
        ' null.
        sql = sql & " OUTER APPLY("
        sql = sql & "   SELECT TOP 1 Produto.Codigo, Produto.Nome, Produto.NCM, REPLACE(Produto.CodigoCEST,'.','') AS CodigoCEST, ProdutoBarra.Barra, ProdutoBarra.BarraTexto,"
        sql = sql & "   CASE WHEN ProdutoBarra.IgnorarNFe = 1 THEN 'SIM' ELSE '' END AS IgnorarNFe"
        sql = sql & "   FROM Produto"
        sql = sql & "   INNER JOIN ProdutoBarra ON Produto.Codigo = ProdutoBarra.Produto"
        sql = sql & "   WHERE (ProdutoBarra.Barra = ConsultaGTIN.GTIN OR ProdutoBarra.BarraTexto = ConsultaGTIN.GTIN)"
        sql = sql & " ) AS Produto"
        If fControles <> "" Then
            sql &= " WHERE ConsultaGTIN.Controle IN (" & fControles & ")"
        Else
            ' An empty list would produce IN (), which is invalid SQL, so the query filters on
            ' Controle -1 instead and the grid still gets its column layout.
            sql = sql & " WHERE ConsultaGTIN.Controle =-1"
        End If
        sql = sql & " ORDER BY ConsultaGTIN.DataAlt DESC"

        fTblAtualiza.OpenService(sql, "ConsultaGTIN", "GERAL", False, True, 0)
        ' The scan stops at the first status 0 row, and the cursor is then rewound for the
        ' double-click search.
        fTemRegistrosAguardando = False
        If fTblAtualiza.EOF = False Then
            While fTblAtualiza.EOF = False
                If fTblAtualiza.Fields("Status") = 0 Then
                    fTemRegistrosAguardando = True
                    Exit While
                End If

                fTblAtualiza.MoveNext()
            End While

            fTblAtualiza.MoveFirst()
        End If
        ' Binds to a copy, so the next OpenService into fTblAtualiza does not change the data
        ' under the grid while it is displayed.
        grd.DataSource = fTblAtualiza.DataTable.Copy().DefaultView
        If item > 0 Then
            ' Reselects the row with the remembered Controle if it is still in the result. The row
            ' becomes current through its Controle cell.
            If getGridRowIndex("Controle", item, grd) >= 0 Then grd.CurrentCell = grd.Rows(getGridRowIndex("Controle", item, grd)).Cells("Controle")
        End If

        fAtualizando = False
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Polls only while a lookup is waiting and no refresh is running. Once a refresh finds no
        ' status 0 row, the ticks do nothing.
        If fAtualizando = False And fTemRegistrosAguardando = True Then
            AtualizaGrid()
        End If
    End Sub

    Private Sub MontaGrid()
        Dim chkBilhetePremiado As New DataGridViewCheckBoxColumn

        grd.RowsDefaultCellStyle.BackColor = Color.White
        grd.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
        grd.ForeColor = Color.White
        grd.GridColor = Color.White
        ' Only the columns defined below appear, each bound by DataPropertyName. The hidden
        ' Status, NCMDif, CESTDif and ProdutoCodigo columns exist so grd_CellFormatting can read
        ' their values.
        grd.AutoGenerateColumns = False
        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.AllowUserToResizeRows = False

        grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grd.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grd.RowHeadersVisible = False
        grd.MultiSelect = False

        grd.Columns.Clear()

        grd.Columns.Add("Status", "Status")
        With grd.Columns("Status")
            .ReadOnly = True
            .DataPropertyName = "Status"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("NCMDif", "NCMDif")
        With grd.Columns("NCMDif")
            .ReadOnly = True
            .DataPropertyName = "NCMDif"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("CESTDif", "CESTDif")
        With grd.Columns("CESTDif")
            .ReadOnly = True
            .DataPropertyName = "CESTDif"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("ProdutoCodigo", "ProdutoCodigo")
        With grd.Columns("ProdutoCodigo")
            .ReadOnly = True
            .DataPropertyName = "ProdutoCodigo"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("Filial", "FL")
        With grd.Columns("Filial")
            .ReadOnly = True
            .DataPropertyName = "Filial"
            .Width = 25
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        grd.Columns.Add("GTIN", "GTIN")
        With grd.Columns("GTIN")
            .ReadOnly = True
            .DataPropertyName = "GTIN"
            .Width = 100
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("StatusNome", "Status")
        With grd.Columns("StatusNome")
            .ReadOnly = True
            .DataPropertyName = "StatusNome"
            .Width = 100
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("xProd", "Produto")
        With grd.Columns("xProd")
            .ReadOnly = True
            .DataPropertyName = "xProd"
            .Width = 300
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("NCM", "NCM")
        With grd.Columns("NCM")
            .ReadOnly = True
            .DataPropertyName = "NCM"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("CEST", "CEST")
        With grd.Columns("CEST")
            .ReadOnly = True
            .DataPropertyName = "CEST"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("IgnorarNFe", "IgnorarNFe")
        With grd.Columns("IgnorarNFe")
            .ReadOnly = True
            .DataPropertyName = "IgnorarNFe"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("MensagemConsulta", "Mensagem")
        With grd.Columns("MensagemConsulta")
            .ReadOnly = True
            .DataPropertyName = "MensagemConsulta"
            .Width = 300
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("Controle", "Controle")
        With grd.Columns("Controle")
            .ReadOnly = True
            .DataPropertyName = "Controle"
            ' This column stays visible at the least width a column takes (2) because the refresh
            ' makes one of its cells the current cell, and a hidden column's cell cannot be current.
            .MinimumWidth = 2
            .Width = 2
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
    End Sub

    Private Sub grd_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grd, e, False)
    End Sub

    Private Sub grd_Scroll(sender As Object, e As ScrollEventArgs) Handles grd.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grd)
    End Sub

    Private Sub grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting
        Dim backColor As Color = Color.White, foreColor As Color = Color.Black
        ' The whole row is coloured by status. The NCM or CEST cell then takes the status-2 colour
        ' when it differs, marking cells a double-click can write back.
        RetornaCor(grd.Rows(e.RowIndex).Cells("Status").Value, backColor, foreColor)

        If e.ColumnIndex = grd.Columns("NCM").Index Then
            If grd.Rows(e.RowIndex).Cells("NCMDif").Value = 1 Then RetornaCor(2, backColor, foreColor)
        End If

        If e.ColumnIndex = grd.Columns("CEST").Index Then
            If grd.Rows(e.RowIndex).Cells("CESTDif").Value = 1 Then RetornaCor(2, backColor, foreColor)
        End If

        e.CellStyle.BackColor = backColor
        e.CellStyle.ForeColor = foreColor

        fFuncoesGrid.GridBordaSelecao_CellFormatting(e)
    End Sub

    Private Sub RetornaCor(ByVal byStatus As Object, ByRef byBackColor As Color, ByRef byForeColor As Color)
        byBackColor = Color.White : byForeColor = Color.Black
        ' The colours are read from checkboxes on frmNFCeManutencao, so changing those controls'
        ' colours changes this grid. Any unlisted status stays white on black.
        If byStatus = 0 Then byBackColor = frmNFCeManutencao.chkSincrono.BackColor
        If byStatus = 1 Then byBackColor = Color.White
        If byStatus = 2 Then byBackColor = frmNFCeManutencao.chkErro.BackColor
        If byStatus = 3 Then byBackColor = frmNFCeManutencao.chkOk.BackColor
    End Sub

    Private Sub frmConsultaGTIN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
End Class
