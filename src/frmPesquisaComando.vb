Option Explicit On

''' <summary>
''' The SQL command behind frmPesquisa, opened by the database administrator (mnuComandoSQL).
''' frmPesquisa also reads and writes txtProcura on the default instance without showing it:
''' ExecutarFiltro runs whatever SELECT txtProcura holds.
''' </summary>
Public Class frmPesquisaComando

    Private Sub cmdExecutar_Click(sender As Object, e As EventArgs) Handles cmdExecutar.Click
        If frmPesquisa.ExecutaComando() Then Me.Close()
    End Sub

End Class
