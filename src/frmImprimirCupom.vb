Option Explicit On

''' <summary>
''' Reprints a chosen NFC-e from its stored print jobs (NFCe.ImprimirCupom, which rebuilds them when
''' none are stored); with pbSomenteComDocumento only those of sales with a customer document.
''' Lists this terminal's latest notes, newest first.
''' </summary>
Public Class frmImprimirCupom

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it once, both to filter the query
    ''' and to choose the title; changing it afterwards has no effect on the list.
    ''' </summary>
    Public Property pbSomenteComDocumento As Boolean

    Private Sub frmImprimirCupom_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The substr pieces reorder DataAlt into day/month/year and append " HH:mm" (six
        ' characters from position 11, with the leading space). The CASE checks a cancellation
        ' StatusCancelar first, so a cancelled note shows as Cancelada whatever its Status. Only
        ' model 65 rows of this terminal are listed, at most 200, newest first.
        Dim vpSql = "SELECT MovimentoNFE.Controle, MovimentoNFE.NotaNFE AS Nota, MovimentoNFE.SerieNFE AS Serie, " &
                    " substr(MovimentoNFE.DataAlt, 9, 2) || '/' || substr(MovimentoNFE.DataAlt, 6, 2) || '/' || substr(MovimentoNFE.DataAlt, 1, 4) || substr(MovimentoNFE.DataAlt, 11, 6) AS Data," &
                    " Movimento.ValorNota AS Valor, IFNULL(Movimento.DocumentoECF, '') AS Documento," &
                    " CASE WHEN MovimentoNFE.StatusCancelar IN (3, 4, 6, 7) THEN 'Cancelada' WHEN MovimentoNFE.Status = 3 THEN 'Autorizada' WHEN MovimentoNFE.Status = 4 THEN 'Denegada'" &
                    " WHEN MovimentoNFE.Status = 2 THEN 'Rejeitada' WHEN MovimentoNFE.tpEmis = 9 OR MovimentoNFE.Status = 0 THEN 'Contingência' ELSE 'Não transmitida' END AS Situacao" &
                    " FROM MovimentoNFE INNER JOIN Movimento ON Movimento.Controle = MovimentoNFE.Controle WHERE MovimentoNFE.ModeloNFE = 65 AND MovimentoNFE.Terminal = @p0" &
                    If(pbSomenteComDocumento, " AND IFNULL(Movimento.DocumentoECF, '') <> ''", "") & " ORDER BY MovimentoNFE.DataAlt DESC LIMIT 200"
        ' DataAlt is stored as yyyy/MM/dd HH:mm:ss.fff.
        grd.DataSource = NFCeGera.Ler(dbCupomLite, vpSql, glCodigoTerminal)
        ' Controle stays in the grid, only hidden, because cmdImprimir reads it from the current
        ' row. The column lookups here and below use the SQL aliases, so renaming an alias breaks
        ' them.
        grd.Columns("Controle").Visible = False
        grd.Columns("Valor").DefaultCellStyle.Format = "#,##0.00"
        grd.Columns("Valor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grd.Columns("Serie").HeaderText = "Série"
        grd.Columns("Situacao").HeaderText = "Situação"
        lblTitulo.Text = If(pbSomenteComDocumento, "NFC-e com CPF/CNPJ do consumidor", "NFC-e deste caixa") & " - Enter imprime a selecionada"
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        ' There is no current row when the list is empty.
        If grd.CurrentRow Is Nothing Then Exit Sub
        Dim vpNFCe As New NFCe
        vpNFCe.ImprimirCupom(grd.CurrentRow.Cells("Controle").Value.ToString)
        MsgBox("NFC-e " & grd.CurrentRow.Cells("Nota").Value & " enviada à impressora.", MsgBoxStyle.Information, "Imprimir NFC-e")
    End Sub

    Private Sub grd_KeyDown(sender As Object, e As KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter handled keeps the grid from moving to the next row, so the row the
            ' operator chose is still CurrentRow when the print runs.
            e.Handled = True
            cmdImprimir.PerformClick()
        End If
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

End Class
