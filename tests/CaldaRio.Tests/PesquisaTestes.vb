Imports System.Reflection
Imports CaldaRio.SQLiteFunctions

Public Class PesquisaTestes

    ' The product list of the sale screen (F7), as the back office keeps it: code and name of
    ' the local Produto, searched by name. The seed has no ListaPesquisa rows yet.
    Private Sub GravarListaProdutos()
        dbGeralLite.Execute("INSERT INTO ListaPesquisa (Codigo, NomeLista, Titulo, Base, Tabela, [FROM], [WHERE], WhereParam, [ORDER], PesquisarPor, ListaGrande, NDigitosPesquisa, [GROUP])" &
                            " VALUES (1, 'CALDARIOPRODUTO', 'Produtos', 'GERAL', 'Produto', 'Produto', 'Produto.Inativo = 0', '', 'Produto.Nome', 'Produto.Nome', 0, 0, '')")
        dbGeralLite.Execute("INSERT INTO ListaPesquisaItem (CodigoLista, Campo, Descricao, Numero, Decimais, Tamanho, Ordem)" &
                            " VALUES (1, 'Produto.Codigo', 'Código', 1, 0, 1000, 1), (1, 'Produto.Nome', 'Descrição', 2, 0, 5000, 2)")
    End Sub

    <Fact>
    Public Sub FiltroPorNomeAchaOProdutoNoSQLite()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTimer As New System.Windows.Forms.Timer With {.Interval = 100}
            GravarListaProdutos()
            Dim vpLinhas As Integer = -1
            ' What the cashier does in the open list: types "fei" and presses Enter.
            AddHandler vpTimer.Tick,
                Sub()
                    Dim vpForm = System.Windows.Forms.Application.OpenForms.OfType(Of CaldaRio.frmPesquisa).FirstOrDefault()
                    If vpForm Is Nothing OrElse Not vpForm.Visible Then Exit Sub
                    vpTimer.Stop()
                    Dim vpTecla = GetType(CaldaRio.frmPesquisa).GetMethod("grdGrid_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                    For Each vpChar In "fei"
                        vpTecla.Invoke(vpForm, {vpForm.grdGrid, New System.Windows.Forms.KeyPressEventArgs(vpChar)})
                    Next
                    vpLinhas = vpForm.grdGrid.RowCount
                    vpForm.Retornar()
                End Sub
            vpTimer.Start()

            Assert.True(CaldaRio.PDV.Pesquisar.MontaListaSQL("CALDARIOPRODUTO"))

            Assert.Equal(1, vpLinhas)
            Assert.Equal("2", CaldaRio.PDV.Pesquisar.glCodigo)
            Assert.Empty(vpMensagens.Titulos)
        End Using
    End Sub

End Class
