Option Explicit On

''' <summary>
''' The SQL command behind frmPesquisa, opened by the database administrator. frmPesquisa reads
''' and writes txtProcura on the default instance without showing it. Shell for now: the job
''' belongs to a later issue.
''' </summary>
Public Class frmPesquisaComando

    Private Sub frmPesquisaComando_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Pesquisa: comando SQL")
    End Sub

End Class
