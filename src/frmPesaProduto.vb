Option Explicit On

''' <summary>
''' Registers the gross weight of a product that has none (self-checkout, after a supervisor
''' login). The weight arrives as the raw field value, which may be NULL. Shell for now: the job
''' belongs to a later issue.
''' </summary>
Public Class frmPesaProduto

    Public Sub New(ByVal byProduto As Long, ByVal byPesoBruto As Object)
        InitializeComponent()
    End Sub

    Private Sub frmPesaProduto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Venda: peso bruto do produto")
    End Sub

End Class
