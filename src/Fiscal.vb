''' <summary>
''' The fiscal printer calls of the sale (glFiscal): each ecf_* goes to the NFC-e class that
''' does the job on this terminal.
''' </summary>
Public Class Fiscal

    Public Function ecf_AbrirCupom(ByVal byImprimir As Boolean, ByVal byFilial As Object) As Boolean
        Dim vpNFCe As New NFCe
        Return vpNFCe.AbrirCupom(byFilial)
    End Function

    Public Function CertificadoVencido(ByVal byLoad As Boolean, ByVal byTelaContingencia As Boolean) As Boolean
        Dim vpNFCe As New NFCe
        Return vpNFCe.CertificadoVencido(byLoad, byTelaContingencia)
    End Function

    Public Sub ecf_AbrirGaveta(ByVal byImprimir As Boolean)
        Dim vpNFCe As New NFCe
        vpNFCe.AbrirGaveta()
    End Sub

    ''' <summary>
    ''' A slip of free text (TEF slips, vouchers, comanda and settlement receipts) through
    ''' NFCe.ImprimirTextoBinario: byTitulo is the kind it is stored as under byControle (when both
    ''' are given), byTituloComprovante its printed title, byNumero a number printed as a barcode;
    ''' bySegundaVia keeps it stored only (printed later with the receipt by ImprimirCupom).
    ''' Every caller asks for one copy (byVias 0); cutting and authentication have no meaning here.
    ''' </summary>
    Public Function ecf_ImprimirTexto(ByVal byTexto As String, ByVal byControle As String, ByVal byVias As Integer, ByVal byCortar As Boolean, Optional ByVal byAutenticar As Boolean = False, Optional ByVal byNumero As String = "", Optional ByVal byTitulo As String = "", Optional ByVal bySegundaVia As Boolean = False, Optional ByVal byTituloComprovante As String = "", Optional ByVal byCabecalhoRodape As Boolean = True) As Boolean
        Dim vpNFCe As New NFCe
        Return vpNFCe.ImprimirTextoBinario(byTexto, byControle, byTituloComprovante, byNumero, byCabecalhoRodape, False, byTitulo, bySegundaVia)
    End Function

    ''' <summary>
    ''' The payment slips of a sale. With byImprimirTEF the card slips of its TEF transactions (the
    ''' store copy SegundaVia, then the customer copy PrimeiraVia) are stored as "TEF" after the
    ''' receipt that MontaImpressaoCupom has just stored alone, so ImprimirCupom prints them with it
    ''' under its TEF rules. Without it (SMART POS sales, printed as Binario) the slips stored for the
    ''' sale other than the receipt are printed now.
    ''' </summary>
    Public Sub ecf_ImprimirComprovantes(ByVal byControle As String, ByVal byVisualizar As Boolean, ByVal byImprimirTEF As Boolean)
        Dim vpNFCe As New NFCe
        If byImprimirTEF Then
            ' The TEF library's slips (TEFDedicado 2 or more) are printed by TEFNovoConcluirOperacao.
            If PDV.glTblPDVTerminal.Item("TEFDedicado") >= 2 Then Exit Sub
            For Each vpVia In NFCeGera.Ler(dbCupomLite, "SELECT TEFTransacao.SegundaVia, TEFTransacao.PrimeiraVia FROM MovimentoCondicaoPgto INNER JOIN TEFTransacao ON TEFTransacao.ControleOrigem = MovimentoCondicaoPgto.Controle" &
                                  " WHERE MovimentoCondicaoPgto.ItemControle = @p0 ORDER BY TEFTransacao.DataAlt", byControle).Rows.Cast(Of DataRow)().SelectMany(Function(r) {r("SegundaVia"), r("PrimeiraVia")})
                vpNFCe.GravaImpressao(byControle, PDV.glCommander.ValNull(vpVia, ""), "TEF")
            Next
        Else
            For Each vpComprovante As DataRow In NFCeGera.Ler(dbCupomLite, "SELECT Conteudo FROM Impressao WHERE ControleNota = @p0 AND ConteudoTipo NOT LIKE 'CUPOM%' ORDER BY Sequencia", byControle).Rows
                Dim vpPDF As New CentralNFe.Net.NFCePDF
                vpPDF.MontarPDF(vpComprovante("Conteudo"), byVisualizar, PDV.glImpressora, PDV.gltblFilial.Item("LogoBase64"), "", "", PDV.glImprimirQRCodeLateral, False, "", "", "")
                vpPDF.Dispose()
            Next
        End If
    End Sub

    ''' <summary>The gift slip of a sale: its number and items with quantities, without prices.</summary>
    Public Sub ecf_ImprimirComprovantePresente(ByVal byControle As String)
        Dim vpTexto As String = ""
        For Each vpItem As DataRow In NFCeGera.Ler(dbCupomLite, "SELECT MovimentoItem.Item, MovimentoItem.Descricao, MovimentoItem.Quantidade, MovimentoItem.UN, Movimento.Nota, Movimento.Serie" &
                                          " FROM MovimentoItem INNER JOIN Movimento ON Movimento.Controle = MovimentoItem.ItemControle WHERE MovimentoItem.ItemControle = @p0 ORDER BY MovimentoItem.Item", byControle).Rows
            If vpTexto = "" Then vpTexto = "NFC-e " & vpItem("Nota") & " Série " & vpItem("Serie") & vbLf & vbLf
            vpTexto = vpTexto & Format(vpItem("Item"), "000") & " " & vpItem("Descricao") & vbLf & "    " & Format(vpItem("Quantidade"), "0.000") & " " & vpItem("UN") & vbLf
        Next
        Dim vpNFCe As New NFCe
        vpNFCe.ImprimirTextoBinario(vpTexto, "", "COMPROVANTE DE PRESENTE", "", True, False, "", False)
    End Sub

    ''' <summary>The text of the change voucher issued under byGuid (GERAL ValeTroco.GuidNotaEmissao).</summary>
    Public Function ecf_MontarValeTroco(ByVal byGuid As String) As String
        Dim vpVale As New CentralCompumate.Net.Recordset
        ' A Guid parsed and written back holds nothing but hex digits and dashes.
        If Not OpenService(vpVale, "SELECT NumVale, Valor, Data FROM ValeTroco WHERE GuidNotaEmissao = '" & Guid.Parse(byGuid).ToString & "'", "ValeTroco", "GERAL", False, True) OrElse vpVale.EOF Then Return ""
        Return "VALE TROCO Nº " & vpVale.Fields("NumVale") & vbLf & "Valor: R$ " & Format(vpVale.Fields("Valor"), "#,##0.00") & vbLf &
               "Emitido em " & Format(vpVale.Fields("Data"), "dd/MM/yyyy") & vbLf & "Válido para compras nesta loja." & vbLf
    End Function

    ''' <summary>Suprimento (byTipo 1) or sangria slip of byValor with the description byNumCupom; bySemComprovante prints none.</summary>
    Public Function ecf_Numerario(ByVal byTipo As Object, ByVal byValor As String, ByVal byNumCupom As String, ByVal byDataHora As String, ByVal bySemComprovante As Boolean) As Boolean
        Dim vpNFCe As New NFCe
        Return vpNFCe.Numerario(CByte(byTipo), CDbl(byValor), byNumCupom, byDataHora, bySemComprovante)
    End Function

End Class
