Option Explicit On

''' <summary>
''' The product popup shown after each item on self-checkout; while it is open the sale screen
''' ignores scans. The last two arguments are the sale screen's height and width: it takes half of
''' each, in the middle. It closes by itself after two seconds, or at a touch.
''' </summary>
Public Class frmDetalhamentoProdutoSelf

    Private WithEvents fTimer As New Timer With {.Interval = 2000}

    Public Sub New(ByVal byProduto As String, ByVal byDescricao As String, ByVal byQuantidadeUnidade As String, ByVal byUnitario As Decimal, ByVal byAltura As Integer, ByVal byLargura As Integer)
        InitializeComponent()

        Size = New Size(byLargura \ 2, byAltura \ 2)
        StartPosition = FormStartPosition.CenterScreen
        Dim vpTexto As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 24.0!), .ForeColor = glCaldaRioCor,
            .Text = byProduto & " - " & byDescricao & vbCrLf & vbCrLf & byQuantidadeUnidade & " x R$ " & Format(byUnitario, "#,###,##0.00")}
        AddHandler vpTexto.Click, Sub() Close()
        Controls.Add(vpTexto)
    End Sub

    Private Sub frmDetalhamentoProdutoSelf_Load(sender As Object, e As EventArgs) Handles Me.Load
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        fTimer.Stop()
        Close()
    End Sub

End Class
