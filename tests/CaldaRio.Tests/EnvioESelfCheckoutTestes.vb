Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The upload of the sales to the back office (ThreadsSerializadas, S at the sale screen).
''' </summary>
Public Class EnvioESelfCheckoutTestes

    ' A sale of an item typed on the sale screen, paid in cash up to FecharCupom and left as
    ' FecharCupom leaves it (ECFStatus 3); its Controle.
    Private Function VendaPronta(byTela As CaldaRio.frmFrenteDeCaixaNova) As String
        byTela.txtCodigo.Text = "7891000100103"
        byTela.AdicionarItem()
        Dim vpControle As String = CaldaRio.PDV.glTblMovimento("Controle").ToString
        byTela.ProcessaEvento(Keys.F4)
        Dim vpPagamento As CaldaRio.LayPagamento = byTela.pnPagamento.Controls(0)
        CType(vpPagamento.pnPagamento.Controls(0), CaldaRio.layPagamentoItens).SetValor(40, True, "")
        vpPagamento.MostraDados(False)
        Assert.Throws(Of NotImplementedException)(Sub() vpPagamento.ProcessaEvento(Keys.F4))
        dbCupomLite.Execute("UPDATE Movimento SET ECFStatus = 3 WHERE Controle = '" & vpControle & "'")
        Return vpControle
    End Function

    Private Function Tela() As CaldaRio.frmFrenteDeCaixaNova
        Dim vpTela = CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova
        vpTela.Show()
        Do While vpTela.TimerLoad.Enabled
            Application.DoEvents()
        Loop
        Return vpTela
    End Function

    ' A count on the stand-in back office's CUPOMSMART.
    Private Function Retaguarda(bySql As String) As Integer
        Dim vpRs As New CentralCompumate.Net.Recordset
        If Not CaldaRio.MyExtensions.OpenService(vpRs, bySql, "Contagem", "CUPOMSMART", False, False) Then Throw New Exception(String.Join("|", Directory.GetFiles(".").Where(Function(f) f.Contains("log")).Select(Function(f) File.ReadAllText(f))))
        Return CInt(vpRs(0))
    End Function

    Private Function Local(bySql As String) As Object
        Dim vpRs As New RecordsetSQLite
        vpRs.Open(bySql, dbCupomLite, True, 0, 10, 0)
        Return vpRs(0)
    End Function

    <Fact>
    Public Sub SEnviaAVendaProntaComItensEPagamentoEAMarcaEnviada()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela = Tela()
            Dim vpControle = VendaPronta(vpTela)

            ' Under Mono a service call made on a thread with the forms' context can wait for that
            ' context until it times out; the program makes them from its own message loop.
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            vpTela.ProcessaEvento(Keys.S)
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            File.WriteAllText("/tmp/wt13/log.txt", String.Join("|", Directory.GetFiles(".").Where(Function(f) f.Contains("log")).Select(Function(f) File.ReadAllText(f))))

            Assert.Equal(13, CInt(Local("SELECT ECFStatus FROM Movimento WHERE Controle = '" & vpControle & "'")))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Movimento WHERE Controle = '" & vpControle & "' AND ECFStatus = 3"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = '" & vpControle & "'"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoCondicaoPgto WHERE ItemControle = '" & vpControle & "' AND Valor = 40 AND Troco = 15.1"))
        End Using
    End Sub

    ''' <summary>
    ''' A ready sale and a cash record wait while the service is stopped and go once it is back; the
    ''' open sale stays; a sale sent again (Ressincronizar) replaces its rows; a generated NFC-e
    ''' goes to NFCeGera again.
    ''' </summary>
    <Fact>
    Public Sub ComOServicoParadoFicaPendenteEVaiQuandoEleVolta()
        Using vpCaixa As New Caixa(), vpServico As New Retaguarda()
            dbCupomLite.Execute("INSERT INTO Movimento (Controle, ECFStatus) VALUES ('v1', 3), ('v2', 0);" &
                                " INSERT INTO MovimentoItem (Controle, ItemControle) VALUES ('i1', 'v1');" &
                                " INSERT INTO Autenticacao (Controle, valor) VALUES ('a1', 50);" &
                                " INSERT INTO MovimentoNFe (Controle, Status, tpEmis, Terminal) VALUES ('v1', 8, 1, " & CaldaRio.PDV.glCodigoTerminal & ")")
            CaldaRio.Service.CarregarURL("http://127.0.0.1:1/servico.svc")
            CaldaRio.Threads.ProcessarThreadGeral()
            Assert.Equal(3, CInt(Local("SELECT ECFStatus FROM Movimento WHERE Controle = 'v1'")))

            CaldaRio.Service.CarregarURL(vpServico.Url & "/servico.svc")
            CaldaRio.Threads.ProcessarThreadGeral()
            dbCupomLite.Execute("UPDATE Movimento SET ECFStatus = ECFStatus - 10 WHERE ECFStatus > 10")
            CaldaRio.Threads.ProcessarThreadGeral()

            Assert.Equal("13 0", Local("SELECT GROUP_CONCAT(ECFStatus, ' ') FROM (SELECT ECFStatus FROM Movimento ORDER BY Controle)"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Movimento"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoItem WHERE ItemControle = 'v1'"))
            Assert.Equal(1, CInt(Local("SELECT StatusSincronizacao FROM Autenticacao")))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM Autenticacao WHERE valor = 50"))
            Assert.Equal(1, Retaguarda("SELECT COUNT(*) FROM MovimentoNFe WHERE Status = 8"))
            Assert.Contains("ThreadsSerializadas: NFC-e: transmissão (ProcessarNFEModoSincrono)", File.ReadAllText(Directory.GetFiles(".", "*CaldaRio_*.log").Single()))
        End Using
    End Sub

End Class
