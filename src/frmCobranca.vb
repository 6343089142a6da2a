Imports CentralDranolix.Net
Imports System.Data.SQLite

Public Class frmCobranca

    Private strTemp As String
    ''' <summary>
    ''' Shared helper that draws the selection border; it is fed from the CellFormatting,
    ''' RowPostPaint and Scroll handlers so the border stays in step while painting and scrolling.
    ''' </summary>
    Private fGrid As New Grid

    Private Sub frmCobranca_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub frmCobranca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. AtualizaGrid binds data that only shows through the columns MontaGrid
    ''' creates, and VerificaPeriodo reads the period boxes that SetaPeriodo fills.
    ''' </summary>
    Private Sub frmCobranca_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdSegundaViaBoleto.Text = ""
        cmdSegundaViaBoleto.Enabled = False

        MontaGrid()
        SetaPeriodo()

        Call AtualizaGrid()

        cmdHelp.TextFading_Start()

    End Sub

    ''' <summary>
    ''' Builds a fixed column set, because AutoGenerateColumns is off. Columns match the local table
    ''' by DataPropertyName. Controle, Status and StatusPagamento are hidden but still carry the
    ''' values read by getSelecao and CellFormatting.
    ''' </summary>
    Private Sub MontaGrid()

        Dim col_Temp As New DataGridViewCheckBoxColumn

        grd.RowsDefaultCellStyle.BackColor = Color.White
        grd.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
        grd.ForeColor = Color.White
        grd.GridColor = Color.White

        grd.AutoGenerateColumns = False

        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.AllowUserToResizeRows = False
        grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grd.TopLeftHeaderCell.Style.ForeColor = Color.Blue
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grd.RowHeadersVisible = False
        grd.MultiSelect = False

        grd.Columns.Clear()

        grd.Columns.Add("Controle", "Controle")
        With grd.Columns("Controle")
            .ReadOnly = True
            .DataPropertyName = "Controle"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("Status", "Status")
        With grd.Columns("Status")
            .ReadOnly = True
            .DataPropertyName = "Status"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("StatusPagamento", "StatusPagamento")
        With grd.Columns("StatusPagamento")
            .ReadOnly = True
            .DataPropertyName = "StatusPagamento"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' The check box column has no DataPropertyName, so it is unbound and its ticks are lost
        ' whenever AtualizaGrid rebinds the grid.
        With col_Temp
            .HeaderText = ""
            .Name = "Selecao"
            .Width = 25
        End With
        grd.Columns.Add(col_Temp)

        grd.Columns.Add("AnoMes", "Ano/Mês")
        With grd.Columns("AnoMes")
            .ReadOnly = True
            .DataPropertyName = "AnoMes"
            .Width = 50
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        grd.Columns.Add("TipoDocumento", "Doc.")
        With grd.Columns("TipoDocumento")
            .ReadOnly = True
            .DataPropertyName = "TipoDocumento"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("DataEmissao", "Emissão")
        With grd.Columns("DataEmissao")
            .ReadOnly = True
            .DataPropertyName = "DataEmissao"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        grd.Columns.Add("DataVcto", "Vencimento")
        With grd.Columns("DataVcto")
            .ReadOnly = True
            .DataPropertyName = "DataVcto"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        grd.Columns.Add("Nota", "Nota")
        With grd.Columns("Nota")
            .ReadOnly = True
            .DataPropertyName = "Nota"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        grd.Columns.Add("Serie", "Série")
        With grd.Columns("Serie")
            .ReadOnly = True
            .DataPropertyName = "Serie"
            .Width = 35
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' Barra is the only editable column, so its text can be selected in place. Edits land in
        ' the bound DataView copy, not in either table.
        grd.Columns.Add("Barra", "Barra")
        With grd.Columns("Barra")
            .ReadOnly = False
            .DataPropertyName = "Barra"
            .Width = 350
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

    End Sub

    ''' <summary>
    ''' With nothing ticked, getSelecao falls back to the highlighted row, so a double-click opens
    ''' the clicked document.
    ''' </summary>
    Private Sub grd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick

        Dim strControles As String

        strControles = getSelecao()

        If strControles = "" Then
            Exit Sub
        End If

        VisualizarDocumento(strControles)

    End Sub

    ''' <summary>
    ''' Colours the whole row from the hidden columns, borrowing each filter check box's colours so
    ''' the boxes act as a legend. Status 1 gets the awaiting-confirmation colour. Status 2 depends
    ''' on the document. A Boleto with StatusPagamento 0 is overdue when DataVcto is before Today,
    ''' for example due yesterday, and otherwise awaiting payment. A Boleto with StatusPagamento
    ''' other than 0 counts as paid. Any other document type counts as received.
    ''' </summary>
    Private Sub grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting

        If grd.Rows(e.RowIndex).Cells("Status").Value = 1 Then
            e.CellStyle.BackColor = chkAguardandoConfirmacao.BackColor
            e.CellStyle.ForeColor = chkAguardandoConfirmacao.ForeColor
        End If

        If grd.Rows(e.RowIndex).Cells("Status").Value = 2 Then
            ' Compares against the label produced by the CASE in AtualizaGrid's query, so that
            ' text must stay in step with it.
            If grd.Rows(e.RowIndex).Cells("TipoDocumento").Value = "Boleto" Then
                If grd.Rows(e.RowIndex).Cells("StatusPagamento").Value = 0 Then
                    If CDate(grd.Rows(e.RowIndex).Cells("DataVcto").Value) < Today Then
                        e.CellStyle.BackColor = chkPagamentoEmAtraso.BackColor
                        e.CellStyle.ForeColor = chkPagamentoEmAtraso.ForeColor
                    Else
                        e.CellStyle.BackColor = chkAguardandoPagamento.BackColor
                        e.CellStyle.ForeColor = chkAguardandoPagamento.ForeColor
                    End If
                Else
                    e.CellStyle.BackColor = chkPagamentoConfirmado.BackColor
                    e.CellStyle.ForeColor = chkPagamentoConfirmado.ForeColor
                End If
            Else
                e.CellStyle.BackColor = chkNotaRecebida.BackColor
                e.CellStyle.ForeColor = chkNotaRecebida.ForeColor
            End If
        End If

        fGrid.GridBordaSelecao_CellFormatting(e)

    End Sub

    ''' <summary>
    ''' Returns the Controle values of ticked rows as a list ready for an SQL IN clause. For
    ''' example, ticked rows 5 and 9 give "5, 9". When bySomenteMarcados is False and nothing is
    ''' ticked, the highlighted row is used instead. An empty grid returns "".
    ''' </summary>
    Private Function getSelecao(Optional bySomenteMarcados As Boolean = False) As String

        Dim i As Integer

        getSelecao = ""

        If grd.RowCount = 0 Then
            Exit Function
        End If

        ' Commits a check box still being edited, so a box clicked just before the button counts
        ' as ticked.
        grd.EndEdit()

        For i = 0 To grd.RowCount - 1

            If grd.Rows(i).Cells("Selecao").Value = True Then
                getSelecao = getSelecao & grd.Rows(i).Cells("Controle").Value & ", "
            End If

        Next

        If Not bySomenteMarcados And getSelecao = "" Then
            getSelecao = grd.SelectedRows(0).Cells("Controle").Value & ", "
        End If

        If getSelecao <> "" Then
            ' Strips the trailing ", " left by the loop.
            getSelecao = Microsoft.VisualBasic.Left(getSelecao, Len(getSelecao) - 2)
        End If

    End Function

    ''' <summary>
    ''' Uses ticked rows only. It marks them Status 2 with Sincronizar 1 through the remote service
    ''' under a new Guid.
    ''' </summary>
    Private Sub cmdConfirmarRecebimento_Click(sender As Object, e As EventArgs) Handles cmdConfirmarRecebimento.Click

        Dim strSelecao As String
        Dim strGuid As Guid

        strSelecao = getSelecao(True)

        If strSelecao = "" Then
            MsgBox("Nenhuma documento selecionado!", vbInformation, "Mensagem")
            Exit Sub
        End If

        strGuid = Guid.NewGuid

        ExecuteService("UPDATE DranolixCobranca SET Status = 2, Sincronizar = 1 WHERE Controle IN(" & strSelecao & ")", "GERAL", strGuid, False, True)
        ' The local row must be updated too, and before VisualizarDocumento, which reads the local
        ' table. Without this it would refuse to open the just-confirmed files.
        dbCupomLite.Execute("UPDATE TempCobrancaCompumate SET Status = 2 WHERE Controle IN(" & strSelecao & ")")

        Call VisualizarDocumento(strSelecao)

        ' Rebuilds from the remote query, which also clears every tick.
        Call AtualizaGrid()

    End Sub

    ''' <summary>
    ''' Opens each listed document, one local row at a time. Rows not at Status 2 show a message
    ''' each instead of opening.
    ''' </summary>
    Private Sub VisualizarDocumento(byControle As String)

        Dim arq As String
        Dim rsTemp As New SQLiteData.RecordsetSQLite

        If byControle = "" Then
            Exit Sub
        End If

        rsTemp.Open("SELECT * FROM TempCobrancaCompumate WHERE Controle IN(" & byControle & ")", dbCupomLite)

        Do While Not rsTemp.EOF

            If rsTemp("Status") = 2 Then
                ' The file name comes from the row's arquivo column, inside a subfolder of
                ' PDV.glCommander.Caminho.
                arq = PDV.glCommander.Caminho & "DranolixCobranca\" & rsTemp("arquivo")
                ' Dir returns an empty string when the path does not exist.
                If Dir(arq) = "" Then
                    MsgBox("Arquivo não encontrado!" & vbCrLf &
                           "Entre em contato com a Dranolix.", vbCritical, "Mensagem")
                Else
                    ' rundll32 with url.dll's FileProtocolHandler opens the file in whatever
                    ' program is associated with its type.
                    Call Shell("rundll32.exe url.dll,FileProtocolHandler " & arq, AppWinStyle.MaximizedFocus)
                End If
            Else
                MsgBox("Não é possível visualizar sem confirmar o recebimento!", vbInformation, "Mensagem")
            End If

            rsTemp.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Always empties the local table first. So if VerificaPeriodo fails, the grid is rebound to an
    ''' empty table rather than keeping old rows.
    ''' </summary>
    Private Sub AtualizaGrid()

        Dim strSQL, strStatus As String
        Dim rsTemp As New SQLiteData.RecordsetSQLite
        Dim rsInsert As New Recordset

        dbCupomLite.Execute("DELETE FROM TempCobrancaCompumate")

        If VerificaPeriodo() Then

            ' The CASE turns TipoDocumento codes 0 to 3 into labels. Those labels are what the
            ' grid shows and what CellFormatting tests.
            strSQL = "SELECT Controle, 0, Status, StatusPagamento, AnoMes, " &
                     "CASE WHEN TipoDocumento = 0 THEN 'Boleto' WHEN TipoDocumento = 1 THEN 'Nota' WHEN TipoDocumento = 2 THEN 'Recibo' WHEN TipoDocumento = 3 THEN 'Comunicado' ELSE '' END AS TipoDocumento, " &
                     "DataVcto, Barra, Arquivo, DataEmissao, Nota, Serie, DataAlt"
            strSQL = strSQL & " FROM DranolixCobranca"
            ' Converts each MM/YYYY box to YYYY/MM and compares as text, e.g. "03/2024" becomes
            ' "2024/03". The range therefore relies on AnoMes having that same form. An initial
            ' period later than the final one simply returns no rows.
            strSQL = strSQL & " WHERE Status >= 1 AND AnoMes >= '" & Microsoft.VisualBasic.Right(txtPeriodoInicial.text, 4) & "/" & Microsoft.VisualBasic.Left(txtPeriodoInicial.text, 2) & "' AND AnoMes <= '" & Microsoft.VisualBasic.Right(txtPeriodoFinal.text, 4) & "/" & Microsoft.VisualBasic.Left(txtPeriodoFinal.text, 2) & "'"

            strStatus = ""
            ' The first four boxes are joined with "or". For example, only the first box ticked
            ' gives " Status = 1 or ", which the next step trims to " and ( Status = 1 ) ". With
            ' no box ticked, only the Status and period conditions apply.
            If chkAguardandoConfirmacao.Checked Then strStatus = strStatus & " Status = 1 or "
            If chkAguardandoPagamento.Checked Then strStatus = strStatus & " (Status = 2 AND StatusPagamento = 0 AND TipoDocumento = 0) or "
            If chkPagamentoEmAtraso.Checked Then strStatus = strStatus & " (StatusPagamento = 0 AND DataVcto < " & PDV.glCommander.DataPesquisa(Today) & ") or "
            If chkPagamentoConfirmado.Checked Then strStatus = strStatus & " StatusPagamento = 1 or "
            ' Left with Len minus 3 removes the trailing "or " before the group is wrapped in
            ' parentheses.
            If strStatus <> "" Then strStatus = " and (" & Microsoft.VisualBasic.Left(strStatus, Len(strStatus) - 3) & ") "

            ' This condition is ANDed after the OR group rather than joined to it. So combined
            ' with other boxes it narrows the result instead of widening it.
            If chkNotaRecebida.Checked Then strStatus = strStatus & " AND Status = 2 AND (TipoDocumento = 1 OR TipoDocumento = 3) "

            rsTemp.openService(strSQL & strStatus, "DranolixCobranca", "GERAL", False, True)

            Do While Not rsTemp.EOF

                rsInsert.Add("", Nothing)

                rsInsert.Add("Controle", rsTemp("Controle"), Recordset.TP.adInteger)
                ' Each copied row starts unticked in the local Selecao column.
                rsInsert.Add("Selecao", 0, Recordset.TP.adInteger)
                rsInsert.Add("Status", rsTemp("Status"), Recordset.TP.adInteger)
                rsInsert.Add("StatusPagamento", rsTemp("StatusPagamento"), Recordset.TP.adInteger)
                rsInsert.Add("AnoMes", rsTemp("AnoMes"), Recordset.TP.adVarChar)
                rsInsert.Add("TipoDocumento", rsTemp("TipoDocumento"), Recordset.TP.adVarChar)
                rsInsert.Add("DataVcto", rsTemp("DataVcto"), Recordset.TP.adDate)
                rsInsert.Add("Barra", rsTemp("Barra"), Recordset.TP.adVarChar)
                rsInsert.Add("Arquivo", rsTemp("Arquivo"), Recordset.TP.adVarChar)
                rsInsert.Add("DataEmissao", rsTemp("DataEmissao"), Recordset.TP.adDate)
                rsInsert.Add("Nota", rsTemp("Nota"), Recordset.TP.adInteger)
                rsInsert.Add("Serie", rsTemp("Serie"), Recordset.TP.adVarChar)
                rsInsert.Add("DataAlt", rsTemp("DataAlt"), Recordset.TP.adDate)

                ' Insert supplies the rest of the statement after the table name, built from the
                ' fields added above for this row.
                dbCupomLite.Execute("INSERT INTO TempCobrancaCompumate " & rsInsert.Insert(False))

                rsTemp.MoveNext()

            Loop

        End If

        ' Re-reads the local table whether or not new rows were copied in, sorted newest period
        ' first.
        strSQL = "SELECT * FROM TempCobrancaCompumate ORDER BY AnoMes DESC, DataAlt DESC, Arquivo"
        rsTemp.Open(strSQL, dbCupomLite)
        ' Binding to a copy keeps the grid apart from the recordset's own DataTable.
        grd.DataSource = rsTemp.DataTable.Copy.DefaultView

    End Sub

    ''' <summary>
    ''' Expects MM/YYYY text: the first two characters must be a month from 1 to 12, and the last
    ''' four a year from 1900 to next year. For example, "13/2024" fails on the month. It stops at
    ''' the first failure, shows a message, focuses the offending box and returns False.
    ''' </summary>
    Private Function VerificaPeriodo() As Boolean

        VerificaPeriodo = False

        If Not IsNumeric(Microsoft.VisualBasic.Left(txtPeriodoInicial.text, 2)) Then
            MsgBox("Período inicial inválido!", vbCritical, "Mensagem")
            txtPeriodoInicial.Focus()
            Exit Function
        End If

        If CInt(Microsoft.VisualBasic.Left(txtPeriodoInicial.text, 2)) < 1 Or CInt(Microsoft.VisualBasic.Left(txtPeriodoInicial.text, 2)) > 12 Then
            MsgBox("Período inicial inválido!", vbCritical, "Mensagem")
            txtPeriodoInicial.Focus()
            Exit Function
        End If

        If Not IsNumeric(Microsoft.VisualBasic.Right(txtPeriodoInicial.text, 4)) Then
            MsgBox("Período inicial inválido!", vbCritical, "Mensagem")
            txtPeriodoInicial.Focus()
            Exit Function
        End If

        If CInt(Microsoft.VisualBasic.Right(txtPeriodoInicial.text, 4)) < 1900 Or CInt(Microsoft.VisualBasic.Right(txtPeriodoInicial.text, 4)) > Year(Today) + 1 Then
            MsgBox("Período inicial inválido!", vbCritical, "Mensagem")
            txtPeriodoInicial.Focus()
            Exit Function
        End If

        If Not IsNumeric(Microsoft.VisualBasic.Left(txtPeriodoFinal.text, 2)) Then
            MsgBox("Período final inválido!", vbCritical, "Mensagem")
            txtPeriodoFinal.Focus()
            Exit Function
        End If

        If CInt(Microsoft.VisualBasic.Left(txtPeriodoFinal.text, 2)) < 1 Or CInt(Microsoft.VisualBasic.Left(txtPeriodoFinal.text, 2)) > 12 Then
            MsgBox("Período final inválido!", vbCritical, "Mensagem")
            txtPeriodoFinal.Focus()
            Exit Function
        End If

        If Not IsNumeric(Microsoft.VisualBasic.Right(txtPeriodoFinal.text, 4)) Then
            MsgBox("Período final inválido!", vbCritical, "Mensagem")
            txtPeriodoFinal.Focus()
            Exit Function
        End If

        If CInt(Microsoft.VisualBasic.Right(txtPeriodoFinal.text, 4)) < 1900 Or CInt(Microsoft.VisualBasic.Right(txtPeriodoFinal.text, 4)) > Year(Today) + 1 Then
            MsgBox("Período final inválido!", vbCritical, "Mensagem")
            txtPeriodoFinal.Focus()
            Exit Function
        End If

        VerificaPeriodo = True

    End Function

    ''' <summary>
    ''' Unlike a double-click, this needs at least one ticked row and does not fall back to the
    ''' highlighted one.
    ''' </summary>
    Private Sub cmdVisualizar_Click(sender As Object, e As EventArgs) Handles cmdVisualizar.Click

        Dim strSelecao As String

        strSelecao = getSelecao(True)

        If strSelecao = "" Then
            MsgBox("Nenhuma documento selecionado!", vbInformation, "Mensagem")
            Exit Sub
        End If

        Call VisualizarDocumento(strSelecao)

    End Sub

    Private Sub cmdAtualizar_Click(sender As Object, e As EventArgs) Handles cmdAtualizar.Click
        AtualizaGrid()
    End Sub

    Private Sub cmdSegundaViaBoleto_Click(sender As Object, e As EventArgs) Handles cmdSegundaViaBoleto.Click

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        FrameHelp.Visible = True
    End Sub

    Private Sub picFecharFram_Click(sender As Object, e As EventArgs) Handles picFecharFram.Click
        FrameHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Each filter box change reruns the whole refresh. That includes period validation, which can
    ''' show its error message again.
    ''' </summary>
    Private Sub chkAguardandoConfirmacao_CheckedChanged(sender As Object, e As EventArgs) Handles chkAguardandoConfirmacao.CheckedChanged
        AtualizaGrid()
    End Sub

    Private Sub chkAguardandoPagamento_CheckedChanged(sender As Object, e As EventArgs) Handles chkAguardandoPagamento.CheckedChanged
        AtualizaGrid()
    End Sub

    Private Sub chkPagamentoEmAtraso_CheckedChanged(sender As Object, e As EventArgs) Handles chkPagamentoEmAtraso.CheckedChanged
        AtualizaGrid()
    End Sub

    Private Sub chkPagamentoConfirmado_CheckedChanged(sender As Object, e As EventArgs) Handles chkPagamentoConfirmado.CheckedChanged
        AtualizaGrid()
    End Sub

    Private Sub chkNotaRecebida_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotaRecebida.CheckedChanged
        AtualizaGrid()
    End Sub

    ''' <summary>
    ''' The initial period is the month of the earliest DataEmissao among rows with StatusPagamento
    ''' 0. For example, 15 July 2023 gives "07/2023". With no such row it is the current month. The
    ''' final period is always the current month. Format with "00" zero-pads the month, which the
    ''' two-character check in VerificaPeriodo relies on.
    ''' </summary>
    Private Sub SetaPeriodo()

        Dim rsTemp As New Recordset

        rsTemp.openService("SELECT MIN(DataEmissao) AS DataInicial FROM DranolixCobranca WHERE StatusPagamento = 0", "DranolixCobranca", "GERAL", False, True)
        If Not IsDBNull(rsTemp.Fields("DataInicial")) Then
            txtPeriodoInicial.text = Format(Month(CDate(rsTemp.Fields("DataInicial"))), "00") & "/" & Year(CDate(rsTemp.Fields("DataInicial")))
        Else
            txtPeriodoInicial.text = Format(Month(Today), "00") & "/" & Year(Today)
        End If

        txtPeriodoFinal.text = Format(Month(Today), "00") & "/" & Year(Today)

    End Sub

    ''' <summary>
    ''' Enter in the final period box refreshes the grid.
    ''' </summary>
    Private Sub txtPeriodoFinal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPeriodoFinal.KeyDown

        If e.KeyCode = Keys.Return Then
            Call AtualizaGrid()
        End If

    End Sub

    Private Sub grd_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint

        fGrid.GridBordaSelecao_RowPosPaint(grd, e, False)

    End Sub

    ''' <summary>
    ''' Redraws the selection border after scrolling, since rows shift position.
    ''' </summary>
    Private Sub grd_Scroll(sender As Object, e As ScrollEventArgs) Handles grd.Scroll

        fGrid.GridBordaSelecao_Scroll(grd)

    End Sub
End Class
