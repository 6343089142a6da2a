Imports System.IO
Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' NFC-e maintenance (N at the sale screen): the list of notes, resend, cancel, void numbers,
''' SEFAZ status, the XML viewer and the problem-note report, with the SEFAZ stand-in answering.
''' </summary>
Public Class ManutencaoNFCeTestes

    ''' <summary>A sale of product 1 paid in cash, closed by FecharCupom; returns its Controle. byOnline: the back office answers from then on.</summary>
    Private Function Fechar(ByVal byCaixa As Caixa, Optional ByVal byOnline As Boolean = False) As String
        Dim vpTela = byCaixa.Tela()
        vpTela.txtCodigo.Text = "7891000100103"
        vpTela.AdicionarItem()
        Fechar = Pagar(CaldaRio.PDV.glTblMovimento("Controle").ToString)
        If byOnline Then glON = True
    End Function

    ''' <summary>The sale (product 1) paid with 24,90 in cash and closed by FecharCupom; returns its Controle.</summary>
    Private Function Pagar(ByVal byControle As String) As String
        dbCupomLite.Execute("INSERT INTO MovimentoCondicaoPgto (Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, DataAlt, OperadorAlt)" &
                            " VALUES ('" & Guid.NewGuid.ToString & "', '" & byControle & "', 1, 24.9, 0, 0, 0, '2026/01/01 00:00:00.000', 1)")
        Assert.True(New CaldaRio.NFCe().FecharCupom(byControle, False))
        Return byControle
    End Function

    ''' <summary>A sale closed with SEFAZ unreachable, its note (Status 8) dated three days ago.</summary>
    Private Function PendenteHaDias(ByVal byCaixa As Caixa, ByVal bySefaz As Sefaz) As String
        bySefaz.Desligar()
        Dim vpControle = Fechar(byCaixa)
        dbCupomLite.Execute("UPDATE MovimentoNFE SET DataNFE = '" & Format(Today.AddDays(-3), "yyyy/MM/dd") & " 10:00:00.000' WHERE Controle = '" & vpControle & "'")
        Return vpControle
    End Function


    Private Function Nota(ByVal byControle As String) As RecordsetSQLite
        Return Caixa.Ler("SELECT * FROM MovimentoNFE WHERE Controle = '" & byControle & "'")
    End Function

    ''' <summary>The maintenance screen, open, with the grid's row of the note as current.</summary>
    Private Function Abrir(Optional ByVal byControle As String = "") As CaldaRio.frmNFCeManutencao
        Dim vpTela As New CaldaRio.frmNFCeManutencao
        vpTela.Show()
        Application.DoEvents()
        If byControle <> "" Then
            Dim vpLinha = vpTela.grd.Rows.Cast(Of DataGridViewRow).Single(Function(l) l.Cells("Controle").Value.ToString = byControle)
            vpTela.grd.CurrentCell = vpLinha.Cells("Nota")
            vpLinha.Selected = True
        End If
        Return vpTela
    End Function

    <Fact>
    Public Sub NotaPendenteListadaEReenviadaAutorizada()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            vpSefaz.Desligar()
            Dim vpControle = Fechar(vpCaixa)
            vpSefaz.Ligar()

            Using vpTela = Abrir(vpControle)
                Assert.Equal(8, CInt(vpTela.grd.CurrentRow.Cells("Status").Value))
                vpTela.cmdTransmitir.PerformClick()

                Assert.Equal(3, CInt(Nota(vpControle)("Status")))
                Assert.Equal(3, CInt(vpTela.grd.Rows.Cast(Of DataGridViewRow).Single(Function(l) l.Cells("Controle").Value.ToString = vpControle).Cells("Status").Value))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ItensDaNotaSelecionada()
        Dim vpItens As Integer
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpResponder As New Responder(Of CaldaRio.frmNFCeItens)(Sub(vpForm) vpItens = vpForm.grd.Rows.Count)
            Dim vpControle = Fechar(vpCaixa)
            Using vpTela = Abrir(vpControle)
                ' The list is refreshed (Timer1) before the entry is chosen.
                vpTela.cmdPesquisar.PerformClick()
                vpTela.mniItens.PerformClick()
            End Using
        End Using
        Assert.Equal(1, vpItens)
    End Sub

    ''' <summary>A note left unsent days ago is re-dated today with its sale when checked; resync takes the sale back to be sent.</summary>
    <Fact>
    Public Sub NotaComProblemaReDatadaERessincronizada()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = PendenteHaDias(vpCaixa, vpSefaz)
            dbCupomLite.Execute("UPDATE Movimento SET ECFStatus = 13 WHERE Controle = '" & vpControle & "'")
            Using vpTela = Abrir()
                vpTela.txtDataI.Text = Format(Today.AddDays(-5), "dd/MM/yyyy")
                vpTela.cmdPesquisar.PerformClick()
                vpTela.grd.Rows(0).Cells("Selecao").Value = True
                vpTela.cmdSetarDataAtualSelecionadosComProblema.PerformClick()
                vpTela.grd.CurrentCell = vpTela.grd.Rows(0).Cells("Nota")
                vpTela.mnRessincronizar.PerformClick()
            End Using
            Dim vpNota = Caixa.Ler("SELECT substr(MovimentoNFE.DataNFE, 1, 10) AS DataNFE, Movimento.ECFStatus FROM MovimentoNFE INNER JOIN Movimento ON Movimento.Controle = MovimentoNFE.Controle")
            Assert.Equal(Format(Today, "yyyy/MM/dd"), vpNota("DataNFE").ToString)
            Assert.Equal(3, CInt(vpNota("ECFStatus")))
        End Using
    End Sub

    ''' <summary>Gerar DANFE stores the note's receipt again; Comprovante Presente prints the gift slip.</summary>
    <Fact>
    Public Sub DanfeRefeitaEComprovantePresente()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = Fechar(vpCaixa)
            dbCupomLite.Execute("DELETE FROM Impressao")
            Dim vpSpool = Path.Combine(vpCaixa.Pasta.Pasta, "spool")
            Dim vpImpressos = Directory.GetFiles(vpSpool).Length
            Using vpTela = Abrir(vpControle)
                vpTela.mnGerarDanfe.PerformClick()
                vpTela.ComprovantePresenteToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal(1, CInt(Caixa.Ler("SELECT COUNT(*) AS N FROM Impressao WHERE ConteudoTipo = 'CUPOM' AND ControleNota = '" & vpControle & "'")("N")))
            Assert.Equal(vpImpressos + 1, Directory.GetFiles(vpSpool).Length)
        End Using
    End Sub

    ''' <summary>Cancelar cancels the note at SEFAZ; a second Cancelar on it, or one on a voided number, changes nothing.</summary>
    <Fact>
    Public Sub CancelarPedeSenhaECancelaNaSefazUmaVez()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpSim As New ResponderSim(), vpSenha As New ConfirmarSenha("2", "2")
            Dim vpControle = Fechar(vpCaixa)
            Using vpInutilizacao As New CaldaRio.frmNFCeInutilizacao
                vpInutilizacao.Show()
                vpInutilizacao.txtJustificativa.Text = "NUMERO PULADO POR FALHA"
                vpInutilizacao.txtInicial.Text = (CLng(Nota(vpControle)("NotaNFE")) + 1).ToString : vpInutilizacao.txtFinal.Text = vpInutilizacao.txtInicial.Text
                vpInutilizacao.cmdInutilizar.PerformClick()
            End Using
            Dim vpInutilizada = Caixa.Ler("SELECT Controle FROM MovimentoNFE WHERE StatusCancelar = 7")("Controle").ToString
            Using vpTela = Abrir(vpControle)
                vpTela.cmdCancelar.PerformClick()
                vpTela.cmdCancelar.PerformClick()
            End Using
            Using vpTela = Abrir(vpInutilizada)
                vpTela.cmdCancelar.PerformClick()
            End Using
            Dim vpNota = Nota(vpControle)
            Assert.Equal(3, CInt(vpNota("StatusCancelar")))
            Assert.True(CDbl(vpNota("ProtocoloCancelar")) > 0)
            Assert.Equal(7, CInt(Nota(vpInutilizada)("StatusCancelar")))
        End Using
    End Sub

    ''' <summary>Two numbers past the last note are voided; the first, used, cannot be.</summary>
    <Fact>
    Public Sub InutilizaFaixaENaoNumeroUsado()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpNumero = CLng(Nota(Fechar(vpCaixa))("NotaNFE"))
            Using vpTela As New CaldaRio.frmNFCeInutilizacao
                vpTela.Show()
                vpTela.txtJustificativa.Text = "NUMEROS PULADOS POR FALHA"
                vpTela.txtInicial.Text = vpNumero.ToString : vpTela.txtFinal.Text = (vpNumero + 2).ToString
                vpTela.cmdInutilizar.PerformClick()
                Assert.StartsWith("241", vpTela.txtRetorno.Text)
                vpTela.txtInicial.Text = (vpNumero + 1).ToString
                vpTela.cmdInutilizar.PerformClick()
                Assert.StartsWith("102", vpTela.txtRetorno.Text)
            End Using
            Dim vpVoid = Caixa.Ler("SELECT COUNT(*) AS N, MIN(ProtocoloInutilizar) AS P FROM MovimentoNFE WHERE Status = 7 AND StatusCancelar = 7 AND NotaNFE > " & vpNumero)
            Assert.Equal(2, CInt(vpVoid("N")))
            Assert.True(CDbl(vpVoid("P")) > 0)
            Assert.Equal(0, CInt(Caixa.Ler("SELECT COUNT(*) AS N FROM NFE WHERE XMLDistribuicaoInutilizacao LIKE '%<cStat>102</cStat>%'")("N")) Mod 2)
        End Using
    End Sub

    <Fact>
    Public Sub StatusDoServicoGravadoEmNFeStatusServico()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz()
            Using vpTela As New CaldaRio.frmNFCe
                vpTela.Show()
                Assert.StartsWith("107 - Serviço em Operação", vpTela.txtStatus.Text)
                vpSefaz.Desligar()
                vpTela.cmdConsultar.PerformClick()
                Assert.StartsWith("SEFAZ não respondeu", vpTela.txtStatus.Text)
            End Using
            Dim vpStatus = Caixa.Ler("SELECT Status, cStat FROM NFeStatusServico ORDER BY DataAlt")
            Assert.Equal({3, 107}, {CInt(vpStatus("Status")), CInt(vpStatus("cStat"))})
            vpStatus.MoveNext()
            Assert.Equal(2, CInt(vpStatus("Status")))
        End Using
    End Sub

    <Fact>
    Public Sub XmlDaNotaNoVisualizador()
        Dim vpTexto As String = ""
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz()
            Dim vpControle = Fechar(vpCaixa)
            ' The runner runs a shadow copy of the program: its schema goes beside it, as the build puts it.
            Directory.CreateDirectory(Path.Combine(CaldaRio.My.Application.Info.DirectoryPath, "nfe"))
            File.Copy(Path.Combine(Path.GetDirectoryName(New Uri(GetType(ManutencaoNFCeTestes).Assembly.CodeBase).LocalPath), "nfe", "nfe_v4.00.xsd"), Path.Combine(CaldaRio.My.Application.Info.DirectoryPath, "nfe", "nfe_v4.00.xsd"), True)
            Using vpVisualizar As New Responder(Of CaldaRio.frmVisualizar)(Sub(vpForm) vpTexto = String.Join(vbLf, vpForm.List.Items.Cast(Of Object)))
                Using vpTela = Abrir(vpControle)
                    vpTela.cmdXML.PerformClick()
                End Using
            End Using
            Assert.Contains(Nota(vpControle)("Chave").ToString, vpTexto)
        End Using
    End Sub

    ''' <summary>
    ''' A note left unsent (Status 8) for more than a day is a note with error; the start date of
    ''' the check comes from the back office's settings (the geral base).
    ''' </summary>
    <Fact>
    Public Sub NotaPendenteHaDiasContaComoErroEDataDaRetaguarda()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpMensagens As New FecharMensagens()
            Dim vpControle = PendenteHaDias(vpCaixa, vpSefaz)
            CaldaRio.VerificarNumeracao.VericacaoDeNumeracao()
            Assert.Contains(Nota(vpControle)("NotaNFE").ToString, CStr(CaldaRio.MyExtensions.BuscaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "NFeVerificacaoDeNumeracaoErros65CaldaRio" & CaldaRio.PDV.glCodigoTerminal, dbLocalLite)))

            CaldaRio.MyExtensions.GravaEntradaPadraoSQLite(CaldaRio.PDV.glCommander, "VerificarNotasComProblemaAPartirDaData65CUPOM", "01/12/2026", dbGeralLite, 0)
            Using vpTela As New CaldaRio.frmNotasComProblema
                vpTela.Show()
                Assert.StartsWith("Verificar a partir de 01/12/2026", vpTela.lblDataUltimaVerificacao.Text)
            End Using
        End Using
    End Sub

    ''' <summary>M: an earlier sale found by note and series is copied, items and customer, into a new one.</summary>
    <Fact>
    Public Sub CopiarMovimentoPorNotaESerie()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpSim As New ResponderSim(), vpTela = vpCaixa.Tela()
            Dim vpControle = Fechar(vpCaixa)
            dbCupomLite.Execute("UPDATE Movimento SET Forcli = 2, DocumentoECF = '12345678909' WHERE Controle = '" & vpControle & "'")
            Dim vpOriginal = Caixa.Ler("SELECT Nota, Serie FROM Movimento WHERE Controle = '" & vpControle & "'")
            Assert.False(CaldaRio.PDV.glEmVenda)
            Dim vpCopiar As New CaldaRio.frmCopiarMovimento
            vpCopiar.Show()
            vpCopiar.txtCupom.Text = vpOriginal("Nota").ToString
            ' Leaving the number with the series still empty finds no sale.
            vpCopiar.txtSerie.Text = ""
            vpCopiar.GetType.GetMethod("txtCupom_LostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vpCopiar, {vpCopiar.txtCupom, EventArgs.Empty})
            Assert.Equal("", vpCopiar.txtInformacoes.Text)
            vpCopiar.txtSerie.Text = vpOriginal("Serie").ToString
            vpCopiar.cmdSalvar.PerformClick()

            Dim vpNova = Caixa.Ler("SELECT Controle, Forcli, DocumentoECF, (SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = Movimento.Controle) AS Itens FROM Movimento WHERE Controle <> '" & vpControle & "'")
            Assert.Equal(CaldaRio.PDV.glTblMovimento("Controle").ToString, vpNova("Controle").ToString)
            Assert.Equal({2L, 1L}, {CLng(vpNova("Forcli")), CLng(vpNova("Itens"))})
            Assert.Equal("12345678909", vpNova("DocumentoECF").ToString)
            Assert.Equal(1, CaldaRio.PDV.glItemContador)
            ' The copy becomes a note of its own.
            Assert.Equal(3, CInt(Nota(Pagar(vpNova("Controle").ToString))("Status")))
        End Using
    End Sub

    ''' <summary>The viewer's error jump goes to the line number the validation message names.</summary>
    <Fact>
    Public Sub VerErroVaiParaALinhaDaMensagem()
        Using vpTela As New CaldaRio.frmVisualizar
            vpTela.Show()
            For i = 1 To 20 : vpTela.List.Items.Add("linha " & i) : Next
            vpTela.txtErro1.Text = "Erro na linha: 7, posição 153: elemento inválido"
            vpTela.TabControl1.SelectedTab = CType(vpTela.cmdVerErro.Parent, TabPage)
            vpTela.cmdVerErro.PerformClick()
            Assert.Equal(6, vpTela.List.SelectedIndex)
        End Using
    End Sub

    ''' <summary>Ir, Consulta GTIN: the note's barcodes are queued in the back office, whose GTIN lookup answers them.</summary>
    <Fact>
    Public Sub ConsultaGTINDaNotaRespondidaNaRetaguarda()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpRetaguarda As New Retaguarda(),
              vpResponder As New Responder(Of CaldaRio.frmConsultaGTIN)(Sub(vpForm) vpForm.cmdConsultarGTINNota.PerformClick())
            Using vpTela = Abrir(Fechar(vpCaixa, True))
                vpTela.mnConsultaGTIN.PerformClick()
            End Using
            Dim vpConsulta As CentralCompumate.Net.Recordset = Nothing
            For i = 1 To 20
                Threading.Thread.Sleep(250)
                vpConsulta = Retaguarda.Ler("SELECT Status, xProd, NCM FROM ConsultaGTIN WHERE GTIN = '7891000100103'", "GERAL")
                If vpConsulta("Status") <> 0 Then Exit For
            Next
            Assert.Equal({"3", "ARROZ TIPO 1 5KG", "10063021"}, {vpConsulta("Status").ToString, vpConsulta("xProd"), vpConsulta("NCM")})
        End Using
    End Sub

    ''' <summary>Buscar Cupom Retaguarda brings back a note sent to the back office and lost at the till.</summary>
    <Fact>
    Public Sub CupomEnviadoEPerdidoVoltaDaRetaguarda()
        Using vpCaixa As New Caixa(), vpSefaz As New Sefaz(), vpRetaguarda As New Retaguarda(),
              vpResponder As New Responder(Of CaldaRio.frmBuscaCuponsRetaguarda)(Sub(vpForm) vpForm.cmdBuscar.PerformClick())
            Dim vpControle = Fechar(vpCaixa, True)
            vpCaixa.Tela().ProcessaEvento(Keys.S)
            For Each vpTabela In {"Movimento", "MovimentoItem", "MovimentoNFE"}
                dbCupomLite.Execute("DELETE FROM " & vpTabela & " WHERE " & If(vpTabela = "MovimentoItem", "ItemControle", "Controle") & " = '" & vpControle & "'")
            Next
            Using vpTela = Abrir()
                vpTela.cmdBuscarCupomRetaguarda.PerformClick()
            End Using
            Assert.Equal(1, Nota(vpControle).RecordCount)
            Assert.Equal(1, CInt(Caixa.Ler("SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = '" & vpControle & "'")(0)))
        End Using
    End Sub

End Class

''' <summary>
''' Answers Yes to the message box the program asks (MsgBox with Yes/No); with bySomente, only to
''' dialogs of that type.
''' </summary>
Public Class ResponderSim
    Implements IDisposable

    Private WithEvents fTimer As New Timer With {.Interval = 200}
    Private ReadOnly fSomente As Type

    Public Sub New(Optional bySomente As Type = Nothing)
        fSomente = If(bySomente, GetType(Form))
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        For Each vpForm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso Not TypeOf f Is CaldaRio.frmLogin AndAlso fSomente.IsInstanceOfType(f)).ToList()
            vpForm.DialogResult = DialogResult.Yes
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
