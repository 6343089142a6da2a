Option Explicit On

''' <summary>
''' The items of one NFC-e (frmNFCeManutencao); pbControle is the note's ControleNFE. Shell for
''' now: the job belongs to a later issue.
''' </summary>
Public Class frmNFCeItens

    Public Property pbControle As String = ""

    Private Sub frmNFCeItens_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("NFC-e: itens")
    End Sub

End Class
