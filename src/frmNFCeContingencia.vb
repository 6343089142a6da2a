Option Explicit On

''' <summary>
''' Turns NFC-e contingency (offline issue) on and off (frmNFCeManutencao). Shell for now: the job
''' belongs to a later issue.
''' </summary>
Public Class frmNFCeContingencia

    Private Sub frmNFCeContingencia_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("NFC-e: contingência")
    End Sub

End Class
