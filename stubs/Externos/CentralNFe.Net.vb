' Stand-in for the maker's CentralNFe.Net library (coupon/DANFE rendering, raw printing): only the members CaldaRio calls.
' The printers are files: each job is written to .\spool under the working folder (run/spool for the program).
Imports System.IO
Imports System.Threading

Namespace CentralNFe.Net

    ''' <summary>One payment line of the coupon.</summary>
    Public Class PDFNFCeCondicaoPgto
        Public Property Nome As Object
        Public Property Valor As Object
        Public Property Troco As Object
    End Class

    ''' <summary>
    ''' Renders the NFC-e coupon and other slips as base64 of IBM860 printer text, 48 columns (80 mm
    ''' paper): the branch header, the body and the operator footer.
    ''' </summary>
    Public Class PDFNFCeNovo
        Private Const Colunas As Integer = 48
        Private Const NS As String = "http://www.portalfiscal.inf.br/nfe"
        ' Operator, terminal and the branch data printed in the header.
        Private ReadOnly _emitente As Object()
        Private Shared ReadOnly _formas As New Dictionary(Of String, String) From {
            {"01", "Dinheiro"}, {"02", "Cheque"}, {"03", "Cartão de Crédito"}, {"04", "Cartão de Débito"}, {"05", "Crédito Loja"},
            {"10", "Vale Alimentação"}, {"11", "Vale Refeição"}, {"12", "Vale Presente"}, {"13", "Vale Combustível"}, {"15", "Boleto"},
            {"17", "PIX"}, {"99", "Outros"}}

        Public Sub New(codOperador As Object, nomeOperador As Object, codTerminal As Object, nome As Object, documento As Object,
                       ie As Object, endereco As Object, numeroEndereco As Object, bairro As Object, cidade As Object, uf As Object,
                       fone As Object, logoBase64 As Object, casasDecimais As Object)
            _emitente = {codOperador, nomeOperador, codTerminal, nome, documento, ie, endereco, numeroEndereco, bairro, cidade, uf, fone, logoBase64, casasDecimais}
        End Sub

        ''' <summary>
        ''' The DANFE NFC-e from the note's XML and SEFAZ's answer (the protocol of retConsReciNFe or,
        ''' failing it, retConsSitNFe); tpEmis 9 marks it as issued in contingency, with the copy named.
        ''' Empty when there is no XML.
        ''' </summary>
        Public Function MontaImpressaoCupom(xml As String, retConsReciNFe As String, retConsSitNFe As String, versao As Object, tpEmis As Integer,
                                            formasPagamento As PDFNFCeCondicaoPgto(), viaEstabelecimento As Boolean, visualizar As Boolean,
                                            ocultarDesconto As Object) As String
            If String.IsNullOrEmpty(xml) Then Return ""
            Dim nfe = Documento(xml)
            Dim v = Function(no As Xml.XmlNode, campo As String) If(no.SelectSingleNode("n:" & campo, Espacos(nfe)), CType(nfe.CreateTextNode(""), Xml.XmlNode)).InnerText
            Dim inf = nfe.SelectSingleNode("//n:infNFe", Espacos(nfe))
            Dim ide = inf.SelectSingleNode("n:ide", Espacos(nfe))
            Dim total = inf.SelectSingleNode("n:total/n:ICMSTot", Espacos(nfe))
            Dim t As New Text.StringBuilder(Cabecalho())
            t.Append(Centro("DANFE NFC-e - Documento Auxiliar da") & Centro("Nota Fiscal de Consumidor Eletrônica"))
            Dim chave = Mid(inf.Attributes("Id").Value, 4)
            Dim infProt = Protocolo(retConsReciNFe, chave)
            If infProt Is Nothing Then infProt = Protocolo(retConsSitNFe, chave)
            If tpEmis = 9 Then t.Append(Centro("EMITIDA EM CONTINGÊNCIA") & If(infProt Is Nothing, Centro("Pendente de autorização"), ""))
            t.Append(Traco() & Linha("# Código Descrição") & Linha(Lados("   Qtde UN x Vl Unit", "Vl Total")))
            Dim itens = inf.SelectNodes("n:det", Espacos(nfe))
            For Each det As Xml.XmlNode In itens
                Dim prod = det.SelectSingleNode("n:prod", Espacos(nfe))
                t.Append(Linha(Left(CInt(det.Attributes("nItem").Value).ToString("000") & " " & v(prod, "cProd") & " " & v(prod, "xProd"), Colunas)))
                t.Append(Linha(Lados("    " & Valor(v(prod, "qCom"), "0.000") & " " & v(prod, "uCom") & " x " & Valor(v(prod, "vUnCom"), "0.00"), Valor(v(prod, "vProd"), "0.00"))))
            Next
            t.Append(Traco() & Linha(Lados("Qtde. total de itens", itens.Count.ToString)) & Linha(Lados("Valor total R$", Valor(v(total, "vProd"), "0.00"))))
            If Val(v(total, "vDesc")) > 0 And Val(ocultarDesconto) = 0 Then t.Append(Linha(Lados("Desconto R$", Valor(v(total, "vDesc"), "0.00"))))
            If Val(v(total, "vOutro")) > 0 Then t.Append(Linha(Lados("Acréscimo R$", Valor(v(total, "vOutro"), "0.00"))))
            t.Append(Linha(Lados("Valor a pagar R$", Valor(v(total, "vNF"), "0.00"))) & Linha(Lados("FORMA DE PAGAMENTO", "VALOR PAGO R$")))
            If formasPagamento IsNot Nothing Then
                For Each forma In formasPagamento
                    t.Append(Linha(Lados(Convert.ToString(forma.Nome), CDec(forma.Valor).ToString("#,##0.00"))))
                Next
            Else
                For Each pag As Xml.XmlNode In inf.SelectNodes("n:pag/n:detPag", Espacos(nfe))
                    t.Append(Linha(Lados(If(_formas.ContainsKey(v(pag, "tPag")), _formas(v(pag, "tPag")), v(pag, "tPag")), Valor(v(pag, "vPag"), "0.00"))))
                Next
            End If
            Dim troco = inf.SelectSingleNode("n:pag/n:vTroco", Espacos(nfe))
            If troco IsNot Nothing Then t.Append(Linha(Lados("Troco R$", Valor(troco.InnerText, "0.00"))))
            t.Append(Traco() & Centro("Consulte pela Chave de Acesso em") & Centro(v(nfe.DocumentElement.SelectSingleNode("n:infNFeSupl", Espacos(nfe)), "urlChave")))
            Dim grupos = Enumerable.Range(0, 11).Select(Function(i) Mid(chave, i * 4 + 1, 4))
            t.Append(Centro(String.Join(" ", grupos.Take(6))) & Centro(String.Join(" ", grupos.Skip(6))) & Traco())
            Dim dest = inf.SelectSingleNode("n:dest", Espacos(nfe))
            If dest Is Nothing Then
                t.Append(Centro("CONSUMIDOR NÃO IDENTIFICADO"))
            ElseIf v(dest, "CPF") <> "" Then
                t.Append(Centro("CONSUMIDOR - CPF " & Format(CDec(v(dest, "CPF")), "000\.000\.000\-00")))
            Else
                t.Append(Centro("CONSUMIDOR - CNPJ " & Format(CDec(v(dest, "CNPJ")), "00\.000\.000\/0000\-00")))
            End If
            Dim emissao = DateTimeOffset.Parse(v(ide, "dhEmi"), Globalization.CultureInfo.InvariantCulture).DateTime
            t.Append(Centro("NFC-e nº " & CLng(v(ide, "nNF")).ToString("000000000") & " Série " & CInt(v(ide, "serie")).ToString("000") & " " & emissao.ToString("dd/MM/yyyy HH:mm:ss")))
            If infProt IsNot Nothing Then
                t.Append(Centro("Protocolo de autorização: " & v(infProt, "nProt")))
                t.Append(Centro("Data de autorização: " & DateTimeOffset.Parse(v(infProt, "dhRecbto"), Globalization.CultureInfo.InvariantCulture).DateTime.ToString("dd/MM/yyyy HH:mm:ss")))
            End If
            If tpEmis = 9 Then t.Append(Centro(If(viaEstabelecimento, "VIA ESTABELECIMENTO", "VIA CONSUMIDOR")))
            If v(ide, "tpAmb") = "2" Then t.Append(Centro("EMITIDA EM AMBIENTE DE HOMOLOGAÇÃO") & Centro("SEM VALOR FISCAL"))
            t.Append(Traco() & Linha(Lados("Tributos Totais Incidentes", "R$ " & Valor(v(total, "vTotTrib"), "0.00"))) & Linha("(Lei Federal 12.741/2012)"))
            Return Binario(t.ToString() & Rodape())
        End Function

        ''' <summary>
        ''' One block of text for a slip: each line cut to the width (64 columns condensed, 24 expanded),
        ''' centred when asked, with a line break at the end when quebraLinha.
        ''' </summary>
        Public Function MontaLinha(texto As String, condensado As Boolean, expandido As Boolean, quebraLinha As Boolean, centralizado As Boolean) As String
            Dim largura = If(condensado, 64, If(expandido, Colunas \ 2, Colunas))
            Dim linhas = (If(texto, "")).Replace(vbCrLf, vbLf).Split(CChar(vbLf)).Select(Function(l) If(centralizado, Centro(Left(l, largura), largura).TrimEnd(CChar(vbLf)), Left(l, largura)))
            Return String.Join(vbLf, linhas) & If(quebraLinha, vbLf, "")
        End Function

        ''' <summary>A free slip: header and footer of the branch when cabecalhoRodape, the title centred, the text and the barcode number.</summary>
        Public Function ImprimirTextoBinario(texto As String, titulo As String, barra As String, cabecalhoRodape As Boolean) As String
            Dim t As New Text.StringBuilder(If(cabecalhoRodape, Cabecalho(), ""))
            If Not String.IsNullOrEmpty(titulo) Then t.Append(MontaLinha(titulo, False, False, True, True))
            If Not String.IsNullOrEmpty(texto) Then t.Append(texto.TrimEnd(CChar(vbLf), CChar(vbCr)) & vbLf)
            If Not String.IsNullOrEmpty(barra) Then t.Append(Centro("*" & barra & "*"))
            Return Binario(t.ToString() & If(cabecalhoRodape, Rodape(), ""))
        End Function

        ''' <summary>The boleto slip around its image (base64, which MontarPDF puts below the text): header, title and footer.</summary>
        Public Function ImprimirBoletoBinario(imagem64 As String) As String
            If String.IsNullOrEmpty(imagem64) Then Return ""
            Convert.FromBase64String(imagem64)
            Return ImprimirTextoBinario("", "BOLETO", "", True)
        End Function

        Private Function Cabecalho() As String
            Return Centro(Convert.ToString(_emitente(3))) & Centro("CNPJ: " & Convert.ToString(_emitente(4)) & "  IE: " & Convert.ToString(_emitente(5))) &
                   Centro(Convert.ToString(_emitente(6)) & ", " & Convert.ToString(_emitente(7)) & " - " & Convert.ToString(_emitente(8))) &
                   Centro(Convert.ToString(_emitente(9)) & "/" & Convert.ToString(_emitente(10)) & "  Fone: " & Convert.ToString(_emitente(11))) & Traco()
        End Function

        Private Function Rodape() As String
            Return Traco() & Linha(Lados("Operador: " & Convert.ToString(_emitente(0)) & " - " & Convert.ToString(_emitente(1)), "Caixa: " & Convert.ToString(_emitente(2)))) &
                   Linha(Now.ToString("dd/MM/yyyy HH:mm:ss"))
        End Function

        Private Shared Function Documento(xml As String) As Xml.XmlDocument
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xml)
            Return doc
        End Function

        Private Shared Function Espacos(doc As Xml.XmlDocument) As Xml.XmlNamespaceManager
            Dim nm As New Xml.XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("n", NS)
            Return nm
        End Function

        ''' <summary>The infProt of the note in a SEFAZ answer, when it authorised it (cStat 100).</summary>
        Private Shared Function Protocolo(resposta As String, chave As String) As Xml.XmlNode
            If String.IsNullOrEmpty(resposta) Then Return Nothing
            Dim doc = Documento(resposta)
            Return doc.SelectSingleNode("//n:infProt[n:chNFe='" & chave & "' and n:cStat='100']", Espacos(doc))
        End Function

        Private Shared Function Valor(texto As String, formato As String) As String
            Return Decimal.Parse(texto, Globalization.CultureInfo.InvariantCulture).ToString(formato.Replace("0.", "#,##0."))
        End Function

        Private Shared Function Linha(texto As String) As String
            Return Left(texto, Colunas) & vbLf
        End Function

        Private Shared Function Centro(texto As String, Optional largura As Integer = Colunas) As String
            texto = Left(texto, largura)
            Return Space((largura - texto.Length) \ 2) & texto & vbLf
        End Function

        Private Shared Function Lados(esquerda As String, direita As String) As String
            Return Left(esquerda, Colunas - direita.Length - 1).PadRight(Colunas - direita.Length) & direita
        End Function

        Private Shared Function Traco() As String
            Return New String("-"c, Colunas) & vbLf
        End Function

        Private Shared Function Binario(texto As String) As String
            Return Convert.ToBase64String(Text.Encoding.GetEncoding("IBM860").GetBytes(texto))
        End Function
    End Class

    ''' <summary>
    ''' Builds the DANFE NFC-e / slip PDF (iTextSharp, 80 mm wide) from the printer text, with the QR
    ''' code of the note, and "prints" it: the PDF goes to a file per job in .\spool named after the
    ''' printer, or after "tela" for a preview.
    ''' </summary>
    Public Class NFCePDF
        Implements IDisposable

        Public Sub MontarPDF(conteudoBase64 As Object, visualizar As Boolean, impressora As Object, logoBase64 As Object, qrCodeLink As Object,
                             complemento As String, qrCodeLateral As Boolean, contingencia As Boolean, textoTef As String, chave As Object, imagem64 As String)
            Dim texto = Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(Convert.ToString(conteudoBase64)))
            If Not String.IsNullOrEmpty(textoTef) Then texto = texto & textoTef
            Dim linhas = texto.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Dim qr = Convert.ToString(qrCodeLink)
            Dim largura As Single = 226.77F
            Dim doc As New iTextSharp.text.Document(New iTextSharp.text.Rectangle(largura, 24 + linhas.Length * 8.5F + If(qr = "", 0, 130) + If(String.IsNullOrEmpty(imagem64), 0, 200)), 8, 8, 12, 12)
            Using arquivo As New FileStream(Spool.NovoArquivo(If(visualizar, "tela", Convert.ToString(impressora)), "pdf"), FileMode.CreateNew)
                Dim escritor = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, arquivo)
                doc.Open()
                If Convert.ToString(logoBase64) <> "" Then doc.Add(Imagem(Convert.ToString(logoBase64), 120))
                Dim fonte = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.COURIER, 7)
                For Each linha In linhas
                    doc.Add(New iTextSharp.text.Paragraph(8.5F, linha, fonte))
                Next
                If qr <> "" Then
                    Dim lado As Single = If(qrCodeLateral, 90, 120)
                    Dim matriz = New QRCoder.QRCodeGenerator().CreateQrCode(qr, QRCoder.QRCodeGenerator.ECCLevel.M).ModuleMatrix
                    Dim modulo = lado / matriz.Count
                    Dim x0 = If(qrCodeLateral, 8, (largura - lado) / 2), y0 = escritor.GetVerticalPosition(False) - lado - 6
                    Dim cb = escritor.DirectContent
                    For y = 0 To matriz.Count - 1
                        For x = 0 To matriz.Count - 1
                            If matriz(y)(x) Then cb.Rectangle(x0 + x * modulo, y0 + (matriz.Count - 1 - y) * modulo, modulo, modulo)
                        Next
                    Next
                    cb.Fill()
                    doc.Add(New iTextSharp.text.Paragraph(lado + 8, " ", fonte))
                End If
                If Not String.IsNullOrEmpty(imagem64) Then doc.Add(Imagem(imagem64, largura - 16))
                doc.Close()
            End Using
        End Sub

        ''' <summary>Shows a PDF already made (with the option to print it): here a copy in .\spool for "tela".</summary>
        Public Sub VisualizarPDF(arquivo As String, opcao1 As Boolean, opcao2 As Boolean, titulo As String, impressora As Object)
            File.Copy(arquivo, Spool.NovoArquivo("tela", "pdf"))
        End Sub

        Private Shared Function Imagem(base64 As String, largura As Single) As iTextSharp.text.Image
            Dim img = iTextSharp.text.Image.GetInstance(Convert.FromBase64String(base64))
            img.ScaleToFit(largura, largura * 2)
            img.Alignment = iTextSharp.text.Element.ALIGN_CENTER
            Return img
        End Function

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
