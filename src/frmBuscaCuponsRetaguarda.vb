Option Explicit On

''' <summary>
''' Fetches this terminal's coupons back from the back office (frmNFCeManutencao). Shell for now:
''' the job belongs to a later issue.
''' </summary>
Public Class frmBuscaCuponsRetaguarda

    Private Sub frmBuscaCuponsRetaguarda_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("NFC-e manutenção: buscar cupons na retaguarda")
    End Sub

End Class
