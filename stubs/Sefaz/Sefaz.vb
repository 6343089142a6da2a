' Substituto da SEFAZ: os web services da NFC-e (modelo 65, leiaute 4.00) que o CaldaRio chama pelas referências
' src/MGNFCeAutorizacao4, MGNFCeConsultaProtocolo4, MGNFCeRecepcaoEvento4, MGNFCeInutilizacao4 e MGNFCeStatusServico4, num ServiceHost WCF (SOAP 1.2) em 127.0.0.1.
' Faz o trabalho a partir do XML recebido: confere a assinatura (SignedXml) e a chave de acesso, autoriza com número de
' protocolo, recusa número já usado ou inutilizado, inutiliza faixas de números, responde o status do serviço; as notas
' autorizadas, os cancelamentos e as inutilizações ficam num arquivo da sua pasta.
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.Threading
Imports System.Xml
Imports System.Xml.Linq

Public Module Programa

    ''' <summary>Abre os serviços em http://127.0.0.1:porta/MG/&lt;serviço&gt;, com as notas guardadas na pasta.</summary>
    Public Function Iniciar(ByVal porta As Integer, ByVal pasta As String) As ServiceHost()
        Dim vSefaz As New Sefaz(pasta)
        ' This binding is plain HTTP with no transport security and no client certificate. The
        ' real SEFAZ endpoints require HTTPS with mutual TLS using the emitter's ICP-Brasil
        ' certificate.
        Dim vBind As New CustomBinding(New TextMessageEncodingBindingElement(MessageVersion.CreateVersion(EnvelopeVersion.Soap12, AddressingVersion.None), Text.Encoding.UTF8),
                                       New HttpTransportBindingElement With {.MaxReceivedMessageSize = 16 * 1024 * 1024})
        ' Um ServiceHost por serviço: o Mono despacha só o primeiro de vários endpoints de um mesmo host.
        Return {"NFeAutorizacao4", "NFeConsultaProtocolo4", "NFeRecepcaoEvento4", "NFeInutilizacao4", "NFeStatusServico4"}.Select(
            Function(vServico)
                Dim vHost As New ServiceHost(vSefaz, New Uri("http://127.0.0.1:" & porta & "/MG/" & vServico))
                vHost.AddServiceEndpoint(GetType(ISefaz), vBind, "")
                vHost.Open()
                Return vHost
            End Function).ToArray()
    End Function

    ''' <summary>Sefaz.exe [porta] [pasta]: roda até Enter, ou até ser terminado com a entrada redirecionada.</summary>
    Sub Main(ByVal args As String())
        Dim vPorta = If(args.Length > 0, CInt(args(0)), 8090)
        Dim vPasta = If(args.Length > 1, args(1), "sefaz")
        Dim vHosts = Iniciar(vPorta, vPasta)
        Console.WriteLine("SEFAZ pronta em http://127.0.0.1:" & vPorta & "/MG/ (notas em " & Path.GetFullPath(vPasta) & ")")
        If Console.IsInputRedirected Then Thread.Sleep(Timeout.Infinite) Else Console.ReadLine()
        For Each vHost In vHosts
            vHost.Close()
        Next
    End Sub

End Module

<ServiceContract(Namespace:="http://www.portalfiscal.inf.br/nfe/wsdl")>
Public Interface ISefaz
    <OperationContract(Action:="*", ReplyAction:="*")>
    Function Processar(ByVal pedido As Message) As Message
