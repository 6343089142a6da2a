Option Explicit On
Imports System.Data.SQLite

''' <summary>
''' The picker of weighed products (fruit and vegetables) made of layItensPesados tiles, one for
''' each active product sold by weight (BalancaTipo "P"), by name; a tile adds its product to the
''' sale and closes the picker. The sale screen sizes it to itself.
''' </summary>
Public Class frmProdutosPesados

    Private Sub frmProdutosPesados_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim vpPainel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Controls.Add(vpPainel)

        Using vpCmd As New SQLiteCommand("SELECT Codigo, Nome FROM Produto WHERE BalancaTipo = @BalancaTipo AND IFNULL(Inativo, 0) = 0 ORDER BY Nome", dbGeralLite.NetConnection)
            vpCmd.Parameters.AddWithValue("@BalancaTipo", "P")
            Using vpLeitor = vpCmd.ExecuteReader()
                While vpLeitor.Read()
                    Dim vpItem As New layItensPesados
                    vpItem.setValores(vpLeitor("Nome").ToString, CLng(vpLeitor("Codigo")))
                    vpPainel.Controls.Add(vpItem)
                End While
            End Using
        End Using
    End Sub

End Class
