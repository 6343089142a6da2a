Option Explicit On

Imports CentralCompumate.Net

''' <summary>
''' One payment of a settlement (frmLiquidacaoManutencao): pbAutoNumero 0 for a new one, else the
''' row to change. The payment is a LiquidacaoTemp row of this terminal: a payment type of the
''' titles (TipoContas group 2), its value (for a new one, what is still due), the payment date and
''' the portador/situation frmLiquidacaoManutencao holds.
''' </summary>
Public Class frmLiquidacaoCadastro

    Public Property pbAutoNumero As Integer

    Private Sub frmLiquidacaoCadastro_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim lData As New Recordset

        OpenService(lData, "SELECT Codigo, Nome FROM TipoContas WHERE Grupo = 2 ORDER BY Codigo", "TipoContas", "CRP0001", False, True, 0)
        cmbTipo.Items.Clear()
        While Not lData.EOF
            cmbTipo.Items.Add(lData.Fields("Codigo") & " - " & lData.Fields("Nome"))
            lData.MoveNext()
        End While

        If pbAutoNumero > 0 Then
            OpenService(lData, "SELECT Tipo, Valor, DataPgto, Comentario FROM LiquidacaoTemp WHERE AutoNumero = " & pbAutoNumero, "LiquidacaoTemp", "CRP0001", False, True, 0)
            SelecionaTipo(lData.Fields("Tipo"))
            txtValor.Value = lData.Fields("Valor")
            txtDataPgto.Text = Format(lData.Fields("DataPgto"), "dd/MM/yyyy")
            txtComentario.Text = glCommander.ValNull(lData.Fields("Comentario"), "")
        Else
            SelecionaTipo(glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOPGTODINHEIRO", dbGeralLite), "**"))
            ' AtualizaTotais returns what is still due (negative once paid in full); a settlement up to
            ' a value proposes no more than what is left of it.
            Dim cFalta As Decimal = frmLiquidacaoManutencao.AtualizaTotais()
            If frmLiquidacaoManutencao.pbValorLiquidar > 0 Then cFalta = Math.Min(cFalta, frmLiquidacaoManutencao.pbValorLiquidar - CDec(frmLiquidacaoManutencao.txtPago.Text))
            txtValor.Value = Math.Max(cFalta, 0)
            If frmLiquidacaoManutencao.pbDataPgto <> "" Then txtDataPgto.Text = frmLiquidacaoManutencao.pbDataPgto Else txtDataPgto.Text = Format(Today, "dd/MM/yyyy")
        End If

    End Sub

    Private Sub SelecionaTipo(ByVal byTipo As Integer)
        For i As Integer = 0 To cmbTipo.Items.Count - 1
            If Val(cmbTipo.Items(i)) = byTipo Then cmbTipo.SelectedIndex = i
        Next
    End Sub

    Private Sub frmLiquidacaoCadastro_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F3 Then Gravar()
    End Sub

    Private Sub frmLiquidacaoCadastro_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed so the next payment opens a new form (default instance).
        Me.Dispose()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        Gravar()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

    Private Sub Gravar()

        Dim lReg As New Recordset

        If cmbTipo.SelectedIndex < 0 Then
            MsgBox("Informe o tipo do pagamento.", MsgBoxStyle.Information, "Mensagem")
            cmbTipo.Focus()
            Exit Sub
        End If
        If CDec(txtValor.Value) <= 0 Then
            MsgBox("Informe o valor do pagamento.", MsgBoxStyle.Information, "Mensagem")
            txtValor.Focus()
            Exit Sub
        End If
        If Not IsDate(txtDataPgto.Text) Then
            MsgBox("Data de pagamento inválida.", MsgBoxStyle.Information, "Mensagem")
            txtDataPgto.Focus()
            Exit Sub
        End If
        ' The credit voucher type takes the vouchers tied to this terminal's key (frmValeTroco); Gravacao redeems them.
        If Val(cmbTipo.Text) = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOBAIXAVALECREDITO", dbGeralLite), "**") Then
            If New frmValeTroco With {.pbGuidNotaRetorno = glTblPDVTerminal("ChaveRegistro")}.ShowDialog() <> DialogResult.OK Then Exit Sub
        End If

        lReg.Add("", Nothing, Recordset.TP.Auto)
        lReg.Add("IDTerminal", glCommander.IDTerminal, Recordset.TP.NUMERO)
        lReg.Add("Tipo", Val(cmbTipo.Text), Recordset.TP.NUMERO)
        lReg.Add("Valor", CDec(txtValor.Value), Recordset.TP.NUMERO)
        lReg.Add("DataPgto", CDate(txtDataPgto.Text), Recordset.TP.DataHora)
        lReg.Add("Portador", frmLiquidacaoManutencao.pbPortador, Recordset.TP.NUMERO)
        lReg.Add("Situacao", frmLiquidacaoManutencao.pbSituacao, Recordset.TP.NUMERO)
        lReg.Add("Comentario", txtComentario.Text, Recordset.TP.STR)

        Dim lGuid As Guid = Guid.NewGuid()
        If pbAutoNumero > 0 Then
            While Not ExecuteService("UPDATE LiquidacaoTemp " & lReg.Update(False) & " WHERE AutoNumero = " & pbAutoNumero, "CRP0001", lGuid, False, True)
                If MsgBox("Falha ao gravar. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Sub
            End While
        Else
            While ExecuteServiceID("INSERT INTO LiquidacaoTemp " & lReg.Insert(False), "CRP0001", lGuid, False, True) <= 0
                If MsgBox("Falha ao gravar. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Sub
            End While
        End If

        frmLiquidacaoManutencao.AtualizaGrid()
        Me.Close()

    End Sub

End Class
