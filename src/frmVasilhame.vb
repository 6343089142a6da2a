Option Explicit On

''' <summary>
''' The returnable container of a product being sold (frmFrenteDeCaixaNova). Shell for now: the
''' job belongs to a later issue.
''' </summary>
Public Class frmVasilhame

    Private Sub frmVasilhame_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Venda: vasilhame")
    End Sub

End Class
