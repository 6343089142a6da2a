Option Explicit On

''' <summary>
''' The SEFAZ NFC-e service status (frmNFCeManutencao menu Status). Shell for now: the job belongs
''' to a later issue.
''' </summary>
Public Class frmNFCe

    Private Sub frmNFCe_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("NFC-e: status do serviço")
    End Sub

End Class
