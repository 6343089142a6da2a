Option Explicit On

''' <summary>
''' The product popup shown after each item on self-checkout; while it is open the sale screen
''' ignores scans. The last two arguments are the sale screen's height and width. Shell for now:
''' the job belongs to a later issue.
''' </summary>
Public Class frmDetalhamentoProdutoSelf

    Public Sub New(ByVal byProduto As String, ByVal byDescricao As String, ByVal byQuantidadeUnidade As String, ByVal byUnitario As Decimal, ByVal byAltura As Integer, ByVal byLargura As Integer)
        InitializeComponent()
    End Sub

    Private Sub frmDetalhamentoProdutoSelf_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Self-checkout: detalhe do produto")
    End Sub

End Class
