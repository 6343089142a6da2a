Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Tests of the terminal's local SQLite bases: default entries, picking which carga base to connect
''' to, and how EndAdd builds a row for the back office.
''' </summary>
Public Class BaseLocalTestes

    <Fact>
    Public Sub EntradaPadraoGravadaELidaNaBaseLocal()
        Using New PastaTemporaria()
            CriarBaseSQliteLocal()
            ' The entry has never been written in the new folder, so the lookup returns Nothing
            ' rather than an empty value.
            Assert.Null(BuscaEntradaPadraoSQLite(PDV.glCommander, "ComandaHabilitada", dbLocalLite))
            GravaEntradaPadraoSQLite(PDV.glCommander, "ComandaHabilitada", 1, dbLocalLite, 0)
            ' Writing the same key a second time replaces the first value, so the read below gets
            ' only the last one, and gets it as the text "0".
            GravaEntradaPadraoSQLite(PDV.glCommander, "ComandaHabilitada", 0, dbLocalLite, 0)
            Assert.Equal("0", BuscaEntradaPadraoSQLite(PDV.glCommander, "ComandaHabilitada", dbLocalLite))
        End Using
    End Sub

    <Fact>
    Public Sub ConectarBaseMaisRecentePassaParaAProximaQuandoAMaisNovaNaoServe()
        Using New PastaTemporaria()
            CriarBaseSQliteLocal()
            CriarBaseSQliteCupom()
            ' Two cargas are registered, and version 2 is the newer one, so it is tried first.
            dbLocalLite.Execute("insert into VersaoCarga (Versao, Data) values (1, '2026/12/01 08:00:00.000')")
            dbLocalLite.Execute("insert into VersaoCarga (Versao, Data) values (2, '2026/12/02 08:00:00.000')")
            ' PDV2 has no Versao row; PDV1 has an older structure, which is brought up to date.
            For Each vpVersao In {1, 2}
                ' Each PDV file gets a Versao table, but only PDV1 gets a row (97). That makes
                ' PDV2 unusable and PDV1 the fallback.
                Using vpConn As New SQLite.SQLiteConnection("c:\DranolixCaldaRio\SQlite\PDV" & vpVersao & ".SQlite", False)
                    vpConn.CreateTable(Of Versao)()
                    If vpVersao = 1 Then vpConn.Execute("insert into Versao (Versao) values (97)")
                End Using
            Next

            Dim vpMsg As String = ""
            Assert.True(ConectarBaseMaisRecente(vpMsg))
            ' Carga 1 is chosen because carga 2's base has no Versao row.
            Assert.Equal(1, glVersaoCarga)
            Dim vpRs As New RecordsetSQLite
            ' The chosen base is reached through the CUPOM connection under the schema name PDV.
            ' Finding Produto there shows the structure was brought up to date.
            vpRs.Open("select count(*) as n from PDV.sqlite_master where name = 'Produto'", dbCupomLite, True, 0, 10, 0)
            Assert.Equal(1, CInt(vpRs("n")))
        End Using
    End Sub

    ' A row sent to the back office keeps every digit of a large integer.
    <Fact>
    Public Sub EndAddLevaOInteiroGrandeInteiro()
        Using New PastaTemporaria()
            CriarBaseSQliteCupom()
            Dim vpRs As New RecordsetSQLite
            ' A 17-digit value is larger than 2^53, so a Double cannot hold it exactly. Passing it
            ' through a Double would change its last digits in the INSERT text.
            vpRs.Open("select 12345678901234567 as Controle", dbCupomLite, True, 0, 10, 0)
            vpRs.EndAdd()
            Assert.Contains("12345678901234567", vpRs.Insert(False))
        End Using
    End Sub

    <Fact>
    Public Sub ConectarBaseMaisRecenteFalhaSemBaseUtilizavel()
        Using New PastaTemporaria()
            CriarBaseSQliteLocal()
            CriarBaseSQliteCupom()
            ' Carga 3 is the only one registered, and no PDV3 base is created in this folder, so
            ' no candidate base is usable.
            dbLocalLite.Execute("insert into VersaoCarga (Versao, Data) values (3, '2026/12/03 08:00:00.000')")
            Dim vpMsg As String = ""
            Assert.False(ConectarBaseMaisRecente(vpMsg))
            ' When the connection fails, glVersaoCarga is left at 0.
            Assert.Equal(0, glVersaoCarga)
        End Using
    End Sub

End Class
