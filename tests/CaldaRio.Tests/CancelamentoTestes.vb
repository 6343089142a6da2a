Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' Tests cancelling one item and a whole cupom through NFCe, on a terminal that Caixa leaves logged
''' in.
''' </summary>
Public Class CancelamentoTestes

    ' The items typed into txtCodigo one by one; returns the Controle of each.
    Private Function Vender(ByVal byTela As CaldaRio.frmFrenteDeCaixaNova, ParamArray byBarras() As String) As List(Of String)
        Dim vpItens As New List(Of String)
        For Each vpBarra In byBarras
            byTela.txtCodigo.Text = vpBarra
            ' AdicionarItem reads the code from txtCodigo and returns the new item's Controle,
            ' which CancelarItem later takes.
            vpItens.Add(byTela.AdicionarItem())
        Next
        Return vpItens
    End Function

    Private Function Contar(ByVal bySQL As String) As Integer
        Dim vpRs As New RecordsetSQLite
        vpRs.Open(bySQL, dbCupomLite, True, 0, 10, 0)
        ' The query must name its count column N.
        Return CInt(vpRs("N"))
    End Function

    <Fact>
    Public Sub CancelarItemGravaExcluidoEBaixaOTotal()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            Dim vpItens = Vender(vpTela, "7891000100103", "7891000200209")
            ' Both items add up to 24.9 + 8.49 = 33.39, compared to 2 decimal places.
            Assert.Equal(24.9 + 8.49, CDbl(CaldaRio.PDV.glTblMovimento("TotalNotaCalc")), 2)

            Assert.True(New CaldaRio.NFCe().CancelarItem(vpItens(0)))
            ' Rereads the movement, so glTblMovimento shows the total after the cancellation.
            CaldaRio.PDV.LerMovimento("")

            ' 33.39 − 24.9 = 8.49, so only the second item is left in the total.
            Assert.Equal(8.49, CDbl(CaldaRio.PDV.glTblMovimento("TotalNotaCalc")), 2)
            Dim vpRs As New RecordsetSQLite
            vpRs.Open("SELECT * FROM MovimentoItemExcluido", dbCupomLite, True, 0, 10, 0)
            Assert.Equal(1, vpRs.RecordCount)
            Assert.Equal(1, CInt(vpRs("Produto")))
            Assert.Equal(24.9, CDbl(vpRs("TotalItem")), 2)
            ' The excluded row points back to its sale through ControleOrigem.
            Assert.Equal(CaldaRio.PDV.glTblMovimento("Controle").ToString, vpRs("ControleOrigem").ToString)
            ' The cancelled item leaves MovimentoItem, so one of the two rows remains.
            Assert.Equal(1, Contar("SELECT COUNT(*) AS N FROM MovimentoItem"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelarCupomNaoDeixaVendaAberta()
        Using vpCaixa As New Caixa(), vpMensagens As New FecharMensagens(), vpTela = vpCaixa.Tela()
            Vender(vpTela, "7891000100103")
            ' ECFStatus = 0 counts the sale left open by the item just sold.
            Assert.Equal(1, Contar("SELECT COUNT(*) AS N FROM Movimento WHERE ECFStatus = 0"))

            Assert.True(New CaldaRio.NFCe().CancelarCupom(CaldaRio.PDV.glTblPDVTerminal("Filial")))

            Assert.Equal(0, Contar("SELECT COUNT(*) AS N FROM Movimento WHERE ECFStatus = 0"))
            ' No open Movimento row remains, and glEmVenda is cleared.
            Assert.False(CaldaRio.PDV.glEmVenda)
        End Using
    End Sub

End Class
