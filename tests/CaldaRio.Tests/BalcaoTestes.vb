Imports System.Reflection
Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The back-office jobs at the sale screen: the comanda (F2 with the comanda on), the fuel pumps
''' (F2 at a fuel station), cash in and out (A/B) with the till's cash limits, and the products'
''' gross weight (Y), on a terminal after the carga with the stand-in back office running.
''' </summary>
Public Class BalcaoTestes

    ' The sale screen as TimerLoad leaves it after the login, talking to the back office.
    Private Function Tela() As CaldaRio.frmFrenteDeCaixaNova
        glON = True
        Return PagamentoTestes.Vender()
    End Function

    ' A key on a control, through the form's own (private) handler.
    Private Sub Tecla(byForm As Form, byHandler As String, byControle As Control, byTecla As Keys)
        byForm.GetType.GetMethod(byHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(byForm, {byControle, New KeyEventArgs(byTecla)})
    End Sub

    Private Function Retaguarda(bySql As String, Optional byBase As String = "GERAL") As CentralCompumate.Net.Recordset
        Return CaldaRio.Tests.Retaguarda.Ler(bySql, byBase)
    End Function


    ' The rows of a back-office table (and filter).
    Private Function Contar(byTabela As String) As Integer
        Return CInt(Retaguarda("SELECT COUNT(*) AS N FROM " & byTabela)("N"))
    End Function


    ' As frmESNumerario leaves a cash in (1) or out (2) of today.
    Private Sub Numerario(byIndice As Integer, byValor As Decimal)
        dbCupomLite.Execute("INSERT INTO Autenticacao (Controle, Filial, Data, Hora, Valor, Indice, Descricao, Terminal, Tipo, OperadorAlt) VALUES ('" & Guid.NewGuid.ToString &
                            "', 1, " & CaldaRio.PDV.glCommander.DataPesquisaHora(Today) & ", " & CaldaRio.PDV.glCommander.DataPesquisaHora(Now) & ", " & byValor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & byIndice & ", '', 1, '', 1)")
    End Sub

    ''' <summary>
    ''' F4 in the comanda brings the tab's quantities into the sale; the payment that closes the
    ''' sale settles them into the tab's history under the sale's Controle and frees the loaded tabs.
    ''' </summary>
    <Fact>
    Public Sub F4DaComandaVendeOsItensEAVendaPagaBaixaAComanda()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos(), vpTela = Tela()
            CaldaRio.PDV.glComandaHabilitada = True
            vpDialogos.Responder(Of CaldaRio.frmComanda)(Sub(vpComanda)
                                                           vpComanda.txtCodigo.Text = "11"
                                                           Tecla(vpComanda, "txtCodigo_KeyDown", vpComanda.txtCodigo, Keys.Enter)
                                                           vpComanda.ProcessaEvento(Keys.F4)
                                                       End Sub)
            vpTela.ProcessaEvento(Keys.F2)
            Dim vpPagamento = PagamentoTestes.Pagamento(vpTela)
            Assert.Equal(22.73D, vpPagamento.pbTotalAPagar)

            Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
            vpPagamento.ProcessaEvento(Keys.F4)

            Assert.Equal(2, Contar("ComandaHistorico WHERE Comanda = 11 AND ControleMovimentoGuid = '" & vpControle & "'"))
            Assert.Equal(0, Contar("Comanda WHERE Comanda = 11"))
            Assert.Equal(0, Contar("ComandaTemp"))
            CaldaRio.My.MyProject.Forms.frmComanda = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' T moves what is to pay to another tab (its notes go along, the source keeps the rest as
    ''' paid) and F10 blocks the tab typed.
    ''' </summary>
    <Fact>
    Public Sub TTransfereUmItemDeComandaEF10BloqueiaADestino()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos With {.Sim = True}
            Dim vpComanda = CaldaRio.My.MyProject.Forms.frmComanda
            glON = True
            vpComanda.AtualizaTemp(11, True)
            vpComanda.AtualizaGrid()
            vpComanda.ProcessaEvento(Keys.Z)
            vpComanda.grd.Rows(0).Cells("QuantidadeAPagar").Value = 1D
            ' T's dialog: the operator and the destination tab, then Enter.
            Using vpTransferencia As New CaldaRio.frmComandaTransferencia
                vpTransferencia.Show()
                vpTransferencia.txtOperadorOrigem.Text = "1"
                vpTransferencia.txtComandaDestino.Text = "12"
                Tecla(vpTransferencia, "txtComandaDestino_KeyDown", vpTransferencia.txtComandaDestino, Keys.Enter)
            End Using
            Assert.Equal(0, vpComanda.grd.RowCount)
            vpComanda.txtCodigo.Text = "12"
            vpComanda.ProcessaEvento(Keys.F10)

            Dim vpOrigem = Retaguarda("SELECT Quantidade, QuantidadePaga FROM Comanda WHERE Comanda = 11 AND Produto = 3")
            Assert.Equal({2D, 1D}, {CDec(vpOrigem("Quantidade")), CDec(vpOrigem("QuantidadePaga"))})
            Dim vpDestino = Retaguarda("SELECT Controle, Quantidade FROM Comanda WHERE Comanda = 12")
            Assert.Equal(1D, CDec(vpDestino("Quantidade")))
            Assert.Equal("SEM GELO", Retaguarda("SELECT Observacao FROM ComandaItemObservacao WHERE ControleComanda = " & vpDestino("Controle"))("Observacao"))
            Assert.Equal(1, Contar("ComandaTransferencia WHERE ComandaOrigem = 11 AND QuantidadeTransferida = 1"))
            Assert.Equal(1, CInt(Retaguarda("SELECT Bloqueada FROM ComandaCadastro WHERE Codigo = 12")("Bloqueada")))
            CaldaRio.My.MyProject.Forms.frmComanda = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' At a fuel station F4 on the marked pump rows sells each as an item of its amount (litres
    ''' from amount over price) and ties each row to its own item of the sale.
    ''' </summary>
    <Fact>
    Public Sub F4NoPostoVendeAsBombasMarcadasCadaUmaComSeuItem()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            ' A fuel station, as the carga would bring it, whose till sells fractions of a litre.
            GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "TerminalPDVPermiteVendaFracionada", 1, dbGeralLite)
            Using vpTela = Tela(), vpBombas As New CaldaRio.frmAbastecimento
                dbGeralLite.Execute("UPDATE Filial SET TipoEmpresaConfiguracao = 13")
                Assert.True(CaldaRio.PDV.CarregaConfiguracaoTerminal())
                vpBombas.Show()
                For Each vpLinha As DataGridViewRow In vpBombas.grd.Rows
                    vpLinha.Cells("Selecao").Value = CInt(vpLinha.Cells("Controle").Value) <= 2
                Next
                vpBombas.ProcessaEvento(Keys.F4, Nothing)

                Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
                Dim vpItens = Caixa.Ler("SELECT Controle, TotalItem FROM MovimentoItem ORDER BY Produto")
                Assert.Equal(2, vpItens.RecordCount)
                Dim vpBaixa = Retaguarda("SELECT ControleMovimentoGuid, ControleMovimentoItemGuid FROM MovimentoCombustivel ORDER BY Controle")
                For Each vpTotal In {100D, 45.9D}
                    Assert.Equal(vpTotal, Math.Round(CDec(vpItens("TotalItem")), 2))
                    Assert.Equal({vpControle, vpItens("Controle").ToString}, {vpBaixa("ControleMovimentoGuid").ToString, vpBaixa("ControleMovimentoItemGuid").ToString})
                    vpItens.MoveNext()
                    vpBaixa.MoveNext()
                Next
                Assert.True(IsDBNull(vpBaixa("ControleMovimentoGuid")))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A (Sim) on a marked pump row writes its calibration into the fuel book after the book's
    ''' last row (Tipo 50) and takes the row off the pumps; a second calibration of the day on the
    ''' same nozzle raises that row, and the book's LMCCriaMovimento gives the day a row for each
    ''' other nozzle.
    ''' </summary>
    <Fact>
    Public Sub ANoPostoGravaAAfericaoNoLivroEBaixaABomba()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos With {.Sim = True}
            Using vpTela = Tela(), vpBombas As New CaldaRio.frmAbastecimento
                vpBombas.Show()
                Dim vpAferir = Sub(vpControle As Integer)
                                   For Each vpLinha As DataGridViewRow In vpBombas.grd.Rows
                                       vpLinha.Cells("Selecao").Value = CInt(vpLinha.Cells("Controle").Value) = vpControle
                                   Next
                                   vpBombas.ProcessaEvento(Keys.A, Nothing)
                               End Sub
                vpAferir(1)

                Dim vpAfericao = Retaguarda("SELECT Controle, Tipo, Obs, Afericoes FROM LMCMovimento ORDER BY Controle DESC", "LMC0001")
                Assert.Equal({"2", "50", "AfericaoCaldaRio", "15.898"}, {vpAfericao("Controle").ToString, vpAfericao("Tipo").ToString, vpAfericao("Obs").ToString, CDec(vpAfericao("Afericoes")).ToString(Globalization.CultureInfo.InvariantCulture)})
                Assert.Equal("AF", Retaguarda("SELECT Status FROM MovimentoCombustivel WHERE Controle = 1")("Status"))
                Assert.Equal(2, vpBombas.grd.RowCount)

                vpAferir(3)
                Dim vpLivro = Retaguarda("SELECT Bico || ' ' || Afericoes AS L FROM LMCMovimento WHERE Controle > 1 ORDER BY Controle", "LMC0001")
                Assert.Equal({"01 23.848", "02 0"}, vpLivro.DataTable.Rows.Cast(Of DataRow).Select(Function(vpLinha) vpLinha("L").ToString).ToArray())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The tab's total is what is to pay less gifts and discount; a split row (Rateio) pays its
    ''' share; the waiter's 10% (G) is truncated to cents and shown on top of the total.
    ''' </summary>
    <Fact>
    Public Sub TotalDaComandaRateioETaxaDeServico()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            Dim vpComanda = CaldaRio.My.MyProject.Forms.frmComanda
            glON = True
            vpComanda.AtualizaTemp(11, False)
            vpComanda.AtualizaGrid()
            Assert.Equal(22.73, vpComanda.pbTotalAPagar, 2)

            vpComanda.ProcessaEvento(Keys.G)
            Assert.Equal("Acrés. 10% serv./garçom: 2,27", vpComanda.lblAcrescimo.Text)
            Assert.Equal("Total: 25,00", vpComanda.lblTotal.Text)

            vpComanda.grd.Rows(0).Cells("Rateio").Value = 2
            Assert.Equal(1D, CDec(vpComanda.grd.Rows(0).Cells("QuantidadeAPagar").Value))
            Assert.Equal(12.74, vpComanda.pbTotalAPagar, 2)
            Assert.Equal("Total: 14,01", vpComanda.lblTotal.Text)

            vpComanda.ProcessaEvento(Keys.G)
            Assert.Equal("", vpComanda.lblAcrescimo.Text)

            ' Take 1, get 1 of the same product: of product 3's two units, one is the gift.
            Assert.True(CaldaRio.Service.ExecuteService("INSERT INTO ComandaItemPromo VALUES (3, 3, 1, 1, 0, 0, '2025/01/01 00:00', '2025/01/02 00:00')", "GERAL", Guid.NewGuid, False, False))
            vpComanda.AtualizaTemp(11, False)
            vpComanda.AtualizaGrid()
            Assert.Equal(12.74, vpComanda.pbTotalAPagar, 2)
            CaldaRio.My.MyProject.Forms.frmComanda = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub BSangriaAcimaDoDinheiroEmCaixaERecusada()
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos With {.Sim = True}
            Numerario(1, 100)
            vpDialogos.Responder(Of CaldaRio.frmESNumerario)(Sub(vpNumerario)
                                                               vpNumerario.txtValor.Value = 130
                                                               Tecla(vpNumerario, "frmESNumerario_KeyDown", vpNumerario, Keys.F3)
                                                           End Sub)
            Using vpTela = Tela()
                vpTela.ProcessaEvento(Keys.B)
            End Using

            Assert.Contains("Valor superior ao valor em caixa!", vpDialogos.Mensagens)
            Assert.Equal(0, CInt(Caixa.Ler("SELECT COUNT(*) FROM Autenticacao WHERE Indice = 2")(0)))
        End Using
    End Sub

    ''' <summary>
    ''' The cash the till holds counts each conference line with its sign (cash in +, cash out -)
    ''' and carries what the operator counted; above TerminalPDVValorMaximoPermitidoCaixa no sale
    ''' opens until a cash out.
    ''' </summary>
    <Fact>
    Public Sub DinheiroEmCaixaSomaSuprimentoMenosSangriaELimitaANovaVenda()
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos With {.Sim = True}
            Using vpTela = Tela()
                Numerario(1, 100)
                Numerario(2, 30)
                dbCupomLite.Execute("INSERT INTO FechamentoCaixaResumo (Controle, Filial, Data, Descricao, Valor, Informado, Terminal, Excluido, DataAlt, OperadorAlt) VALUES ('" & Guid.NewGuid.ToString &
                                    "', 1, " & CaldaRio.PDV.glCommander.DataPesquisaHora(Today) & ", 'SUPRIMENTO INFORMADO', 95, 1, 1, 0, " & CaldaRio.PDV.glCommander.DataPesquisaHora(Now) & ", 1)")

                CaldaRio.PDV.FechamentoCaixaTempCarrega(Today, "", Today, "", 1, 0, False)
                Assert.Equal(70D, CaldaRio.PDV.FechamentoCaixaTempTotal("Operacao"))
                Assert.Equal(95D, CDec(Caixa.Ler("SELECT Informado FROM TempFechamentoCaixa WHERE FormaPgto = 'SUPRIMENTO'")(0)))

                CaldaRio.PDV.glValorMaximoPermitidoCaixa = 60
                Assert.False(vpTela.AbrirCupom())
                Numerario(2, 20)
                Assert.True(vpTela.AbrirCupom())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub YGravaOPesoBrutoDoProdutoNaRetaguarda()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            glON = True
            Using vpPeso As New CaldaRio.frmAlterarPeso
                vpPeso.Show()
                vpPeso.txtCodigo.Text = "7891000100103"
                vpPeso.GetType.GetMethod("txtCodigo_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.txtCodigo, New KeyPressEventArgs(Chr(13))})
                Assert.Equal("ARROZ TIPO 1 5KG", vpPeso.lblDescricao.Text)
                Assert.Equal("5,000", vpPeso.txtPesoBruto.Text)

                vpPeso.txtPesoBruto.Text = "5,125"
                vpPeso.GetType.GetMethod("txtPesoBruto_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.txtPesoBruto, New KeyPressEventArgs(Chr(13))})

                ' A lone comma is no weight: Enter saves nothing.
                vpPeso.txtCodigo.Text = "7891000100103"
                vpPeso.GetType.GetMethod("txtCodigo_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.txtCodigo, New KeyPressEventArgs(Chr(13))})
                vpPeso.txtPesoBruto.Text = ","
                vpPeso.GetType.GetMethod("txtPesoBruto_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.txtPesoBruto, New KeyPressEventArgs(Chr(13))})

                ' An unknown barcode clears the product: the scale's weight, saved automatically, goes to none.
                vpPeso.chkGravarAutomatico.Checked = True
                vpPeso.txtCodigo.Text = "7890000000000"
                vpPeso.GetType.GetMethod("txtCodigo_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.txtCodigo, New KeyPressEventArgs(Chr(13))})
                CaldaRio.Balanca.glPesoBalanca = "2,500"
                CaldaRio.Balanca.glBalancaEstavel = True
                Try
                    vpPeso.GetType.GetMethod("BalancaTimer_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso.BalancaTimer, EventArgs.Empty})
                Finally
                    CaldaRio.Balanca.glPesoBalanca = ""
                    CaldaRio.Balanca.glBalancaEstavel = False
                End Try
            End Using

            Assert.Equal(5.125D, CDec(Retaguarda("SELECT PesoBruto FROM Produto WHERE Codigo = 1")("PesoBruto")))
        End Using
    End Sub

    ''' <summary>Y as operator 0, then Esc: the weight screen ends and the sale screen takes keys again.</summary>
    <Fact>
    Public Sub EscNoYDevolveATelaDeVenda()
        Using vpCaixa As New Caixa(), vpDialogos As New Dialogos(), vpTela = Tela()
            CaldaRio.PDV.glCodigoOperador = 0
            vpDialogos.Responder(Of CaldaRio.frmAlterarPeso)(Sub(vpPeso) vpPeso.GetType.GetMethod("frmAlterarPeso_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vpPeso, {vpPeso, New KeyPressEventArgs(Chr(27))}))
            vpTela.ProcessaEvento(Keys.Y)
            Assert.True(vpTela.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' With the back office out of reach, locking a printed comanda and saving a setting ask Retry or
    ''' Cancel after each failure; Cancel gives up, and neither is written.
    ''' </summary>
    <Fact>
    Public Sub SemRetaguardaBloquearAComandaEGravarAConfiguracaoSeCancelam()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Tela()
            CaldaRio.Service.CarregarURL("http://127.0.0.1:1/servico.svc")
            ' The back office is back after 5 s, which ends a retry that never asks.
            Using vpVolta As New Timer With {.Interval = 5000, .Enabled = True}
                AddHandler vpVolta.Tick, Sub() CaldaRio.Service.CarregarURL(vpRetaguarda.Url & "/servico.svc")
                vpTela.BloqueiaComanda(10)
                CaldaRio.PDV.GravaEntradaPadraoService("ChaveTeste", "1")
            End Using
            CaldaRio.Service.CarregarURL(vpRetaguarda.Url & "/servico.svc")

            Assert.Equal(0, Contar("ComandaCadastro WHERE Codigo = 10 AND Bloqueada = 1"))
            Assert.Equal(0, Contar("ConfigRelatorio WHERE Chave = 'ChaveTeste'"))
        End Using
    End Sub

End Class

''' <summary>
''' Answers the dialogs the program opens, each once, with the action given for its type (which
''' may open further dialogs), then closes it; any other dialog is closed (with Sim, by its Yes or
''' OK button), keeping its text.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public Sim As Boolean
    Public ReadOnly Mensagens As New List(Of String)
    Private ReadOnly fAcoes As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly fVistos As New HashSet(Of Form)
    Private WithEvents fTimer As New Timer With {.Interval = 200}

    Public Sub New()
        fTimer.Start()
    End Sub

    Public Sub Responder(Of T As Form)(byAcao As Action(Of T))
        fAcoes(GetType(T)) = Sub(vpForm) byAcao(vpForm)
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        For Each vpForm In Application.OpenForms.Cast(Of Form).Where(Function(vpAberto) vpAberto.Modal AndAlso Not fVistos.Contains(vpAberto)).ToList()
            fVistos.Add(vpForm)
            ' Run from the form's message loop, not inside this tick, so that the dialogs the
            ' action opens are answered too.
            vpForm.BeginInvoke(New MethodInvoker(Sub() Atender(vpForm)))
        Next
    End Sub

    Private Sub Atender(byForm As Form)
        If fAcoes.ContainsKey(byForm.GetType) Then
            Try
                fAcoes(byForm.GetType)(byForm)
            Catch ex As Exception
                Mensagens.Add(ex.ToString)
            End Try
        Else
            Mensagens.Add(byForm.Text)
            ' Mono's MessageBox draws its text: it is read from the form.
            Dim vpCampo = byForm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If vpCampo IsNot Nothing Then Mensagens.Add(CStr(vpCampo.GetValue(byForm)))
            Mensagens.AddRange(Todos(byForm).Select(Function(vpControle) vpControle.Text.Trim).Where(Function(vpTexto) vpTexto <> ""))
            Dim vpBotao = Todos(byForm).OfType(Of Button).FirstOrDefault(Function(vpB) vpB.DialogResult = DialogResult.Yes OrElse vpB.DialogResult = DialogResult.OK OrElse {"Yes", "Sim", "OK"}.Contains(vpB.Text.Replace("&", "")))
            If Sim AndAlso vpBotao IsNot Nothing Then vpBotao.PerformClick()
        End If
        If Not byForm.IsDisposed AndAlso byForm.Visible Then byForm.Close()
    End Sub

    Private Function Todos(byControle As Control) As IEnumerable(Of Control)
        Return byControle.Controls.Cast(Of Control).SelectMany(Function(vpFilho) {vpFilho}.Concat(Todos(vpFilho)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
