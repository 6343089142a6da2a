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

    Public Function ecf_ImprimirTexto(ByVal byTexto As String, ByVal byControle As String, ByVal byVias As Integer, ByVal byCortar As Boolean, Optional ByVal byAutenticar As Boolean = False, Optional ByVal byNumero As String = "", Optional ByVal byTitulo As String = "", Optional ByVal bySegundaVia As Boolean = False, Optional ByVal byTituloComprovante As String = "", Optional ByVal byCabecalhoRodape As Boolean = True) As Boolean
        Throw New NotImplementedException("Impressão: texto (ecf_ImprimirTexto)")
    End Function

    Public Sub ecf_ImprimirComprovantes(ByVal byControle As String, ByVal byVisualizar As Boolean, ByVal byImprimirTEF As Boolean)
        Throw New NotImplementedException("Impressão: comprovantes (ecf_ImprimirComprovantes)")
    End Sub

    Public Sub ecf_ImprimirComprovantePresente(ByVal byControle As String)
        Throw New NotImplementedException("Impressão: comprovante de presente (ecf_ImprimirComprovantePresente)")
    End Sub

    Public Function ecf_MontarValeTroco(ByVal byGuid As String) As String
        Throw New NotImplementedException("Impressão: vale troco (ecf_MontarValeTroco)")
    End Function

    Public Function ecf_Numerario(ByVal byTipo As Object, ByVal byValor As String, ByVal byNumCupom As String, ByVal byDataHora As String, ByVal bySemComprovante As Boolean) As Boolean
        Throw New NotImplementedException("Entrada e saída de numerário (ecf_Numerario)")
    End Function

End Class
