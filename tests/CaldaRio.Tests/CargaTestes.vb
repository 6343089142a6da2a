Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Tests the carga that builds the PDV base from the back office's data, and the operator login on
''' that base.
''' </summary>
Public Class CargaTestes

    Private Function Contar(bySql As String) As Integer
        Dim vpRs As New RecordsetSQLite
        vpRs.Open(bySql, dbGeralLite, True, 0, 10, 0)
        ' Returns the first column of the first row from the GERAL base, so any single-count query
        ' works.
        Return CInt(vpRs(0))
    End Function

    <Fact>
    Public Sub CargaMontaABaseDoPDVComOsDadosDaRetaguardaEOOperadorEntra()
        Using vpPasta As New PastaTemporaria(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
            glListaPrecoCarga = 0
            CriarBaseSQlite(True)
            Dim vpMsg As String = ""
            Assert.True(ConectarBaseMaisRecente(vpMsg), vpMsg)
            Assert.Equal(1, glVersaoCarga)
            ' Carga version 1 writes its base as PDV1 at the fixed SQLite path.
            Assert.True(File.Exists("c:\DranolixCaldaRio\SQlite\PDV1.SQlite"))

            Assert.Equal(2, Contar("select count(*) from Operador"))
            Assert.Equal(8, Contar("select count(*) from Produto"))
            Assert.Equal(8, Contar("select count(*) from ListaPreco where Lista = 1"))
            ' Exactly one terminal row matches the registration key the back office was set up
            ' with.
            Assert.Equal(1, Contar("select count(*) from PDVTerminal where ChaveRegistro = '" & Retaguarda.ChaveTerminal & "'"))

            Assert.True(Basico.ValidaOperador("1", "1"))
            Assert.Equal("OPERADOR", PDV.glNomeOperador)
            ' Operator 2 with "1" is refused, and the refusal raises a message titled "Atenção",
            ' which FecharMensagens records.
            Assert.False(Basico.ValidaOperador("2", "1"))
            Assert.Contains("Atenção", vpMensagens.Titulos)
        End Using
    End Sub

    <Fact>
    Public Sub OpenServiceSemServicoDevolveFalsoESemLinhas()
        Using New PastaTemporaria()
            ' Port 0 lets the system pick a free port. Stopping the listener straight after leaves
            ' that port with nothing listening, so the service call is refused.
            Dim vpPorta As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            vpPorta.Start()
            Dim vpNumero = CType(vpPorta.LocalEndpoint, Net.IPEndPoint).Port
            vpPorta.Stop()
            CaldaRio.Service.CarregarURL("http://127.0.0.1:" & vpNumero & "/servico.svc")
            Dim vpRs As New CentralCompumate.Net.Recordset
            Assert.False(OpenService(vpRs, "SELECT Codigo FROM Empresa", "Empresa", "GERAL", False, False, 5))
            ' After the failed call, the recordset holds no rows.
            Assert.True(vpRs.EOF)
        End Using
    End Sub

End Class