End Interface

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single, AddressFilterMode:=AddressFilterMode.Any, IncludeExceptionDetailInFaults:=True)>
Public Class Sefaz
    Implements ISefaz

    Private Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nfe"
    Private Const DSIG As String = "http://www.w3.org/2000/09/xmldsig#"
    Private Const VerAplic As String = "SEFAZ-SUBSTITUTO"

    ''' <summary>Uma nota autorizada: o protocolo e, depois de cancelada, o protocolo do evento.</summary>
    Private Class Nota
        Public Chave, Numero, Protocolo, Recebimento, DigVal, Cancelamento, DataCancelamento As String
    End Class

    Private ReadOnly fArquivo As String
    Private ReadOnly fNotas As New Dictionary(Of String, Nota)
    Private ReadOnly fNumeros As New Dictionary(Of String, String)
    Private fSequencia As Long

    Public Sub New(ByVal pasta As String)
        Directory.CreateDirectory(pasta)
        fArquivo = Path.Combine(pasta, "notas.txt")
        If File.Exists(fArquivo) Then
            For Each vLinha In File.ReadAllLines(fArquivo)
                Dim c = vLinha.Split(";"c)
                If c(0) = "A" Then
                    Guardar(New Nota With {.Chave = c(1), .Numero = c(2), .Protocolo = c(3), .Recebimento = c(4), .DigVal = c(5)})
                ElseIf c(0) = "C" Then
                    fNotas(c(1)).Cancelamento = c(2) : fNotas(c(1)).DataCancelamento = c(3)
                ElseIf c(0) = "I" Then
                    For vN = CLng(c(2)) To CLng(c(3))
                        fNumeros(c(1) & "|" & vN) = ""
                    Next
                End If
                fSequencia += 1
            Next
        End If
    End Sub

    Private Sub Guardar(ByVal nota As Nota)
        fNotas(nota.Chave) = nota
        fNumeros(nota.Numero) = nota.Chave
    End Sub

    Public Function Processar(ByVal pedido As Message) As Message Implements ISefaz.Processar
        SyncLock fNotas
            Return Responder(pedido)
        End SyncLock
    End Function

    Private Function Responder(ByVal pedido As Message) As Message
        Dim vDados = CType(XNode.ReadFrom(pedido.GetReaderAtBodyContents()), XElement)
        Dim vXml = vDados.Elements().First()
        Dim vResposta As XElement
        Select Case vXml.Name.LocalName
            Case "enviNFe" : vResposta = Autorizar(vXml)
            Case "consSitNFe" : vResposta = Consultar(vXml)
            Case "envEvento" : vResposta = RegistrarEvento(vXml)
            Case "inutNFe" : vResposta = Inutilizar(vXml)
            ' The stub always answers 107, "in operation". The real status service can also report
            ' the service as paralysed (108 or 109).
            Case "consStatServ" : vResposta = Retorno("retConsStatServ", "4.00", vXml.Element(NS + "tpAmb").Value, "107", "Serviço em Operação")
                vResposta.Add(New XElement(NS + "cUF", vXml.Element(NS + "cUF").Value), New XElement(NS + "dhRecbto", Agora()), New XElement(NS + "tMed", "1"))
            Case Else : Throw New FaultException("Serviço não atende " & vXml.Name.LocalName)
        End Select
        Dim vResultado As New XElement(XName.Get("nfeResultMsg", vDados.Name.NamespaceName), vResposta)
        Return Message.CreateMessage(pedido.Version, CStr(Nothing), vResultado.CreateReader())
    End Function

    ''' <summary>enviNFe → retEnviNFe: cada NFe é conferida e autorizada (cStat 100) ou rejeitada, lote 104 (síncrono).</summary>
    Private Function Autorizar(ByVal enviNFe As XElement) As XElement
        Dim vNFe = enviNFe.Element(NS + "NFe")
        Dim vInf = vNFe.Element(NS + "infNFe")
        Dim vIde = vInf.Element(NS + "ide")
        Dim vTpAmb = vIde.Element(NS + "tpAmb").Value
        Dim vChave = Mid(vInf.Attribute("Id").Value, 4)
        Dim vRet = Retorno("retEnviNFe", "4.00", vTpAmb, "104", "Lote processado")
        vRet.Add(New XElement(NS + "cUF", vIde.Element(NS + "cUF").Value), New XElement(NS + "dhRecbto", Agora()))

        ' The stub applies only the checks listed below. It never validates the message against
        ' the NF-e XSD schemas and never compares dhEmi with its own clock, while the real service
        ' rejects invalid schemas and emission times too far from its own.
        Dim vCStat As String = "100", vMotivo As String = "Autorizado o uso da NF-e"
        Dim vCNPJ = vInf.Element(NS + "emit").Element(NS + "CNPJ").Value
        Dim vNumero = vCNPJ & "|" & vIde.Element(NS + "mod").Value & "|" & CInt(vIde.Element(NS + "serie").Value) & "|" & CLng(vIde.Element(NS + "nNF").Value)
        Dim vCertificado As X509Certificate2 = Nothing
        Dim vDigVal = ""
        If Not ConfereAssinatura(vNFe, vInf.Attribute("Id").Value, vCertificado, vDigVal) Then
            vCStat = "297" : vMotivo = "Rejeição: Assinatura difere do calculado"
        ElseIf Not CNPJDoCertificado(vCertificado).StartsWith(Left(vCNPJ, 8)) Then
            vCStat = "213" : vMotivo = "Rejeição: CNPJ-Base do Emitente difere do CNPJ-Base do Certificado Digital"
        ElseIf vChave <> ChaveComposta(vIde, vCNPJ) Then
            vCStat = "502" : vMotivo = "Rejeição: Erro na Chave de Acesso - Campo Id não corresponde à concatenação dos campos correspondentes"
        ElseIf Right(vChave, 1) <> DigitoChave(Left(vChave, 43)).ToString Then
            vCStat = "253" : vMotivo = "Rejeição: Digito Verificador da chave de acesso composta inválida"
        ElseIf fNotas.ContainsKey(vChave) Then
            vCStat = "204" : vMotivo = "Rejeição: Duplicidade de NF-e [nProt:" & fNotas(vChave).Protocolo & "]"
        ElseIf fNumeros.ContainsKey(vNumero) AndAlso fNumeros(vNumero) = "" Then
            vCStat = "206" : vMotivo = "Rejeição: NF-e já está inutilizada na Base de dados da SEFAZ"
        ElseIf fNumeros.ContainsKey(vNumero) Then
            vCStat = "539" : vMotivo = "Rejeição: Duplicidade de NF-e com diferença na Chave de Acesso [chNFe:" & fNumeros(vNumero) & "]"
        Else
            Dim vTotal = vInf.Element(NS + "total").Element(NS + "ICMSTot")
            Dim vItens = vInf.Elements(NS + "det").Sum(Function(d) Valor(d.Element(NS + "prod"), "vProd"))
            Dim vNF = Valor(vTotal, "vProd") - Valor(vTotal, "vDesc") + Valor(vTotal, "vST") + Valor(vTotal, "vFrete") + Valor(vTotal, "vSeg") +
                      Valor(vTotal, "vOutro") + Valor(vTotal, "vII") + Valor(vTotal, "vIPI") + Valor(vTotal, "vFCPST")
            If vItens <> Valor(vTotal, "vProd") Then
                vCStat = "564" : vMotivo = "Rejeição: Total do Produto / Serviço difere do somatório dos itens"
            ElseIf vNF <> Valor(vTotal, "vNF") Then
                vCStat = "610" : vMotivo = "Rejeição: Total da NF difere do somatório dos Valores compõe o valor Total da NF."
            End If
        End If

        Dim vInfProt As New XElement(NS + "infProt", New XElement(NS + "tpAmb", vTpAmb), New XElement(NS + "verAplic", VerAplic),
                                     New XElement(NS + "chNFe", vChave), New XElement(NS + "dhRecbto", Agora()))
        If vCStat = "100" Then
            fSequencia += 1
            Dim vNota As New Nota With {.Chave = vChave, .Numero = vNumero, .Recebimento = Agora(), .DigVal = vDigVal,
                .Protocolo = "1" & vIde.Element(NS + "cUF").Value & Now.ToString("yy") & fSequencia.ToString("0000000000")}
            Guardar(vNota)
            File.AppendAllText(fArquivo, String.Join(";", "A", vNota.Chave, vNota.Numero, vNota.Protocolo, vNota.Recebimento, vNota.DigVal) & vbLf)
            vInfProt.Add(New XElement(NS + "nProt", vNota.Protocolo), New XElement(NS + "digVal", vDigVal))
        End If
        vInfProt.Add(New XElement(NS + "cStat", vCStat), New XElement(NS + "xMotivo", vMotivo))
        vRet.Add(New XElement(NS + "protNFe", New XAttribute("versao", "4.00"), vInfProt))
        Console.WriteLine(Agora() & " NFC-e " & vChave & ": " & vCStat & " " & vMotivo)
        Return vRet
    End Function

    ''' <summary>consSitNFe → retConsSitNFe: 100 com o protocolo, 101 se cancelada, 217 se a chave não consta.</summary>
    Private Function Consultar(ByVal consSitNFe As XElement) As XElement
        Dim vChave = consSitNFe.Element(NS + "chNFe").Value
        Dim vTpAmb = consSitNFe.Element(NS + "tpAmb").Value
        If Not fNotas.ContainsKey(vChave) Then Return Retorno("retConsSitNFe", "4.00", vTpAmb, "217", "Rejeição: NF-e não consta na base de dados da SEFAZ")
        Dim vNota = fNotas(vChave)
        Dim vRet = If(vNota.Cancelamento Is Nothing,
                      Retorno("retConsSitNFe", "4.00", vTpAmb, "100", "Autorizado o uso da NF-e"),
                      Retorno("retConsSitNFe", "4.00", vTpAmb, "101", "Cancelamento de NF-e homologado"))
        vRet.Add(New XElement(NS + "cUF", Left(vChave, 2)), New XElement(NS + "chNFe", vChave), ProtNFe(vNota, vTpAmb))
        Return vRet
    End Function

    Private Function ProtNFe(ByVal nota As Nota, ByVal tpAmb As String) As XElement
        Return New XElement(NS + "protNFe", New XAttribute("versao", "4.00"),
            New XElement(NS + "infProt", New XElement(NS + "tpAmb", tpAmb), New XElement(NS + "verAplic", VerAplic),
                New XElement(NS + "chNFe", nota.Chave), New XElement(NS + "dhRecbto", nota.Recebimento), New XElement(NS + "nProt", nota.Protocolo),
                New XElement(NS + "digVal", nota.DigVal), New XElement(NS + "cStat", "100"), New XElement(NS + "xMotivo", "Autorizado o uso da NF-e")))
    End Function

    ''' <summary>envEvento (cancelamento 110111) → retEnvEvento 128 com retEvento 135, ou a rejeição do evento.</summary>
    Private Function RegistrarEvento(ByVal envEvento As XElement) As XElement
        Dim vEvento = envEvento.Element(NS + "evento")
        Dim vInf = vEvento.Element(NS + "infEvento")
        Dim vTpAmb = vInf.Element(NS + "tpAmb").Value
        Dim vChave = vInf.Element(NS + "chNFe").Value
        Dim vCStat As String = "135", vMotivo As String = "Evento registrado e vinculado a NF-e"
        Dim vCertificado As X509Certificate2 = Nothing
        If Not ConfereAssinatura(vEvento, vInf.Attribute("Id").Value, vCertificado, "") Then
            vCStat = "297" : vMotivo = "Rejeição: Assinatura difere do calculado"
        ElseIf vInf.Element(NS + "tpEvento").Value <> "110111" Then
            vCStat = "490" : vMotivo = "Rejeição: Tipo de evento não atendido"
        ElseIf Not fNotas.ContainsKey(vChave) Then
            vCStat = "494" : vMotivo = "Rejeição: Chave de Acesso inexistente"
        ElseIf fNotas(vChave).Cancelamento IsNot Nothing Then
            vCStat = "573" : vMotivo = "Rejeição: Duplicidade de Evento"
        ElseIf vInf.Element(NS + "detEvento").Element(NS + "nProt").Value <> fNotas(vChave).Protocolo Then
            vCStat = "222" : vMotivo = "Rejeição: Protocolo de Autorização de Uso difere do cadastrado"
        End If
        Dim vInfRet As New XElement(NS + "infEvento", New XElement(NS + "tpAmb", vTpAmb), New XElement(NS + "verAplic", VerAplic),
            New XElement(NS + "cOrgao", Left(vChave, 2)), New XElement(NS + "cStat", vCStat), New XElement(NS + "xMotivo", vMotivo),
            New XElement(NS + "chNFe", vChave), New XElement(NS + "tpEvento", vInf.Element(NS + "tpEvento").Value),
            New XElement(NS + "nSeqEvento", vInf.Element(NS + "nSeqEvento").Value), New XElement(NS + "dhRegEvento", Agora()))
        If vCStat = "135" Then
            fSequencia += 1
            Dim vNota = fNotas(vChave)
            vNota.Cancelamento = "1" & Left(vChave, 2) & Now.ToString("yy") & fSequencia.ToString("0000000000")
            vNota.DataCancelamento = Agora()
            File.AppendAllText(fArquivo, String.Join(";", "C", vChave, vNota.Cancelamento, vNota.DataCancelamento) & vbLf)
            vInfRet.Add(New XElement(NS + "nProt", vNota.Cancelamento))
        End If
        Console.WriteLine(Agora() & " Evento " & vChave & ": " & vCStat & " " & vMotivo)
        Dim vRet = Retorno("retEnvEvento", "1.00", vTpAmb, "128", "Lote de Evento Processado")
        vRet.Element(NS + "tpAmb").AddBeforeSelf(New XElement(NS + "idLote", envEvento.Element(NS + "idLote").Value))
        vRet.Add(New XElement(NS + "retEvento", New XAttribute("versao", "1.00"), vInfRet))
        Return vRet
    End Function

    ''' <summary>
    ''' inutNFe → retInutNFe 102 com protocolo para a faixa nNFIni a nNFFin, ou a rejeição: assinatura, CNPJ do certificado,
    ''' Id diferente dos campos (225), faixa invertida (224), número já usado (241) ou já inutilizado (256).
    ''' </summary>
    Private Function Inutilizar(ByVal inutNFe As XElement) As XElement
        Dim vInf = inutNFe.Element(NS + "infInut")
        Dim c = Function(vCampo As String) vInf.Element(NS + vCampo).Value
        Dim vIni = CLng(c("nNFIni")), vFim = CLng(c("nNFFin"))
        Dim vFaixa = c("CNPJ") & "|" & c("mod") & "|" & CInt(c("serie"))
        Dim vId = "ID" & c("cUF") & c("ano") & c("CNPJ") & c("mod") & c("serie").PadLeft(3, "0"c) & c("nNFIni").PadLeft(9, "0"c) & c("nNFFin").PadLeft(9, "0"c)
        Dim vCStat As String = "102", vMotivo As String = "Inutilização de número homologado"
        Dim vCertificado As X509Certificate2 = Nothing
        If Not ConfereAssinatura(inutNFe, vInf.Attribute("Id").Value, vCertificado, "") Then
            vCStat = "297" : vMotivo = "Rejeição: Assinatura difere do calculado"
        ElseIf Not CNPJDoCertificado(vCertificado).StartsWith(Left(c("CNPJ"), 8)) Then
            vCStat = "213" : vMotivo = "Rejeição: CNPJ-Base do Emitente difere do CNPJ-Base do Certificado Digital"
        ElseIf vInf.Attribute("Id").Value <> vId Then
            vCStat = "225" : vMotivo = "Rejeição: Id do pedido de inutilização difere da concatenação dos campos"
        ElseIf vIni > vFim Then
            vCStat = "224" : vMotivo = "Rejeição: A faixa inicial é maior que a faixa final"
        Else
            For vN = vIni To vFim
                If fNumeros.ContainsKey(vFaixa & "|" & vN) Then
                    vCStat = If(fNumeros(vFaixa & "|" & vN) = "", "256", "241")
                    vMotivo = If(vCStat = "256", "Rejeição: Uma NF-e da faixa já está inutilizada na Base de dados da SEFAZ", "Rejeição: Um número da faixa já foi utilizado")
                    Exit For
                End If
            Next
        End If
        Dim vRet As New XElement(NS + "infInut", New XElement(NS + "tpAmb", c("tpAmb")), New XElement(NS + "verAplic", VerAplic),
            New XElement(NS + "cStat", vCStat), New XElement(NS + "xMotivo", vMotivo), New XElement(NS + "cUF", c("cUF")))
        If vCStat = "102" Then
            fSequencia += 1
            Dim vProtocolo = "1" & c("cUF") & Now.ToString("yy") & fSequencia.ToString("0000000000")
            For vN = vIni To vFim
                fNumeros(vFaixa & "|" & vN) = ""
            Next
            File.AppendAllText(fArquivo, String.Join(";", "I", vFaixa, vIni, vFim, vProtocolo) & vbLf)
            vRet.Add(New XElement(NS + "ano", c("ano")), New XElement(NS + "CNPJ", c("CNPJ")), New XElement(NS + "mod", c("mod")), New XElement(NS + "serie", c("serie")),
                     New XElement(NS + "nNFIni", c("nNFIni")), New XElement(NS + "nNFFin", c("nNFFin")), New XElement(NS + "dhRecbto", Agora()), New XElement(NS + "nProt", vProtocolo))
        End If
        Console.WriteLine(Agora() & " Inutilização " & vFaixa & " " & vIni & "-" & vFim & ": " & vCStat & " " & vMotivo)
        Return New XElement(NS + "retInutNFe", New XAttribute("versao", "4.00"), vRet)
    End Function

    Private Function Retorno(ByVal nome As String, ByVal versao As String, ByVal tpAmb As String, ByVal cStat As String, ByVal xMotivo As String) As XElement
        Return New XElement(NS + nome, New XAttribute("versao", versao), New XElement(NS + "tpAmb", tpAmb),
                            New XElement(NS + "verAplic", VerAplic), New XElement(NS + "cStat", cStat), New XElement(NS + "xMotivo", xMotivo))
    End Function

    ''' <summary>
    ''' Confere a assinatura enveloped do elemento (NFe ou evento) com o certificado do seu KeyInfo e a referência
    ''' ao Id assinado; devolve o certificado e o DigestValue.
    ''' </summary>
    Private Function ConfereAssinatura(ByVal elemento As XElement, ByVal id As String, ByRef certificado As X509Certificate2, ByRef digVal As String) As Boolean
        Dim vDoc As New XmlDocument With {.PreserveWhitespace = True}
        vDoc.LoadXml(elemento.ToString(SaveOptions.DisableFormatting))
        Dim vAssinaturas = vDoc.GetElementsByTagName("Signature", DSIG)
        If vAssinaturas.Count <> 1 Then Return False
        Try
            Dim vSigned As New SignedXml(vDoc)
            vSigned.LoadXml(CType(vAssinaturas(0), XmlElement))
            Dim vReferencia = CType(vSigned.SignedInfo.References(0), Reference)
            If vReferencia.Uri <> "#" & id Then Return False
            certificado = vSigned.KeyInfo.OfType(Of KeyInfoX509Data)().First().Certificates(0)
            digVal = Convert.ToBase64String(vReferencia.DigestValue)
            ' The True argument makes CheckSignature verify only the signature against the
            ' certificate embedded in KeyInfo. An expired, self-signed or non-ICP-Brasil
            ' certificate therefore passes here, whereas the real SEFAZ also validates the
            ' certificate's chain and validity period.
            Return vSigned.CheckSignature(certificado, True)
        Catch ex As Exception
            Console.WriteLine("Assinatura: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>O CNPJ do e-CNPJ: o que segue ":" no nome comum do titular (padrão ICP-Brasil).</summary>
    Private Function CNPJDoCertificado(ByVal certificado As X509Certificate2) As String
        Dim vNome = certificado.GetNameInfo(X509NameType.SimpleName, False)
        Return Mid(vNome, InStrRev(vNome, ":") + 1)
    End Function

    ''' <summary>cUF, AAMM de dhEmi, CNPJ, mod, série, nNF, tpEmis, cNF e cDV, como a chave deve ser composta.</summary>
    Private Function ChaveComposta(ByVal ide As XElement, ByVal cnpj As String) As String
        Dim vEmissao = ide.Element(NS + "dhEmi").Value
        Return ide.Element(NS + "cUF").Value & Mid(vEmissao, 3, 2) & Mid(vEmissao, 6, 2) & cnpj & ide.Element(NS + "mod").Value &
               ide.Element(NS + "serie").Value.PadLeft(3, "0"c) & ide.Element(NS + "nNF").Value.PadLeft(9, "0"c) &
               ide.Element(NS + "tpEmis").Value & ide.Element(NS + "cNF").Value & ide.Element(NS + "cDV").Value
    End Function

    ''' <summary>Módulo 11 com pesos 2 a 9 da direita para a esquerda; resto 0 ou 1 dá 0.</summary>
    Private Function DigitoChave(ByVal chave43 As String) As Integer
        Dim vSoma = 0, vPeso = 2
        For i = chave43.Length - 1 To 0 Step -1
            vSoma += (AscW(chave43(i)) - 48) * vPeso
            vPeso = If(vPeso = 9, 2, vPeso + 1)
        Next
        Dim vResto = vSoma Mod 11
        Return If(vResto < 2, 0, 11 - vResto)
    End Function

    Private Function Valor(ByVal grupo As XElement, ByVal campo As String) As Decimal
        Dim vCampo = grupo.Element(NS + campo)
        Return If(vCampo Is Nothing, 0D, Decimal.Parse(vCampo.Value, CultureInfo.InvariantCulture))
    End Function

    Private Function Agora() As String
        Return Now.ToString("yyyy-MM-ddTHH:mm:sszzz", CultureInfo.InvariantCulture)
    End Function

End Class
