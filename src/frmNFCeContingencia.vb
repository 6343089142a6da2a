Option Explicit On

''' <summary>
''' Turns NFC-e contingency (offline issue, tpEmis 9) on and off for this terminal in its Numeracao
''' row, the one UltimaNumeracaoBusca reads: NFCeTipoEmissao 9 with the date and the justification
''' that FecharCupom puts on each note (dhCont, xJust), back to 1 with the exit date.
''' </summary>
Public Class frmNFCeContingencia

    Private Sub frmNFCeContingencia_Load(sender As Object, e As EventArgs) Handles Me.Load
        MostraSituacao()
    End Sub

    Private Sub MostraSituacao()
        Dim vpEstado = NFCeGera.Ler(dbLocalLite, "SELECT NFCeTipoEmissao, NFCeContingenciaData, NFCeContingenciaJustificativa FROM Numeracao WHERE Filial = @p0 AND Terminal = @p1 AND NFCeSerie = @p2",
                                    glTblPDVTerminal("Filial"), glTblPDVTerminal("Codigo"), glNFCe_Serie).Rows
        glEmContingencia = vpEstado.Count > 0 AndAlso glCommander.ValNull(vpEstado(0)("NFCeTipoEmissao"), "**") = 9
        If glEmContingencia Then
            lblSituacao.Text = "EM CONTINGÊNCIA desde " & Format(vpEstado(0)("NFCeContingenciaData"), "dd/MM/yyyy HH:mm:ss") & "." & vbNewLine &
                               "As NFC-e são emitidas off-line (tpEmis 9) e ficam pendentes de transmissão."
            txtJustificativa.Text = vpEstado(0)("NFCeContingenciaJustificativa").ToString
        Else
            lblSituacao.Text = "Emissão normal: as NFC-e são transmitidas à SEFAZ ao fechar a venda."
        End If
        txtJustificativa.ReadOnly = glEmContingencia
        cmdAtivar.Enabled = Not glEmContingencia
        cmdDesativar.Enabled = glEmContingencia
    End Sub

    Private Sub cmdAtivar_Click(sender As Object, e As EventArgs) Handles cmdAtivar.Click
        ' The layout takes a justification (xJust) of 15 to 256 characters.
        If Len(Trim(txtJustificativa.Text)) < 15 Then
            MsgBox("Informe a justificativa da contingência (de 15 a 256 caracteres).", MsgBoxStyle.Exclamation, "Atenção")
            txtJustificativa.Focus()
            Exit Sub
        End If
        Gravar(9, "NFCeContingenciaData", Trim(txtJustificativa.Text))
    End Sub

    Private Sub cmdDesativar_Click(sender As Object, e As EventArgs) Handles cmdDesativar.Click
        Gravar(1, "NFCeContingenciaDataSaida", "")
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

    ''' <summary>Writes the emission type with the date in byColunaData (the row is made first when the terminal has none yet).</summary>
    Private Sub Gravar(ByVal byTipoEmissao As Integer, ByVal byColunaData As String, ByVal byJustificativa As String)
        PDV.UltimaNumeracaoGrava()
        NFCeGera.Gravar(dbLocalLite, "UPDATE Numeracao SET NFCeTipoEmissao = @p3, " & byColunaData & " = @p4, NFCeContingenciaJustificativa = @p5 WHERE Filial = @p0 AND Terminal = @p1 AND NFCeSerie = @p2",
                        glTblPDVTerminal("Filial"), glTblPDVTerminal("Codigo"), glNFCe_Serie, byTipoEmissao, Format(Now, "yyyy/MM/dd HH:mm:ss.fff"), byJustificativa)
        glCommander.GravarLog("Contingência NFC-e: tpEmis " & byTipoEmissao & " " & byJustificativa, True, "", "")
        MostraSituacao()
        ' The sale screen's header says "CONTINGÊNCIA" from glEmContingencia.
        For Each vpTela In Application.OpenForms.OfType(Of frmFrenteDeCaixaNova)()
            CType(vpTela.pnCabecalho.Controls(0), layCabeçalho).MostraDadosCarga()
        Next
    End Sub

End Class
