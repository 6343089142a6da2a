' Tallies counted banknotes for a cash closing. Each quantity and value pair becomes a row in the
' TempContadorCedulas table, and the grid is then reloaded from that table. The sum of every row's
' Total is shown in txtTotal and kept in glContadorCedulasTotal. The table is emptied on load, so
' each opening of the form starts a fresh count. Rows are added by pressing Enter in txtValor or
' by entering a numeric value on the keypad, and they are removed with Delete in the grid.
Imports CentralCompumate.Net

Public Class frmFechamentoCXCedulas
    Dim fTemp As String

    Private Sub txtValor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValor.KeyDown
        If e.KeyCode = Keys.Enter Then
            Gravacao()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written unless both fields pass Verifica. Total is stored already multiplied, so
    ''' three notes of 50 insert Total 150, and the sum query only has to add up the rows.
    ''' </summary>
    Private Sub Gravacao()
        If Not txtQuantidade.Verifica Then Exit Sub
        If Not txtValor.Verifica Then Exit Sub

        Dim rs As New Recordset

        rs.Add("", Nothing, Recordset.TP.Decimal)
        rs.Add("Quantidade", txtQuantidade.Text, Recordset.TP.Numerico)
        rs.Add("Cedula", txtValor.Text, Recordset.TP.Decimal)
        rs.Add("Total", txtQuantidade.Text * txtValor.Text, Recordset.TP.Decimal)
        dbCupomLite.Execute("INSERT INTO TempContadorCedulas " & rs.Insert(False))

        ' The fields are reset so the next pair can be typed straight away. AtualizaGrid then
        ' redraws the rows and recomputes the running total.
        txtQuantidade.SetaPadrao()
        txtValor.SetaPadrao()

        AtualizaGrid()


    End Sub

    Private Sub Excluir()
        Dim iReg As Double

        If grdGrid.SelectedRows.Count = 0 Then Exit Sub

        ' Cells(0) is the hidden Auto column, because MontaGrid adds it first. Its value is the
        ' key used by the DELETE.
        iReg = grdGrid.SelectedRows(0).Cells(0).Value.ToString

        If MsgBox("Confirma exclusão do registro selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1) = MsgBoxResult.Yes Then
            dbCupomLite.Execute("DELETE FROM TempContadorCedulas WHERE Auto = " & iReg)
            AtualizaGrid()
        End If

        ' Focus returns to the quantity field whether or not the deletion was confirmed.
        txtQuantidade.Focus()
    End Sub

    Private Sub AtualizaGrid()
        Dim rs As New SQLiteData.RecordsetSQLite
        Dim fSql As String = ""

        fSql = "SELECT * FROM TempContadorCedulas ORDER BY Cedula"
        rs.Open(fSql, dbCupomLite, True, 0, 10, 0)

        ' The grid is bound to a copy of the table because rs is reopened just below for the sum
        ' query.
        grdGrid.DataSource = rs.DataTable.Copy.DefaultView

        txtTotal.SetaPadrao()
        fSql = "SELECT SUM(Total) AS Total FROM TempContadorCedulas"
        rs.Open(fSql, dbCupomLite, True, 0, 10, 0)
        ' If no row comes back, txtTotal keeps the value set by SetaPadrao and the global total
        ' drops to 0.
        If Not rs.EOF Then
            txtTotal.Value = glCommander.ValNull(rs("Total"), "**")
            glContadorCedulasTotal = glCommander.ValNull(rs("Total"), "**")
        Else
            glContadorCedulasTotal = 0
        End If
    End Sub

    Private Sub frmFechamentoCXCedulas_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmFechamentoCXCedulas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmFechamentoCXCedulas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        ' The exit button is shown only on self-checkout terminals or when a customer monitor is
        ' present. Otherwise the form is closed with Escape.
        If glTerminalSelfCheckout = 1 Or (glTemMonitorCliente) Then cmdSair.Visible = True

        ' The temporary table is cleared so that neither the grid nor glContadorCedulasTotal
        ' carries rows from an earlier count.
        dbCupomLite.Execute("DELETE FROM TempContadorCedulas")

        ' Columns must exist before the first bind, because AutoGenerateColumns is turned off and
        ' columns match table fields by DataPropertyName.
        MontaGrid()

        AtualizaGrid()

    End Sub

    Private Sub MontaGrid()
        grdGrid.Columns.Clear()
        grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
        grdGrid.ForeColor = Color.Black

        grdGrid.AutoGenerateColumns = False
        grdGrid.AllowUserToAddRows = False
        grdGrid.AllowUserToDeleteRows = False
        grdGrid.AllowUserToResizeRows = False
        grdGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Blue
        grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGrid.RowHeadersVisible = False
        grdGrid.MultiSelect = False
        ' Mono sizes no row to its font (AutoSizeRowsMode) and draws no text taller than the row.
        grdGrid.RowTemplate.Height = grdGrid.DefaultCellStyle.Font.Height + 10

        ' This column must stay hidden and in first position, since Excluir reads the row key from
        ' index 0.
        grdGrid.Columns.Add("Auto", "Auto")
        With grdGrid.Columns("Auto")
            .Visible = False
            .DataPropertyName = "Auto"
        End With

        grdGrid.Columns.Add("Quantidade", "Qtde")
        With grdGrid.Columns("Quantidade")
            .ReadOnly = True
            .DataPropertyName = "Quantidade"
            .Width = "80"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.BackColor = Color.White
            .DefaultCellStyle.ForeColor = Color.Black
        End With

        grdGrid.Columns.Add("Cedula", "Cédula")
        With grdGrid.Columns("Cedula")
            .ReadOnly = True
            .DataPropertyName = "Cedula"
            .Width = "100"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        grdGrid.Columns.Add("Total", "Total")
        With grdGrid.Columns("Total")
            .ReadOnly = True
            .DataPropertyName = "Total"
            .Width = "120"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "#,##0.00"
        End With

    End Sub

    Private Sub grdGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles grdGrid.KeyDown
        If e.KeyCode = Keys.Delete Then
            Excluir()
        End If
    End Sub

    Private Sub txtQuantidade_Click(sender As Object, e As EventArgs) Handles txtQuantidade.Click
        AbrirTecladoNumerico(False, "Digite a quantidade", txtQuantidade)
    End Sub

    ''' <summary>
    ''' After the keypad closes, a numeric value is recorded at once, so touch users never need the
    ''' Enter key.
    ''' </summary>
    Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click
        AbrirTecladoNumerico(False, "Digite o valor", txtValor)
        If IsNumeric(txtValor.Text) Then
            Gravacao()
        End If
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub
End Class
