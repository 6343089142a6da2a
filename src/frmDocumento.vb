Option Explicit On

''' <summary>
''' Asks the customer document (CPF/CNPJ) of the sale. Shell for now: the job belongs to a later
''' issue.
''' </summary>
Public Class frmDocumento

    ''' <summary>
    ''' The only caller (frmFrenteDeCaixaNova.InformarCPFNaNota) passes ("", False); what the
    ''' Boolean selects is not known from it.
    ''' </summary>
    Public Sub New(ByVal byDocumento As String, ByVal byOpcao As Boolean)
        InitializeComponent()
    End Sub

    Private Sub frmDocumento_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Venda: documento do cliente")
    End Sub

End Class
