' Records a manual fuel dispensing. On load, the form fills the nozzle combo from the LMC nozzle,
' fuel and product tables. While the user edits, the three LostFocus handlers keep volume, unit
' price and total consistent with each other. Saving, by the button or F3, validates the three
' boxes and builds one MovimentoCombustivel row, adding the product code looked up from the chosen
' nozzle. It inserts that row, refreshes the grid on frmAbastecimento and closes.
Imports TextBox.Net
Imports CentralCompumate.Net
Public Class frmAbastecimentoManual

    ''' <summary>
    ''' Scratch values for the LostFocus handlers. Each handler reloads them from the text boxes
    ''' before using them, so nothing carries over between events.
    ''' </summary>
    Dim fVlUnitario, fVolume, fVlTotal As Decimal

    Private Sub frmAbastecimentoManual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor
        lblValor.ForeColor = PDV.glCaldaRioCorItens
        cmbBico.ForeColor = PDV.glCaldaRioCorItens

        'Cores dos botões
        PDV.SetaCorBotao(cmdSalvar)
        PDV.InverteCorBotao(cmdSalvar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)
        ListaBico()
        ' An empty nozzle list makes this throw ArgumentOutOfRangeException, since index 0 does
        ' not exist.
        cmbBico.SelectedIndex = 0

    End Sub

    Private Sub ListaBico()
        Dim rs As New Recordset
        cmbBico.Items.Clear()
        ' Each item reads as the nozzle code, a dash and the product name, sorted by nozzle.
        ' Gravacao relies on the first two characters being the nozzle code.
        rs.OpenService("SELECT (LMCBico.Bico + '-' + Produto.Nome) As Nome from LMC0001..LMCBico INNER JOIN LMC0001..LMCCombustivel ON LMCCombustivel.codigo = LMCBico.Tanque " _
                       & "INNER JOIN GERAL..Produto ON Produto.Codigo = LMCCombustivel.CodProduto Order by LMCBico.Bico", "LMCBico", "GERAL", False, True, 0)
        Do While Not (rs.EOF)
            cmbBico.Items.Add(rs.Fields("Nome"))
            rs.MoveNext()
        Loop
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Gravacao()
    End Sub

    Private Sub frmAbastecimentoManual_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F3 Then
            Gravacao()
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter inside a TextBoxEx is left to that control; anywhere else PDV.setPosDown is
            ' called.
            If TypeOf Me.ActiveControl Is TextBoxEx Then
            Else
                PDV.setPosDown()
            End If
        End If
    End Sub


    Public Sub Gravacao()
        Dim rs As New Recordset
        Dim rs2 As New Recordset

        ' If any of the three checks fails, the method returns before anything is built or
        ' written.
        If txtVolume.Verifica() = False Then Exit Sub
        If txtValorUnitario.Verifica() = False Then Exit Sub
        If txtTotalPagar.Verifica() = False Then Exit Sub

        rs.Add("")
        rs.Add("Controle", "@Controle", Recordset.TP.sqlText)
        rs.Add("ControleMovimentoGuid", "null", Recordset.TP.sqlText)
        rs.Add("Abastecimento", "MANUAL", Recordset.TP.Texto)
        rs.Add("TotalPagar", txtTotalPagar.Text)
        rs.Add("Volume", txtVolume.Text)
        rs.Add("PrecoUnitario", txtValorUnitario.Text)
        rs.Add("TempoAbast", "", Recordset.TP.Texto)
        rs.Add("Bico", cmbBico.Text.Substring(0, 2).ToUpper, Recordset.TP.Texto)
        rs.Add("DataAbast", Now, Recordset.TP.DataHora)
        rs.Add("RegistroMemoria", "9999", Recordset.TP.Texto)
        rs.Add("TotalFinal", txtTotalPagar.Text)
        rs.Add("Status", "00", Recordset.TP.Texto)
        rs.Add("Checksum", "", Recordset.TP.Texto)
        rs2.OpenService("select LMCCombustivel.CodProduto from LMC0001..LMCBico INNER JOIN LMC0001..LMCCombustivel ON LMCCombustivel.codigo = LMCBico.Tanque where LMCBico.Bico = '" & cmbBico.Text.Substring(0, 2).ToUpper.Replace("'", "''") & "'", "LMCBico", "GERAL", False, True, 0)
        ' If the nozzle has no matching fuel row, the CodProduto column is simply left out of the
        ' insert.
        If Not rs2.EOF Then
            rs.Add("CodProduto", rs2.Fields("CodProduto"), Recordset.TP.sqlText)
        End If
        PDV.glCommander.AtribuirDataOperador(rs)


        ' The row is inserted before the grid is refreshed, so the grid already shows it when the
        ' form closes.
        Service.ExecuteServiceID("INSERT INTO MovimentoCombustivel " & rs.Insert(False), "GERAL", Guid.NewGuid, False, True)
        frmAbastecimento.AtualizaGrid()
        Me.Close()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub frmAlteracaoPreco_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub

    Private Sub txtValorUnitario_LostFocus(sender As Object, e As EventArgs) Handles txtValorUnitario.LostFocus
        fVolume = txtVolume.Text
        fVlUnitario = txtValorUnitario.Text
        ' Worked example: volume 10.5 at 5.99 gives 62.895, which Math.Round on a Decimal takes to
        ' 62.90 by rounding half to even.
        fVlTotal = fVlUnitario * fVolume
        txtTotalPagar.Text = Math.Round(fVlTotal, 2)
    End Sub

    Private Sub txtTotalPagar_LostFocus(sender As Object, e As EventArgs) Handles txtTotalPagar.LostFocus
        ' A positive volume takes priority, and the unit price is derived from it: a total of 50
        ' over 8 litres gives 6.25. The ElseIf's check on the price keeps its division away from
        ' zero.
        If txtVolume.Text > 0 Then
            fVolume = txtVolume.Text
            fVlTotal = txtTotalPagar.Text
            fVlUnitario = fVlTotal / fVolume
            txtValorUnitario.Text = Math.Round(fVlUnitario, 2)
        ElseIf txtValorUnitario.Text > 0 Then
            fVlUnitario = txtValorUnitario.Text
            fVlTotal = txtTotalPagar.Text
            ' This runs only when no volume was entered, so the volume is taken from the total
            ' and the unit price.
            fVolume = fVlTotal / fVlUnitario
            ' Rounded to four places: a total of 100 at 5.99 gives 16.6945.
            txtVolume.Text = Math.Round(fVolume, 4)
        End If

    End Sub

    Private Sub txtVolume_LostFocus(sender As Object, e As EventArgs) Handles txtVolume.LostFocus
        fVolume = txtVolume.Text
        fVlUnitario = txtValorUnitario.Text
        ' This handler does the same as the unit-price handler, so leaving either box recomputes
        ' the total from both.
        fVlTotal = fVlUnitario * fVolume
        txtTotalPagar.Text = Math.Round(fVlTotal, 2)
    End Sub
End Class
