' Shows a list of change vouchers for the customer of the current sale movement and returns the
' voucher number the user picks. On load, the grid columns are built first and then the query
' results are bound to them. Enter, F3 or the confirm button store the selected row's number in
' pbValeSelecionado and close the form. Escape or cancel close it with the field left empty.
Imports CentralCompumate.Net

Public Class frmValeTrocoLista
    ''' <summary>
    ''' Stays an empty string unless a voucher is confirmed, so the caller can tell a cancel from a
    ''' choice.
    ''' </summary>
    Public pbValeSelecionado As String = ""
    Private Sub frmValeTrocoLista_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub frmValeTrocoLista_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape _
        Then Close()

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F3 _
        Then Confirmar()
    End Sub

    Private Sub frmValeTrocoLista_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Columns must exist before binding because AutoGenerateColumns is off; otherwise the
        ' bound fields would show nothing.
        Call MontaGrid()
        Call AtualizaGrid()
    End Sub

    Sub Confirmar()

        ' With an empty grid the form stays open and nothing is stored.
        If grdGrid.Rows.Count > 0 Then
            pbValeSelecionado = grdGrid.SelectedRows.Item(0).Cells("Numero").Value.ToString
        Else
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub MontaGrid()
        grdGrid.RowsDefaultCellStyle.ForeColor = Me.BackColor
        grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AutoGenerateColumns = False
        grdGrid.AllowUserToAddRows = False
        grdGrid.AllowUserToDeleteRows = True
        grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGrid.RowHeadersVisible = False
        grdGrid.MultiSelect = False
        grdGrid.Columns.Clear()

        grdGrid.RowHeadersDefaultCellStyle.ForeColor = Me.BackColor

        With grdGrid

            .Columns.Add("Numero", "Nº")
            With .Columns.Item("Numero")
                .ReadOnly = True
                ' The column binds to NumVale from the query; Confirmar reads it through the
                ' column name Numero.
                .DataPropertyName = "NumVale"
                .Width = 250
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End With

            .Columns.Add("Valor", "Valor")
            With .Columns.Item("Valor")
                .ReadOnly = True
                .DataPropertyName = "Valor"
                .Width = 170
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' A value of 1234.5 displays as 1,234.50, with separators following the current
                ' culture.
                .DefaultCellStyle.Format = "###,###,##0.00"
            End With
        End With

    End Sub

    Private Sub AtualizaGrid()
        Dim rec As New CentralCompumate.Net.Recordset
        Dim lsSQL As String = ""

        lsSQL = "SELECT NumVale, Valor"
        lsSQL &= " FROM ValeTroco"
        lsSQL &= " WHERE ControleNotaRetorno = 0"
        ' Lists vouchers with no return-note guid, or with one equal to this movement's Controle.
        ' Single quotes are doubled so the value stays inside the SQL literal.
        lsSQL &= " AND (ISNULL(CONVERT(VARCHAR(50),GuidNotaRetorno),'') = '' OR ISNULL(CONVERT(VARCHAR(50),GuidNotaRetorno),'') = '" & PDV.glTblMovimento("Controle").ToString.Replace("'", "''") & "')"
        lsSQL &= " AND ISNULL(ValorUtilizado,0) = 0"

        ' A customer code of zero or less matches no rows.
        lsSQL &= " AND Forcli > 0 AND Forcli = " & PDV.glTblMovimento("Forcli")

        Call OpenService(rec, lsSQL, "ValeTroco", "GERAL", False, True, 0)

        grdGrid.DataSource = rec.DataTable.Copy.DefaultView
    End Sub

    Private Sub cmdConfirmar_Click(sender As System.Object, e As System.EventArgs) Handles cmdConfirmar.Click
        Call Confirmar()
    End Sub

    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        Close()
    End Sub
End Class
