Option Explicit On

''' <summary>
''' The SEFAZ NFC-e service status (frmNFCeManutencao menu Status): asks the status service
''' through NFCeGera.StatusServico, which keeps the answer in NFeStatusServico, and shows it with
''' the certificate's validity.
''' </summary>
Public Class frmNFCe

    Private Sub frmNFCe_Load(sender As Object, e As EventArgs) Handles Me.Load
        Consultar()
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        Consultar()
    End Sub

    Private Sub Consultar()
        Dim vpControle = New NFCeGera().StatusServico(dbCupomLite, dbGeralLite)
        Dim r = NFCeGera.Ler(dbCupomLite, "SELECT * FROM NFeStatusServico WHERE Controle = @p0", vpControle).Rows(0)
        If r("Status") = 3 Then
            txtStatus.Text = r("cStat") & " - " & r("xMotivo") & vbNewLine & "Recebido em " & r("dhRecbto") & " - tempo médio " & r("tMed") & " s" & vbNewLine & "Versão " & r("verAplic")
        Else
            txtStatus.Text = "SEFAZ não respondeu: " & r("Mensagem")
        End If
        txtStatus.Text &= vbNewLine & vbNewLine & "Certificado: " & r("CertificadoSubject") & vbNewLine & "Válido até " & CDate(r("CertificadoNotAfter"))
    End Sub

    Private Sub frmNFCe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

End Class
