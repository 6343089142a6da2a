Option Explicit On

''' <summary>
''' Voids a range of NFC-e numbers at SEFAZ (frmNFCeManutencao). Shell for now: the job belongs to
''' a later issue.
''' </summary>
Public Class frmNFCeInutilizacao

    Private Sub frmNFCeInutilizacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("NFC-e: inutilização")
    End Sub

End Class
