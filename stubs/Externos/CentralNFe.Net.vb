' Stand-in for the maker's CentralNFe.Net library (coupon/DANFE rendering, raw printing): only the members CaldaRio calls.
Imports System.IO
Imports System.Threading

Namespace CentralNFe.Net

    ''' <summary>One payment line of the coupon.</summary>
    Public Class PDFNFCeCondicaoPgto
        Public Property Nome As Object
        Public Property Valor As Object
        Public Property Troco As Object
    End Class

    ''' <summary>Renders the NFC-e coupon and other slips as base64 of IBM860 printer text.</summary>
    Public Class PDFNFCeNovo
        Private Const Trabalho As String = "Impressão NFC-e (montagem do cupom e dos comprovantes) - a issue posterior escreve o renderizador: "
        ' Operator, terminal and the branch data printed in the header, kept for the renderer.
        Private ReadOnly _emitente As Object()

        Public Sub New(codOperador As Object, nomeOperador As Object, codTerminal As Object, nome As Object, documento As Object,
                       ie As Object, endereco As Object, numeroEndereco As Object, bairro As Object, cidade As Object, uf As Object,
                       fone As Object, logoBase64 As Object, casasDecimais As Object)
            _emitente = {codOperador, nomeOperador, codTerminal, nome, documento, ie, endereco, numeroEndereco, bairro, cidade, uf, fone, logoBase64, casasDecimais}
        End Sub

        Public Function MontaImpressaoCupom(xml As String, retConsReciNFe As String, retConsSitNFe As String, versao As Object, tpEmis As Integer,
                                            formasPagamento As PDFNFCeCondicaoPgto(), viaEstabelecimento As Boolean, visualizar As Boolean,
                                            ocultarDesconto As Object) As String
            Throw New NotImplementedException(Trabalho & "PDFNFCeNovo.MontaImpressaoCupom")
        End Function

        Public Function MontaLinha(texto As String, opcao1 As Boolean, opcao2 As Boolean, opcao3 As Boolean, opcao4 As Boolean) As String
            Throw New NotImplementedException(Trabalho & "PDFNFCeNovo.MontaLinha")
        End Function

        Public Function ImprimirTextoBinario(texto As String, titulo As String, barra As String, cabecalhoRodape As Boolean) As String
            Throw New NotImplementedException(Trabalho & "PDFNFCeNovo.ImprimirTextoBinario")
        End Function

        Public Function ImprimirBoletoBinario(imagem64 As String) As String
            Throw New NotImplementedException(Trabalho & "PDFNFCeNovo.ImprimirBoletoBinario")
        End Function
    End Class

    ''' <summary>Builds, previews and prints the DANFE PDF.</summary>
    Public Class NFCePDF
        Implements IDisposable
        Private Const Trabalho As String = "Impressão NFC-e (DANFE em PDF e impressão) - a issue posterior escreve o gerador: "

        Public Sub MontarPDF(conteudoBase64 As Object, visualizar As Boolean, impressora As Object, logoBase64 As Object, qrCodeLink As Object,
                             complemento As String, qrCodeLateral As Boolean, contingencia As Boolean, textoTef As String, chave As Object, imagem64 As String)
            Throw New NotImplementedException(Trabalho & "NFCePDF.MontarPDF")
        End Sub

        Public Sub VisualizarPDF(arquivo As String, opcao1 As Boolean, opcao2 As Boolean, titulo As String, impressora As Object)
            Throw New NotImplementedException(Trabalho & "NFCePDF.VisualizarPDF")
        End Sub

        ' Nothing is held between calls.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Raw text to a printer: here a file in .\spool per call.</summary>
    Public Class RawPrinterHelper
        Public Shared Sub SendStringToPrinter(impressora As String, texto As String)
            File.WriteAllBytes(Spool.NovoArquivo(impressora, "txt"), System.Text.Encoding.Default.GetBytes(If(texto, "")))
        End Sub
    End Class

    ''' <summary>Raw bytes to a POS printer: here a file in .\spool per call.</summary>
    Public Class RAWPOSPrinter
        Public Shared Sub SendBytesToPrinter(impressora As Object, bytes As Byte())
            File.WriteAllBytes(Spool.NovoArquivo(Convert.ToString(impressora), "bin"), If(bytes, New Byte() {}))
        End Sub
    End Class

    Public Class CompumateHelpers
        ''' <summary>Commander.ValNull as a number: padrao when valor is Nothing, DBNull or blank ("**" = 0).</summary>
        Public Shared Function ValNull(valor As Object, padrao As Object) As Double
            Dim v As Object = valor
            If v Is Nothing OrElse IsDBNull(v) OrElse (TypeOf v Is String AndAlso CStr(v).Trim() = "") Then
                v = If(TypeOf padrao Is String AndAlso CStr(padrao) = "**", 0, padrao)
            End If
            Return If(IsNumeric(v), CDbl(v), 0)
        End Function
    End Class

    Friend Module Spool
        Private _sequencia As Integer

        ''' <summary>spool\yyyyMMdd_HHmmss_fff_<seq>_<printer>.<ext> under the current folder.</summary>
        Friend Function NovoArquivo(impressora As String, extensao As String) As String
            Dim nome As String = If(String.IsNullOrEmpty(impressora), "sem_impressora", impressora)
            For Each c As Char In Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c})
                nome = nome.Replace(c, "_"c)
            Next
            Dim pasta As String = Path.Combine(Directory.GetCurrentDirectory(), "spool")
            Directory.CreateDirectory(pasta)
            Return Path.Combine(pasta, Now.ToString("yyyyMMdd_HHmmss_fff") & "_" & Interlocked.Increment(_sequencia).ToString("0000") & "_" & nome & "." & extensao)
        End Function
    End Module

End Namespace
