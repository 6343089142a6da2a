Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

Public Class InicioTestes

    ''' <summary>
    ''' Opens the whole Versao table and returns the Versao column of the row the recordset is on,
    ''' as an Integer.
    ''' </summary>
    Private Function Versao(byConn As ConnectionSQLite) As Integer
        Dim vpRs As New RecordsetSQLite
        vpRs.Open("SELECT Versao FROM Versao", byConn, True, 0, 10, 0)
        Return CInt(vpRs("Versao"))
    End Function

    <Fact>
    Public Sub CriarBasesLocalECupomComTabelasEVersao()
        ' Each base is created inside the temporary folder, which is disposed at End Using.
        Using New PastaTemporaria()
            CriarBaseSQliteLocal()
            CriarBaseSQliteCupom()

            ' Each creation routine leaves its own base at its own version number: the local base
            ' at 23 and the cupom base at 68.
            Assert.Equal(23, Versao(dbLocalLite))
            Assert.Equal(68, Versao(dbCupomLite))
            Dim vpRs As New RecordsetSQLite
            vpRs.Open("SELECT name FROM sqlite_master WHERE type = 'table' AND name IN ('VersaoCarga', 'ConfigRelatorio')", dbLocalLite, True, 0, 10, 0)
            Assert.Equal(2, vpRs.RecordCount)
            vpRs.Open("SELECT name FROM sqlite_master WHERE type = 'table' AND name IN ('Movimento', 'MovimentoItem', 'MovimentoNFe')", dbCupomLite, True, 0, 10, 0)
            Assert.Equal(3, vpRs.RecordCount)

            ' At the next start a sale older than the 21 days kept, but not yet sent, stays.
            Dim vpData = "'" & Today.AddDays(-30).ToString("yyyy/MM/dd") & " 00:00:00.000'"
            ' DataAlt is the same day 30 days back, ten hours after Data.
            Dim vpDataAlt = "'" & Today.AddDays(-30).ToString("yyyy/MM/dd") & " 10:00:00.000'"
            dbCupomLite.Execute("INSERT INTO MovimentoNFe (Controle, NotaNFE, DataAlt) VALUES ('n1', 5, " & vpDataAlt & ")")
            dbCupomLite.Execute("INSERT INTO Movimento (Controle, Nota, ECFStatus, Data, DataAlt) VALUES ('m1', 5, 1, " & vpData & ", " & vpDataAlt & ")")
            dbCupomLite.Close()
            CriarBaseSQliteCupom()
            vpRs.Open("SELECT Controle FROM Movimento", dbCupomLite, True, 0, 10, 0)
            Assert.Equal(1, vpRs.RecordCount)
        End Using
    End Sub

End Class
