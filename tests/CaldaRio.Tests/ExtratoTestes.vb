Imports System.Windows.Forms
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The customer statement (E, frmExtratoCliente), its print text and the settlement of its titles
''' (frmLiquidacaoManutencao, frmLiquidacaoCadastro), on a logged-in terminal with the stand-in back
''' office running. Customer 2's seed titles: 1001/1 (100,00 due 20 days ago), 1001/2 (100,00 due in
''' 10 days), 1002/1 (80,00, paid on time), 1002/2 (50,00 due in 20 days); the branch charges 3% a
''' month and a 2% fine.
''' </summary>
Public Class ExtratoTestes

    ''' <summary>
    ''' Every query here goes to the CRP0001 base, which holds the titles (TituloParcelas), the
    ''' statement's marks (ExtratoCC) and LiquidacaoTemp; the voucher checks call Ler with GERAL
    ''' themselves.
    ''' </summary>
    Private Function Retaguarda(bySql As String) As CentralCompumate.Net.Recordset
        Return CaldaRio.Tests.Retaguarda.Ler(bySql, "CRP0001")
    End Function

    ' The statement as E opens it (the default instance the settlement reads), for customer 2.
    Private Function Extrato(Optional bySomenteAberto As Boolean = True) As CaldaRio.frmExtratoCliente
        ' glON is set before the form is shown, as the register tests do before Show.
        glON = True
        Dim vpTela = CaldaRio.My.MyProject.Forms.frmExtratoCliente
        vpTela.Show()
        vpTela.chkSomenteAberto.Checked = bySomenteAberto
        vpTela.txtForcli.Text = "2"
        ' Consultar runs last, after the filter and the customer code are set, so it reads both;
        ' with bySomenteAberto False the paid 1002/1 is listed too, giving four rows instead of
        ' three.
        vpTela.Consultar()
        Return vpTela
    End Function

    ' The settlement of the marked titles, paid today, where a voucher payment takes voucher 5001.
    Private Function ManutencaoComVale5001(byDialogos As Dialogos) As CaldaRio.frmLiquidacaoManutencao
        ' The handler only runs when a voucher payment opens frmValeTroco, so it must be
        ' registered before any payment is recorded; cash-only payments never call it.
        byDialogos.Responder(Of CaldaRio.frmValeTroco)(Sub(vpForm)
                                                            vpForm.txtNumero.Text = "5001"
                                                            vpForm.AdicionaVale()
                                                            vpForm.ProcessaEvento(Keys.F3)
                                                        End Sub)
        Dim vpManutencao = CaldaRio.My.MyProject.Forms.frmLiquidacaoManutencao
        ' The payment date is given before Show, as dd/MM/yyyy text, so the form is loaded with it
        ' already set.
        vpManutencao.pbDataPgto = Format(Today, "dd/MM/yyyy")
        vpManutencao.Show()
        Return vpManutencao
    End Function

    ''' <summary>
    ''' The open parcels of customer 2 in order, their balances with interest, and the printed
    ''' statement built from the same grid.
    ''' </summary>
    <Fact>
    Public Sub ConsultarMostraAsParcelasEmAbertoComJuroEMultaEImprimeOExtrato()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Extrato()
            Assert.Equal("MARIA DA SILVA", vpTela.txtNomeForcli.Text)
            Assert.Equal({"1001/1/2", "1001/2/2", "1002/2/2"}, vpTela.grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Titulo").Value & "/" & r.Cells("Parc").Value))
            ' 100,00 twenty days late: 2,00 interest and 2,00 fine.
            Assert.Equal({104D, 4D}, {CDec(vpTela.grd.Rows(0).Cells("SaldoParcela").Value), CDec(vpTela.grd.Rows(0).Cells("JuroAtraso").Value)})
            ' txtSaldo is the plain open balance, 100 + 100 + 50 = 250, without the 4,00 of
            ' interest and fine; the printed total further down, 254,00, adds it.
            Assert.Equal(250D, CDec(vpTela.txtSaldo.Value))

            Dim vpTexto = vpTela.MontaTextoExtrato()
            Assert.Contains("Cliente: 2 - MARIA DA SILVA", vpTexto)
            ' Assert.Matches takes a regular expression: ' +' allows any column padding between
            ' the parcel, its due date and its balance with interest.
            Assert.Matches("1001/1/2 +" & Format(Today.AddDays(-20), "dd/MM/yyyy") & " +104,00", vpTexto)
            Assert.Matches("Total:\s+254,00", vpTexto)
        End Using
    End Sub

    ''' <summary>
    ''' Paying 1001/1 in cash with more than is due: the 104,00 is split into its interest and
    ''' payment rows and the excess becomes change.
    ''' </summary>
    <Fact>
    Public Sub LiquidacaoEmDinheiroComTrocoGravaJuroPagamentoETroco()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Extrato()
            ' Marking PgtoComJuro takes the balance with interest into the total to settle, 100 +
            ' 4 = 104.
            vpTela.grd.Rows(0).Cells("PgtoComJuro").Value = True
            Assert.Equal(104D, CDec(vpTela.txtTotalLiquidar.Value))

            Dim vpManutencao = CaldaRio.My.MyProject.Forms.frmLiquidacaoManutencao
            vpManutencao.pbDataPgto = Format(Today, "dd/MM/yyyy")
            vpManutencao.Show()
            Using vpPagamento As New CaldaRio.frmLiquidacaoCadastro
                vpPagamento.Show()
                Assert.Equal(104D, CDec(vpPagamento.txtValor.Value))
                ' 120 offered against the 104,00 proposed leaves 120 - 104 = 16 of change, the
                ' value checked in txtTroco.
                vpPagamento.txtValor.Value = 120
                vpPagamento.cmdGravar.PerformClick()
            End Using
            Assert.Equal("16,00", vpManutencao.txtTroco.Text)
            vpManutencao.Liquidar()

            ' Controle > 5 leaves out the lower-numbered rows of the parcel, so only the rows
            ' written after them are compared, in write order.
            Dim vpGravado = Retaguarda("SELECT Tipo, Valor, Comentario FROM TituloParcelas WHERE ControleTitulo = 1 AND Parcela = 1 AND Controle > 5 ORDER BY Controle")
            ' The 4,00 row carries the interest and fine, the type 1 row the 104,00 paid in cash,
            ' and the type 66 row the 16,00 of change with its note; an empty Comentario leaves
            ' the trailing space.
            Assert.Equal({"65 4 ", "1 104 ", "66 16 Troco referente: DINHEIRO"}, vpGravado.DataTable.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)) & " " & r(2)))
            Assert.Equal(0D, vpTela.ValorTituloEmAberto(1, 1))
            ' The statement is refreshed after Liquidar, so the settled 1001/1 drops out and only
            ' the two other open parcels stay.
            Assert.Equal(2, vpTela.grd.RowCount)
            Assert.Equal(0, CInt(Retaguarda("SELECT COUNT(*) FROM LiquidacaoTemp")(0)))
        End Using
    End Sub

    ''' <summary>
    ''' 1002/2 left at 15,00 and paid with the credit voucher type (5) and voucher 5001 of 20,00: the
    ''' voucher is used for 15,00 and the 5,00 of change (minimum 1) issue a new voucher, printed.
    ''' </summary>
    <Fact>
    Public Sub LiquidacaoComValeCreditoEmiteValeDoTroco()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos(), vpTela = Extrato()
            ' A payment of 35,00 on ControleTitulo 2, parcel 2, brings 1002/2 from 50,00 down to
            ' 15,00.
            Assert.True(CaldaRio.Service.ExecuteService("INSERT INTO TituloParcelas (Controle, ControleTitulo, Parcela, Tipo, Valor) VALUES (90, 2, 2, 1, 35)", "CRP0001", Guid.NewGuid))
            ' Consultar runs again so the grid reads the new balance; row 2 is 1002/2, after
            ' 1001/1 and 1001/2.
            vpTela.Consultar()
            vpTela.grd.Rows(2).Cells("PgtoComJuro").Value = True
            ' The minimum is set before the payment is recorded, so the 5,00 of change (20 - 15)
            ' is at or above it and issues a voucher.
            CaldaRio.PDV.glValorMininoValeTroco = 1
            Dim vpManutencao = ManutencaoComVale5001(vpDialogos)
            Using vpPagamento As New CaldaRio.frmLiquidacaoCadastro
                vpPagamento.Show()
                vpPagamento.cmbTipo.SelectedItem = "5 - VALE CREDITO"
                vpPagamento.txtValor.Value = 20
                vpPagamento.cmdGravar.PerformClick()
            End Using
            Assert.Equal("5,00", vpManutencao.txtTroco.Text)
            vpManutencao.Liquidar()

            ' Only 15,00 of the 20,00 voucher is used; the rest is carried by the new voucher,
            ' tied to customer 2 and to 5001 in its Obs.
            Assert.Equal(15D, CDec(CaldaRio.Tests.Retaguarda.Ler("SELECT ValorUtilizado FROM ValeTroco WHERE NumVale = 5001", "GERAL")(0)))
            Dim vpNovo = CaldaRio.Tests.Retaguarda.Ler("SELECT Valor, Forcli, Obs FROM ValeTroco WHERE NumVale <> 5001", "GERAL")
            Assert.Equal("5 2 Ref.: 5001", CDec(vpNovo(0)) & " " & vpNovo(1) & " " & vpNovo(2))
            Assert.NotEmpty(Directory.GetFiles(Path.Combine(vpCaixa.Pasta.Pasta, "spool"), "*.pdf"))
        End Using
    End Sub

    ''' <summary>Deleting the voucher payment, listed below a cash one, releases the voucher.</summary>
    <Fact>
    Public Sub ExcluirOPagamentoNoValeLiberaOVale()
        ' Sim = True answers yes to the dialogs' questions, such as the one the delete can ask.
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos With {.Sim = True}, vpTela = Extrato()
            vpTela.grd.Rows(0).Cells("PgtoComJuro").Value = True
            Dim vpManutencao = ManutencaoComVale5001(vpDialogos)
            ' Finally closes the shared default instance even when an assertion fails.
            Try
                ' Cash is recorded first, so the voucher payment is row 1 of the settlement grid.
                For Each vpTipo In {"1 - DINHEIRO", "5 - VALE CREDITO"}
                    Using vpPagamento As New CaldaRio.frmLiquidacaoCadastro
                        vpPagamento.Show()
                        vpPagamento.cmbTipo.SelectedItem = vpTipo
                        vpPagamento.txtValor.Value = 20
                        vpPagamento.cmdGravar.PerformClick()
                    End Using
                Next
                Assert.Equal("VALE CREDITO", Trim(vpManutencao.grd.Rows(1).Cells("TipoNome").Value))

                ' CurrentCell chooses the row cmdExcluir deletes.
                vpManutencao.grd.CurrentCell = vpManutencao.grd.Rows(1).Cells("Valor")
                vpManutencao.cmdExcluir.PerformClick()

                Assert.Equal(1, vpManutencao.grd.RowCount)
                ' An empty GuidNotaRetorno means voucher 5001 is no longer held by this
                ' settlement.
                Assert.Equal("", CaldaRio.Tests.Retaguarda.Ler("SELECT GuidNotaRetorno FROM ValeTroco WHERE NumVale = 5001", "GERAL")(0).ToString)
            Finally
                vpManutencao.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Até o Valor 150 marks 1001/1 (104,00) and 1001/2 (100,00); Liquidar goes through
    ''' frmLiquidacao to the settlement, whose payment proposes 150,00: 1001/1 is paid in full and
    ''' 54,00 of 1001/2 stay open.
    ''' </summary>
    <Fact>
    Public Sub AteOValorLiquidaSoOValorInformado()
        Dim vpProposto As Decimal
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos With {.Sim = True}, vpTela = Extrato()
            ' Responder(Of Form) catches the value prompt opened by Até o Valor, which has a
            ' single TextBox; it types 150 and confirms through its AcceptButton.
            vpDialogos.Responder(Of Form)(Sub(vpValor)
                                              vpValor.Controls.OfType(Of System.Windows.Forms.TextBox).Single.Text = "150"
                                              vpValor.AcceptButton.PerformClick()
                                          End Sub)
            ' The handlers form a chain: Confirmar opens the settlement, whose Novo opens the
            ' payment, which records its proposed value and saves before Liquidar runs.
            vpDialogos.Responder(Of CaldaRio.frmLiquidacao)(Sub(vpForm) vpForm.cmdConfirmar.PerformClick())
            vpDialogos.Responder(Of CaldaRio.frmLiquidacaoManutencao)(Sub(vpForm)
                                                                          vpForm.cmdNovo.PerformClick()
                                                                          vpForm.Liquidar()
                                                                      End Sub)
            vpDialogos.Responder(Of CaldaRio.frmLiquidacaoCadastro)(Sub(vpForm)
                                                                        vpProposto = CDec(vpForm.txtValor.Value)
                                                                        vpForm.cmdGravar.PerformClick()
                                                                    End Sub)
            vpTela.cmdAteValor.PerformClick()
            Assert.Equal(150D, CDec(vpTela.txtTotalLiquidar.Value))
            vpTela.cmdLiquidar.PerformClick()

            Assert.Equal(150D, vpProposto)
            ' 150 covers the 104,00 of 1001/1 in full and 150 - 104 = 46 of 1001/2, leaving 100 -
            ' 46 = 54 open.
            Assert.Equal({0D, 54D}, {vpTela.ValorTituloEmAberto(1, 1), vpTela.ValorTituloEmAberto(1, 2)})
        End Using
    End Sub

    ''' <summary>
    ''' With 25 days of grace and the fine only from day 40, the interest on 100,00 at 3% a month
    ''' works out as the assertions below show.
    ''' </summary>
    <Fact>
    Public Sub JuroDeAtrasoEsperaACarenciaEAMultaOsDiasDeMulta()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            ' Both settings are written before the statement opens, so its grid already uses them.
            CaldaRio.MyExtensions.GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "DiasCarenciaJuro", "25", dbGeralLite)
            CaldaRio.MyExtensions.GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "DiasMulta", "40", dbGeralLite)
            Using vpTela = Extrato()
                Assert.Equal(0D, vpTela.CalculaJuroAtraso(100, Today.AddDays(-20), Today))
                ' 30 days late passes the grace, so the whole 30 days count: 100 × 3% = 3,00, and
                ' no fine before day 40.
                Assert.Equal(3D, vpTela.CalculaJuroAtraso(100, Today.AddDays(-30), Today))
                ' 60 days late: two months of interest, 6,00, plus the 2,00 fine = 8,00.
                Assert.Equal(8D, vpTela.CalculaJuroAtraso(100, Today.AddDays(-60), Today))
                Assert.Equal(0D, vpTela.CalculaJuroAtraso(100, Today.AddDays(30), Today))
                ' Row 0, 20 days late, is inside the grace, so its interest shows 0.
                Assert.Equal(0D, CDec(vpTela.grd.Rows(0).Cells("JuroAtraso").Value))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Marking all only marks parcels with something open, and the change row is not subtracted
    ''' from what was paid.
    ''' </summary>
    <Fact>
    Public Sub TodosMarcaSoAsParcelasEmAbertoEOTrocoNaoContaNoSaldo()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Extrato(False)
            Assert.Equal(4, vpTela.grd.RowCount)
            ' MarcarTodos writes its marks to ExtratoCC, where the paid 1002/1 stays at 0.
            vpTela.MarcarTodos()
            Assert.Equal({"1001/1 255", "1001/2 255", "1002/1 0", "1002/2 255"},
                         Retaguarda("SELECT Titulo, Parcela, PgtoComJuro + PgtoSemJuro FROM ExtratoCC ORDER BY Titulo, Parcela").DataTable.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "/" & r(1) & " " & r(2)))

            ' A payment of 50 with 10 of change, booked as the settlement books them.
            Assert.True(CaldaRio.Service.ExecuteService("INSERT INTO TituloParcelas (Controle, ControleTitulo, Parcela, Tipo, Valor) VALUES (90, 2, 2, 1, 40), (91, 2, 2, 66, 10)", "CRP0001", Guid.NewGuid))
            ' The parcel of 50,00 had 40,00 paid, so 50 - 40 = 10 stays open; the 10,00 of change
            ' is not counted as paid.
            Assert.Equal(10D, vpTela.ValorTituloEmAberto(2, 2))
        End Using
    End Sub

End Class
