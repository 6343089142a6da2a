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


    ' As frmESNumerario leaves a cash in (1) or out (2) of today.
    Private Sub Numerario(byIndice As Integer, byValor As Decimal)
        dbCupomLite.Execute("INSERT INTO Autenticacao (Controle, Filial, Data, Hora, Valor, Indice, Descricao, Terminal, Tipo, OperadorAlt) VALUES ('" & Guid.NewGuid.ToString &
                            "', 1, " & CaldaRio.PDV.glCommander.DataPesquisaHora(Today) & ", " & CaldaRio.PDV.glCommander.DataPesquisaHora(Now) & ", " & byValor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & byIndice & ", '', 1, '', 1)")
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
            End Using

            Assert.Equal(5.125D, CDec(Retaguarda("SELECT PesoBruto FROM Produto WHERE Codigo = 1")("PesoBruto")))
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
