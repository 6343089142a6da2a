Option Explicit On

''' <summary>
''' Voids a range of NFC-e numbers at SEFAZ (frmNFCeManutencao menu Inutilizar, after the CANCELAR
''' CUPOM password) through NFCeGera.InutilizarNFCe; the terminal's series is proposed.
''' </summary>
Public Class frmNFCeInutilizacao

    Private Sub frmNFCeInutilizacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtSerie.Text = glTblPDVTerminal("NFCeSerie").ToString
    End Sub

    Private Sub cmdInutilizar_Click(sender As Object, e As EventArgs) Handles cmdInutilizar.Click
        ' SEFAZ asks for a justification of 15 to 255 characters.
        If Val(txtInicial.Text) <= 0 Or Val(txtFinal.Text) < Val(txtInicial.Text) Or Len(Trim(txtJustificativa.Text)) < 15 Then
            MsgBox("Informe a série, a faixa de números e a justificativa (mínimo 15 caracteres).", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If
        txtRetorno.Text = New NFCeGera().InutilizarNFCe(CInt(Val(txtSerie.Text)), CLng(txtInicial.Text), CLng(txtFinal.Text), Trim(txtJustificativa.Text), dbCupomLite, dbGeralLite)
    End Sub

    Private Sub frmNFCeInutilizacao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

End Class
