Imports System.Data.SQLite
Imports System.Globalization
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

''' <summary>
''' How an NFC-e is printed (PDVTerminal.TipoImpressaoNFCe, PDV.glNFCeTipoImpressao). The numbers
''' are the ones stored in PDVTerminal on the back office.
''' </summary>
Public Enum TipoImpressao
    ''' <summary>
    ''' The numbers are the stored values, so renumbering a member changes what rows already saved
    ''' in PDVTerminal mean.
    ''' </summary>
    Texto = 0
    Binario = 1
    Deperguntar = 2
    DANFEPDF = 3
End Enum

''' <summary>
''' Generates, transmits and cancels the NFC-e of a sale: the XML (model 65, layout 4.00) from the
''' sale's rows in CUPOM and the branch in the local bases, signed with the branch's A1
''' certificate and sent through the SEFAZ service references. The result goes to MovimentoNFE
''' (Status 3 authorised, 4 denied, 2 rejected; 8/0 with the offline marker when SEFAZ did not
''' answer) and to the NFE XML columns.
''' </summary>
Public Class NFCeGera

    ''' <summary>
    ''' Every element this class builds goes in this namespace. Campo looks elements up only in this
    ''' namespace, so a SEFAZ answer in any other namespace is never found.
    ''' </summary>
    Private Const NS As String = "http://www.portalfiscal.inf.br/nfe"
    ''' <summary>The offline marker that MontaImpressaoCupom and FecharCupom look for from character 22 of MensagemErro.</summary>
    Public Const SemInternet As String = "**S E M   I N T E R N E T   O U   S E F A Z**  ATIVAR CONTIGÊNCIA."
    ''' <summary>
    ''' The invariant culture keeps decimals with a "." and date parts in a fixed form, whatever the
    ''' machine's regional settings are.
    ''' </summary>
    Private Shared ReadOnly fInvariante As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>
    ''' Builds and signs the note (keeping the XML already stored unless it was rejected) and,
    ''' outside contingency, sends it with indSinc 1 and stores SEFAZ's answer. While the terminal is
    ''' in contingency (byContingencia) it is only built and signed: a tpEmis 9 note stays Status 0
    ''' until it is sent, as signed, once the terminal is out of contingency.
    ''' </summary>
    Public Sub ProcessarNFEModoSincrono(ByVal byControle As String, ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite, ByVal byContingencia As Boolean)
        ' Rows(0) throws when no MovimentoNFE row has this Controle. The LEFT JOIN gives a DBNull
        ' Xml when no NFE row exists yet, and ValNull below turns that into an empty string.
        Dim vpNota = Ler(byDbCupom, "SELECT MovimentoNFE.*, NFE.Xml FROM MovimentoNFE LEFT JOIN NFE ON NFE.Controle = MovimentoNFE.Controle WHERE MovimentoNFE.Controle = @p0", byControle).Rows(0)
        Dim vpFilial = Ler(byDbGeral, "SELECT * FROM Filial WHERE Codigo = @p0", vpNota("FilialNFE")).Rows(0)
        Dim vpCertificado As X509Certificate2
        Try
            ' If the certificate cannot be obtained, the note is marked rejected with the
            ' exception's message, and nothing is built or sent.
            vpCertificado = New NFCe().ObterCertificado(vpFilial("CertificadoBase64"), vpFilial("CertificadoSenha"))
        Catch ex As Exception
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = 2, MensagemErro = @p1 WHERE Controle = @p0", byControle, ex.Message)
            Return
        End Try

        ' The stored signed XML is reused so that a retry sends the same key and signature. A note
        ' with Status 2 is rebuilt instead, and gets a new emission time from MontarXml.
        Dim vpXml As String = PDV.glCommander.ValNull(vpNota("Xml"), "")
        If vpXml = "" Or vpNota("Status") = 2 Then
            vpXml = MontarXml(byControle, vpNota, vpFilial, vpCertificado, byDbCupom)
        End If
        ' In contingency MontarXml has already stored the signed note, so nothing more happens
        ' until a later call is made without contingency.
        If byContingencia Then Return

        Dim vpDoc As New XmlDocument With {.PreserveWhitespace = True}
        ' The stored NFe is pasted into the batch as raw text, with the note number as idLote.
        ' PreserveWhitespace keeps the signed part exactly as it was digested.
        vpDoc.LoadXml("<enviNFe xmlns=""" & NS & """ versao=""4.00""><idLote>" & vpNota("NotaNFE") & "</idLote><indSinc>1</indSinc>" & vpXml & "</enviNFe>")
        Dim vpRetorno As XmlElement
        Try
            Using vpServico As New MGNFCeAutorizacao4.NFeAutorizacao4 With {.Timeout = 30000}
                vpServico.ClientCertificates.Add(vpCertificado)
                ' Conteudo strips the nfeResultMsg wrapper, if present, so vpRetorno is the
                ' retEnviNFe itself.
                vpRetorno = Conteudo(vpServico.nfeAutorizacaoLote(vpDoc.DocumentElement))
            End Using
        Catch ex As Exception When TypeOf ex Is Net.WebException Or TypeOf ex Is InvalidOperationException
            ' No answer: the note stays pending and is printed in contingency (NFCe.FecharCupom).
            PDV.glCommander.GravarLog("NFCeGera: " & ex.Message, True, "", "")
            ' Status is left unchanged. The timestamp "dd/MM/yyyy HH:mm:ss" is 19 characters and "
            ' -" adds 2, so SemInternet starts at character 22, where the printing code looks for
            ' it.
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET MensagemErro = @p1 WHERE Controle = @p0", byControle, Format(Now, "dd/MM/yyyy HH:mm:ss") & " -" & SemInternet)
            Return
        End Try

        ' The raw answer is stored before it is inspected, so it is kept even when the note ends
        ' up rejected.
        Gravar(byDbCupom, "UPDATE NFE SET retEnviNFE = @p1 WHERE Controle = @p0", byControle, vpRetorno.OuterXml)
        Dim vpProtocolo = Campo(vpRetorno, "protNFe")
        ' Campo returns the first cStat in document order, which is the batch's own cStat and not
        ' the one inside protNFe. Anything other than 104, or a missing protNFe, records the
        ' batch's reason as a rejection.
        If Campo(vpRetorno, "cStat").InnerText <> "104" Or vpProtocolo Is Nothing Then
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = 2, MensagemErro = @p1 WHERE Controle = @p0", byControle, Motivo(vpRetorno))
        ElseIf Campo(vpProtocolo, "cStat").InnerText = "204" Then
            ' Already authorised (an earlier answer was lost): SEFAZ's record of the key decides.
            Consultar(byControle, Campo(vpProtocolo, "chNFe").InnerText, vpNota("Ambiente").ToString, vpCertificado, byDbCupom)
        Else
            ' "retConsReciNFe" names the NFE column that receives the answer. GravarProtocolo
            ' concatenates it into its UPDATE.
            GravarProtocolo(byControle, vpRetorno, vpProtocolo, "retConsReciNFe", byDbCupom)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the note with byStatus as its status. A note this terminal had authorised
    ''' (Status 3 with a protocol) is cancelled at SEFAZ with the event 110111 first; the event's
    ''' answer goes to NFE.retCancNFe and, when registered (135/155), StatusCancelar becomes 3.
    ''' Any other note is cancelled locally (StatusCancelar 3).
    ''' </summary>
    Public Sub CancelarNFCe(ByVal byControle As String, ByVal byStatus As Integer, ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite)
        ' Rows(0) throws when the Controle has no MovimentoNFE row.
        Dim vpNota = Ler(byDbCupom, "SELECT * FROM MovimentoNFE WHERE Controle = @p0", byControle).Rows(0)
        Dim vpProtocolo As Double = PDV.glCommander.ValNull(vpNota("Protocolo"), "**")
        ' The event is sent only when all three conditions hold. Any other note skips straight to
        ' the local cancellation below.
        If vpNota("Status") = 3 And vpProtocolo > 0 And vpNota("ModeloNFE") = 65 Then
            Dim vpFilial = Ler(byDbGeral, "SELECT * FROM Filial WHERE Codigo = @p0", vpNota("FilialNFE")).Rows(0)
            ' No Try here: a certificate failure or a network failure propagates to the caller,
            ' and the row stays unchanged.
            Dim vpCertificado = New NFCe().ObterCertificado(vpFilial("CertificadoBase64"), vpFilial("CertificadoSenha"))
            Dim vpChave As String = vpNota("Chave")
            ' The Id is "ID", the 6-digit event type, the 44-digit key and the 2-digit sequence
            ' "01": 54 characters. It matches nSeqEvento 1, which is always sent as 1.
            Dim vpId = "ID110111" & vpChave & "01"
            Dim vpDoc As New XmlDocument With {.PreserveWhitespace = True}
            ' cOrgao is the key's first 2 digits, and CNPJ is characters 7 to 20. MontarXml builds
            ' the key as UF(2) + yyMM(4) + CNPJ(14), which puts them there. nProt is formatted "0"
            ' so the Double is written without decimals or an exponent.
            vpDoc.LoadXml("<envEvento xmlns=""" & NS & """ versao=""1.00""><idLote>" & vpNota("NotaNFE") & "</idLote><evento versao=""1.00""><infEvento Id=""" & vpId & """>" &
                          "<cOrgao>" & Left(vpChave, 2) & "</cOrgao><tpAmb>" & vpNota("Ambiente") & "</tpAmb><CNPJ>" & Mid(vpChave, 7, 14) & "</CNPJ><chNFe>" & vpChave & "</chNFe>" &
                          "<dhEvento>" & DataHora(Now) & "</dhEvento><tpEvento>110111</tpEvento><nSeqEvento>1</nSeqEvento><verEvento>1.00</verEvento>" &
                          "<detEvento versao=""1.00""><descEvento>Cancelamento</descEvento><nProt>" & vpProtocolo.ToString("0", fInvariante) & "</nProt>" &
                          "<xJust>" & SecurityElement.Escape(PDV.glCommander.ValNull(vpNota("MotivoCancelar"), "CANCELAMENTO DA VENDA NO CAIXA")) & "</xJust></detEvento></infEvento></evento></envEvento>")
            ' idLote comes first in envEvento, so LastChild is evento. The Signature is appended
            ' inside evento, after infEvento.
            Dim vpEvento = CType(vpDoc.DocumentElement.LastChild, XmlElement)
            Assinar(vpDoc, vpEvento, vpId, vpCertificado)
            Dim vpRetorno As XmlElement
            Using vpServico As New MGNFCeRecepcaoEvento4.NFeRecepcaoEvento4 With {.Timeout = 30000}
                vpServico.ClientCertificates.Add(vpCertificado)
                ' The event service takes and returns nfeDadosMsg wrappers. Only the first node of
                ' the answer's Any is read.
                vpRetorno = Conteudo(vpServico.nfeRecepcaoEvento(New MGNFCeRecepcaoEvento4.nfeDadosMsg With {.Any = {vpDoc.DocumentElement}}).Any(0))
            End Using
            ' The signed request and the answer are both kept before the result is checked.
            Gravar(byDbCupom, "UPDATE NFE SET cancNFe = @p1, retCancNFe = @p2 WHERE Controle = @p0", byControle, vpDoc.OuterXml, vpRetorno.OuterXml)
            Dim vpInfEvento = Campo(vpRetorno, "infEvento")
            ' When the event is not registered, only StatusCancelar (2) and the reason change.
            ' Status, the points and CresceVendas are left as they were, because the method
            ' returns here. The reason comes from infEvento when present, otherwise from the batch
            ' answer.
            If vpInfEvento Is Nothing OrElse (Campo(vpInfEvento, "cStat").InnerText <> "135" And Campo(vpInfEvento, "cStat").InnerText <> "155") Then
                Gravar(byDbCupom, "UPDATE MovimentoNFE SET StatusCancelar = 2, MensagemErro = @p1 WHERE Controle = @p0", byControle, Motivo(If(vpInfEvento, vpRetorno)))
                Return
            End If
            ' dhRegEvento is converted to local time in the stored date form.
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET ProtocoloCancelar = @p1, DataReciboCancelar = @p2 WHERE Controle = @p0", byControle,
                   CDbl(Campo(vpInfEvento, "nProt").InnerText), DataSQL(Campo(vpInfEvento, "dhRegEvento").InnerText))
        End If
        ' This point is reached after a registered event and also directly for any note that was
        ' not sent to SEFAZ. StatusSincronizacao is reset to 0 here, as GravarProtocolo does.
        Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = @p1, StatusCancelar = 3, DataHoraCancelar = @p2, StatusSincronizacao = 0 WHERE Controle = @p0", byControle, byStatus, Format(Now, "yyyy/MM/dd HH:mm:ss.fff"))
        ' The sale's loyalty points and its purchase at the club (CresceVendas) are undone with it.
        PDV.PontosFidelizacao(byControle, "E")
        ' CresceVendas is called only when the terminal has it enabled.
        If PDV.glCresceVendasHabilitado Then Call New CresceVendas().Processa(CresceVendas.Tipo.Cancelamento, byControle)
    End Sub

    ''' <summary>
    ''' Voids the numbers byInicial to byFinal of the series at SEFAZ (inutNFe signed with the
    ''' branch's certificate). When homologated (102) each number's MovimentoNFE row (a new one
    ''' for a number never used) becomes Status 7, StatusCancelar 7 with the protocol, and
    ''' NFE.XMLDistribuicaoInutilizacao holds the request with the answer. Returns cStat - xMotivo.
    ''' </summary>
    Public Function InutilizarNFCe(ByVal bySerie As Integer, ByVal byInicial As Long, ByVal byFinal As Long, ByVal byJustificativa As String, ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite) As String
        ' The branch comes from the terminal's configuration, not from a note, because voided
        ' numbers may never have had a note.
        Dim vpFilial = Ler(byDbGeral, "SELECT * FROM Filial WHERE Codigo = @p0", PDV.glTblPDVTerminal("Filial")).Rows(0)
        Dim vpCertificado = New NFCe().ObterCertificado(vpFilial("CertificadoBase64"), vpFilial("CertificadoSenha"))
        Dim vpCNPJ = PDV.glCommander.SoNumeros(vpFilial("Documento"), "")
        ' The first two digits of the city code serve as cUF, here and in the Id.
        Dim vpUF = Left(vpFilial("CodigoCidade").ToString, 2)
        Dim vpAno = Today.ToString("yy")
        ' The Id has 43 characters: "ID" + UF(2) + yy(2) + CNPJ(14) + "65" + series(3) + first
        ' number(9) + last number(9). For example, series 1 from 5 to 7 ends in
        ' "001000000005000000007".
        Dim vpId = "ID" & vpUF & vpAno & vpCNPJ & "65" & Format(bySerie, "000") & Format(byInicial, "000000000") & Format(byFinal, "000000000")
        Dim vpDoc As New XmlDocument With {.PreserveWhitespace = True}
        ' Tag trims and escapes each value, so the justification can hold characters such as &.
        vpDoc.LoadXml("<inutNFe xmlns=""" & NS & """ versao=""4.00""><infInut Id=""" & vpId & """>" & Tag("tpAmb", PDV.glTblPDVTerminal("NFCeAmbiente")) & Tag("xServ", "INUTILIZAR") &
                      Tag("cUF", vpUF) & Tag("ano", vpAno) & Tag("CNPJ", vpCNPJ) & Tag("mod", "65") & Tag("serie", bySerie) & Tag("nNFIni", byInicial) & Tag("nNFFin", byFinal) &
                      Tag("xJust", byJustificativa) & "</infInut></inutNFe>")
        ' The signature goes at the end of inutNFe, after infInut, which it references by Id.
        Assinar(vpDoc, vpDoc.DocumentElement, vpId, vpCertificado)
        Dim vpRetorno As XmlElement
        Using vpServico As New MGNFCeInutilizacao4.NFeInutilizacao4 With {.Timeout = 30000}
            vpServico.ClientCertificates.Add(vpCertificado)
            ' No Try: a network error propagates, and nothing is written locally.
            vpRetorno = Conteudo(vpServico.nfeInutilizacaoNF(vpDoc.DocumentElement))
        End Using
        ' A refused request writes nothing, and its "cStat - xMotivo" is returned.
        If Campo(vpRetorno, "cStat").InnerText <> "102" Then Return Motivo(vpRetorno)

        ' The same distribution document, with the request followed by the answer, is stored for
        ' every number in the range.
        Dim vpDistribuicao = "<procInutNFe xmlns=""" & NS & """ versao=""4.00"">" & vpDoc.DocumentElement.OuterXml & vpRetorno.OuterXml & "</procInutNFe>"
        Dim vpAgora = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")
        ' The range is inclusive. When byInicial is greater than byFinal, no row is touched, even
        ' though SEFAZ has answered 102.
        For vpNumero = byInicial To byFinal
            ' Matching is by series, number and this terminal only. When several rows match, the
            ' first one is used.
            Dim vpNotas = Ler(byDbCupom, "SELECT Controle FROM MovimentoNFE WHERE ModeloNFE = 65 AND SerieNFE = @p0 AND NotaNFE = @p1 AND Terminal = @p2", bySerie, vpNumero, PDV.glCodigoTerminal)
            ' A number never used gets a new GUID, which the INSERT uses as both Controle and
            ' ControleOriginal.
            Dim vpControle = If(vpNotas.Rows.Count > 0, vpNotas.Rows(0)("Controle").ToString, Guid.NewGuid.ToString)
            If vpNotas.Rows.Count = 0 Then
                Gravar(byDbCupom, "INSERT INTO MovimentoNFE (Controle, ControleOriginal, NotaNFE, FilialNFE, SerieNFE, DataNFE, finNFE, tpEmis, Ambiente, Terminal, Versao, ModeloNFe, StatusCancelar, DataAlt, OperadorAlt)" &
                       " VALUES (@p0, @p0, @p1, @p2, @p3, @p4, 1, 1, @p5, @p6, @p7, 65, 0, @p4, @p8)", vpControle, vpNumero, vpFilial("Codigo"), bySerie, vpAgora,
                       PDV.glTblPDVTerminal("NFCeAmbiente"), PDV.glCodigoTerminal, PDV.glTblPDVTerminal("NFCeVersao"), PDV.glCodigoOperador)
            End If
            ' Every number in the range gets the same protocol, receipt time and message.
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = 7, StatusCancelar = 7, ProtocoloInutilizar = @p1, DataReciboInutilizar = @p2, MensagemErro = @p3 WHERE Controle = @p0",
                   vpControle, CDbl(Campo(vpRetorno, "nProt").InnerText), DataSQL(Campo(vpRetorno, "dhRecbto").InnerText), Motivo(vpRetorno))
            ' INSERT OR IGNORE creates the NFE row only when it is missing, so the UPDATE below
            ' always has a row to write.
            Gravar(byDbCupom, "INSERT OR IGNORE INTO NFE (Controle, DataAlt, OperadorAlt) VALUES (@p0, @p1, @p2)", vpControle, vpAgora, PDV.glCodigoOperador)
            Gravar(byDbCupom, "UPDATE NFE SET XMLDistribuicaoInutilizacao = @p1 WHERE Controle = @p0", vpControle, vpDistribuicao)
        Next
        Return Motivo(vpRetorno)
    End Function

    ''' <summary>
    ''' Asks SEFAZ's status service (consStatServ) and writes the answer with the certificate's
    ''' validity to a new NFeStatusServico row (Status 3 answered, 2 not: Mensagem says why);
    ''' returns that row's Controle.
    ''' </summary>
    Public Function StatusServico(ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite) As String
        Dim vpFilial = Ler(byDbGeral, "SELECT * FROM Filial WHERE Codigo = @p0", PDV.glTblPDVTerminal("Filial")).Rows(0)
        ' A certificate failure propagates before any NFeStatusServico row is written.
        Dim vpCertificado = New NFCe().ObterCertificado(vpFilial("CertificadoBase64"), vpFilial("CertificadoSenha"))
        Dim vpUF = Left(vpFilial("CodigoCidade").ToString, 2)
        Dim vpTpAmb = PDV.glTblPDVTerminal("NFCeAmbiente").ToString
        ' Each call makes a new row, so earlier checks are kept as history.
        Dim vpControle = Guid.NewGuid.ToString
        Dim vpAgora = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")
        ' The row starts as Status 2. If the call fails, it stays at 2, and Mensagem then explains
        ' why.
        Gravar(byDbCupom, "INSERT INTO NFeStatusServico (Controle, Filial, Status, DataSolicitacao, Versao, tpAmb, cUF, CertificadoNotAfter, CertificadoSubject, CertificadoIssuer, DataAlt, OperadorAlt)" &
               " VALUES (@p0, @p1, 2, @p2, '4.00', @p3, @p4, @p5, @p6, @p7, @p2, @p8)", vpControle, vpFilial("Codigo"), vpAgora, vpTpAmb, vpUF,
               vpCertificado.NotAfter.ToString("yyyy/MM/dd HH:mm:ss.fff", fInvariante), vpCertificado.Subject, vpCertificado.Issuer, PDV.glCodigoOperador)
        ' This message is not signed, so whitespace does not need to be preserved.
        Dim vpDoc As New XmlDocument
        vpDoc.LoadXml("<consStatServ xmlns=""" & NS & """ versao=""4.00"">" & Tag("tpAmb", vpTpAmb) & Tag("cUF", vpUF) & Tag("xServ", "STATUS") & "</consStatServ>")
        Dim vpRetorno As XmlElement
        Try
            Using vpServico As New MGNFCeStatusServico4.NFeStatusServico4 With {.Timeout = 30000}
                vpServico.ClientCertificates.Add(vpCertificado)
                vpRetorno = Conteudo(vpServico.nfeStatusServicoNF(New MGNFCeStatusServico4.nfeDadosMsg With {.Any = {vpDoc.DocumentElement}}).Any(0))
            End Using
        Catch ex As Exception When TypeOf ex Is Net.WebException Or TypeOf ex Is InvalidOperationException
            ' Only WebException and InvalidOperationException are recorded. Any other exception
            ' propagates, leaving the row at Status 2 with no Mensagem.
            Gravar(byDbCupom, "UPDATE NFeStatusServico SET Mensagem = @p1, dhRetorno = @p2 WHERE Controle = @p0", vpControle, ex.Message, DataHora(Now))
            Return vpControle
        End Try
        ' Mensagem holds the whole answer. dhRecbto and tMed may be absent and then become "" and
        ' 0. A missing verAplic, cStat or xMotivo makes InnerText throw.
        Gravar(byDbCupom, "UPDATE NFeStatusServico SET Status = 3, Mensagem = @p1, verAplic = @p2, cStat = @p3, xMotivo = @p4, dhRecbto = @p5, tMed = @p6, dhRetorno = @p7 WHERE Controle = @p0",
               vpControle, vpRetorno.OuterXml, Campo(vpRetorno, "verAplic").InnerText, CInt(Campo(vpRetorno, "cStat").InnerText), Campo(vpRetorno, "xMotivo").InnerText,
               If(Campo(vpRetorno, "dhRecbto")?.InnerText, ""), Val(If(Campo(vpRetorno, "tMed")?.InnerText, "0")), DataHora(Now))
        Return vpControle
    End Function

    ''' <summary>Looks the key up at SEFAZ (consSitNFe) and stores its protocol when authorised.</summary>
    Private Sub Consultar(ByVal byControle As String, ByVal byChave As String, ByVal byTpAmb As String, ByVal byCertificado As X509Certificate2, ByVal byDbCupom As ConnectionSQLite)
        Dim vpDoc As New XmlDocument
        ' The key lookup is unsigned. tpAmb is the note's own Ambiente, so it asks the same
        ' environment the note went to.
        vpDoc.LoadXml("<consSitNFe xmlns=""" & NS & """ versao=""4.00""><tpAmb>" & byTpAmb & "</tpAmb><xServ>CONSULTAR</xServ><chNFe>" & byChave & "</chNFe></consSitNFe>")
        Dim vpRetorno As XmlElement
        Using vpServico As New MGNFCeConsultaProtocolo4.NFeConsultaProtocolo4 With {.Timeout = 30000}
            vpServico.ClientCertificates.Add(byCertificado)
            ' No Try: a failed lookup propagates out of ProcessarNFEModoSincrono after retEnviNFE
            ' has already been stored.
            vpRetorno = Conteudo(vpServico.nfeConsultaNF(vpDoc.DocumentElement))
        End Using
        Dim vpProtocolo = Campo(vpRetorno, "protNFe")
        ' With no protNFe, the answer's own reason is recorded as a rejection.
        If vpProtocolo Is Nothing Then
            Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = 2, MensagemErro = @p1 WHERE Controle = @p0", byControle, Motivo(vpRetorno))
        Else
            ' This answer goes to the retConsSitNFe column, not the column used for the batch
            ' answer.
            GravarProtocolo(byControle, vpRetorno, vpProtocolo, "retConsSitNFe", byDbCupom)
        End If
    End Sub

    ''' <summary>
    ''' Stores an answer's protNFe: 100 authorised → Status 3, 110/301/302 denied → Status 4, any
    ''' other → Status 2 with the reason. The answer goes to the NFE column the DANFE reads.
    ''' </summary>
    Private Sub GravarProtocolo(ByVal byControle As String, ByVal byRetorno As XmlElement, ByVal byProtocolo As XmlElement, ByVal byColuna As String, ByVal byDbCupom As ConnectionSQLite)
        Dim vpInfProt = Campo(byProtocolo, "infProt")
        Dim vpStatus As Integer
        ' The decision is made on the protocol's own cStat inside infProt, not on the outer
        ' answer's cStat.
        Select Case Campo(vpInfProt, "cStat").InnerText
            Case "100" : vpStatus = 3
            Case "110", "301", "302" : vpStatus = 4
            Case Else
                ' Rejected protocols leave the NFE columns untouched. Only MovimentoNFE records
                ' the reason.
                Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = 2, MensagemErro = @p1 WHERE Controle = @p0", byControle, Motivo(vpInfProt))
                Return
        End Select
        ' XMLDistribuicao is built inside SQLite as nfeProc + the stored Xml + protNFe. If Xml is
        ' NULL, SQLite's || yields NULL. byColuna is concatenated into the SQL text, so it must be
        ' a column name.
        Gravar(byDbCupom, "UPDATE NFE SET " & byColuna & " = @p1, XMLDistribuicao = '<nfeProc xmlns=""" & NS & """ versao=""4.00"">' || Xml || @p2 || '</nfeProc>' WHERE Controle = @p0",
               byControle, byRetorno.OuterXml, byProtocolo.OuterXml)
        ' MensagemErro gets "cStat - xMotivo" even on success. dhRecbto is stored in local time
        ' through DataSQL.
        Gravar(byDbCupom, "UPDATE MovimentoNFE SET Status = @p1, Protocolo = @p2, DataProtocolo = @p3, MensagemErro = @p4, StatusSincronizacao = 0 WHERE Controle = @p0", byControle, vpStatus,
               CDbl(Campo(vpInfProt, "nProt").InnerText), DataSQL(Campo(vpInfProt, "dhRecbto").InnerText), Campo(vpInfProt, "cStat").InnerText & " - " & Campo(vpInfProt, "xMotivo").InnerText)
    End Sub

    ''' <summary>
    ''' The signed NFe of the sale with its QR code (infNFeSupl), stored in NFE.Xml; the key, its
    ''' numeric code and check digit and the QR code link go to MovimentoNFE.
    ''' </summary>
    Private Function MontarXml(ByVal byControle As String, ByVal byNota As DataRow, ByVal byFilial As DataRow, ByVal byCertificado As X509Certificate2, ByVal byDbCupom As ConnectionSQLite) As String
        ' Rows(0) requires the sale's Movimento row.
        Dim vpMovimento = Ler(byDbCupom, "SELECT * FROM Movimento WHERE Controle = @p0", byControle).Rows(0)
        ' Items come in Item order, and Item becomes nItem. Produto is read from the base attached
        ' as PDV on the same connection. Because of the LEFT JOIN, an unknown product gives null
        ' tax columns. Null percentages count as 0 in PercTributos.
        Dim vpItens = Ler(byDbCupom, "SELECT MovimentoItem.*, Produto.OrigemICMS, Produto.ClassificacaoPIS, Produto.ClassificacaoCOFINS, Produto.PIS AS ProdutoPIS, Produto.COFINS AS ProdutoCOFINS," &
                          " IFNULL(Produto.NacionalFederal, 0) + IFNULL(Produto.Estadual, 0) + IFNULL(Produto.Municipal, 0) AS PercTributos" &
                          " FROM MovimentoItem LEFT JOIN PDV.Produto AS Produto ON Produto.Codigo = MovimentoItem.Produto WHERE MovimentoItem.ItemControle = @p0 ORDER BY MovimentoItem.Item", byControle)
        ' The INNER JOIN leaves out any payment whose condition is missing from CondicoesPgto.
        Dim vpPagamentos = Ler(byDbCupom, "SELECT CondicoesPgto.IndiceNFe, MovimentoCondicaoPgto.Valor, MovimentoCondicaoPgto.Troco FROM MovimentoCondicaoPgto" &
                               " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON CondicoesPgto.Codigo = MovimentoCondicaoPgto.CondicaoPgto WHERE MovimentoCondicaoPgto.ItemControle = @p0", byControle)
        Dim vpTpEmis As Integer = byNota("tpEmis")
        Dim vpTpAmb As String = byNota("Ambiente").ToString
        ' The single Now feeds the key's yyMM, dhEmi, the QR code's day and HoraNFE, so all four
        ' agree.
        Dim vpEmissao = Now
        Dim vpCNPJ = PDV.glCommander.SoNumeros(byFilial("Documento"), "")
        Dim vpUF = Left(byFilial("CodigoCidade").ToString, 2)
        Dim vpNumero As Integer = PDV.glCommander.ValNull(byNota("Numero"), "**")
        ' A stored cNF is kept on rebuild. When it is 0 or equal to nNF, a new one is drawn from
        ' 10000000 to 99999998, which is always 8 digits.
        If vpNumero = 0 Or vpNumero = byNota("NotaNFE") Then vpNumero = New Random().Next(10000000, 99999999)
        ' Key of 43 digits: UF(2) + yyMM(4) + CNPJ(14) + model "65"(2) + series(3) + number(9) +
        ' tpEmis(1) + cNF(8). The check digit makes 44.
        Dim vpChave43 = vpUF & vpEmissao.ToString("yyMM") & vpCNPJ & "65" & Format(CInt(byNota("SerieNFE")), "000") & Format(byNota("NotaNFE"), "000000000") & vpTpEmis & Format(vpNumero, "00000000")
        Dim vpDigito = DigitoChave(vpChave43)
        Dim vpChave = vpChave43 & vpDigito

        Dim wXml As New Text.StringBuilder
        ' The Id "NFe" + key is what Assinar references, so the signature covers infNFe only.
        wXml.Append("<NFe xmlns=""" & NS & """><infNFe versao=""4.00"" Id=""NFe" & vpChave & """><ide>")
        wXml.Append(Tag("cUF", vpUF) & Tag("cNF", Format(vpNumero, "00000000")) & Tag("natOp", "VENDA") & Tag("mod", "65") & Tag("serie", CInt(byNota("SerieNFE"))) &
                 Tag("nNF", byNota("NotaNFE")) & Tag("dhEmi", DataHora(vpEmissao)) & Tag("tpNF", "1") & Tag("idDest", "1") & Tag("cMunFG", byFilial("CodigoCidade")) &
                 Tag("tpImp", "4") & Tag("tpEmis", vpTpEmis) & Tag("cDV", vpDigito) & Tag("tpAmb", vpTpAmb) & Tag("finNFe", "1") & Tag("indFinal", "1") &
                 Tag("indPres", "1") & Tag("procEmi", "0") & Tag("verProc", "CaldaRio " & My.Application.Info.Version.ToString))
        ' Contingency notes require dhCont and xJust on the MovimentoNFE row. CDate throws when
        ' dhCont is null.
        If vpTpEmis = 9 Then wXml.Append(Tag("dhCont", DataHora(CDate(byNota("dhCont")))) & Tag("xJust", byNota("xJust")))
        wXml.Append("</ide><emit>" & Tag("CNPJ", vpCNPJ) & Tag("xNome", byFilial("RazaoSocial")) & Tag("xFant", byFilial("Nome")) & "<enderEmit>" &
                 Tag("xLgr", byFilial("Endereco")) & Tag("nro", byFilial("NumeroEndereco")) & Tag("xBairro", byFilial("Bairro")) & Tag("cMun", byFilial("CodigoCidade")) &
                 Tag("xMun", byFilial("Cidade")) & Tag("UF", byFilial("UF")) & Tag("CEP", PDV.glCommander.SoNumeros(byFilial("CEP"), "")) & Tag("cPais", "1058") &
                 Tag("xPais", "BRASIL") & Tag("fone", PDV.glCommander.SoNumeros(byFilial("Fone"), "")) & "</enderEmit>" & Tag("IE", PDV.glCommander.SoNumeros(byFilial("IE"), "")) &
                 Tag("CRT", byFilial("CodigoRegimeTributario")) & "</emit>")
        Dim vpDocumento = PDV.glCommander.SoNumeros(PDV.glCommander.ValNull(vpMovimento("DocumentoECF"), ""), "")
        ' A 14-digit document is written as CNPJ and any other non-empty one as CPF. With no
        ' document, dest is omitted.
        If vpDocumento <> "" Then wXml.Append("<dest>" & Tag(If(vpDocumento.Length = 14, "CNPJ", "CPF"), vpDocumento) & Tag("indIEDest", "9") & "</dest>")

        ' Every regime other than 3 takes the CSOSN groups below.
        Dim vpSimples = byFilial("CodigoRegimeTributario") <> 3
        Dim wTotais As New Dictionary(Of String, Decimal)
        ' Each total starts at 0 and is added to item by item.
        For Each vpCampo In {"vBC", "vICMS", "vProd", "vDesc", "vPIS", "vCOFINS", "vOutro", "vTotTrib"} : wTotais(vpCampo) = 0 : Next
        For Each vpItem As DataRow In vpItens.Rows
            Dim vpQuantidade As Decimal = vpItem("Quantidade")
            ' TotalItem is net of the item's discount, so the gross vProd adds it back. Example:
            ' TotalItem 9.00, ValorDesconto 1.00, discount share 0.50 and surcharge share 0.20
            ' give vProd 10.00, vDesc 1.50, vOutro 0.20 and a net of 8.70.
            Dim vpProd = Math.Round(CDec(vpItem("TotalItem")) + CDec(vpItem("ValorDesconto")), 2)
            Dim vpDesc = Math.Round(CDec(vpItem("ValorDesconto")) + CDec(vpItem("ValorDescontoRateio")), 2)
            Dim vpOutro = Math.Round(CDec(vpItem("ValorAcrescimoRateio")), 2)
            Dim vpLiquido = vpProd - vpDesc + vpOutro
            ' Barcodes shorter than 8 characters, including empty ones, become "SEM GTIN".
            Dim vpBarra = If(Len(vpItem("BarraItem").ToString) >= 8, vpItem("BarraItem").ToString, "SEM GTIN")
            ' CFOP is the first 4 characters of NaturezaItem, or 5102 when it is empty. The unit
            ' value is vProd / quantity, so the quantity must not be 0: Decimal division by zero
            ' throws.
            wXml.Append("<det nItem=""" & vpItem("Item") & """><prod>" & Tag("cProd", vpItem("Produto")) & Tag("cEAN", vpBarra) & Tag("xProd", vpItem("Descricao")) &
                     Tag("NCM", vpItem("NCM")) & Tag("CFOP", If(vpItem("NaturezaItem").ToString = "", "5102", Left(vpItem("NaturezaItem"), 4))) & Tag("uCom", vpItem("UN")) &
                     Tag("qCom", Numero(vpQuantidade, "0.0000")) & Tag("vUnCom", Numero(vpProd / vpQuantidade, "0.00########")) & Tag("vProd", Numero(vpProd)) &
                     Tag("cEANTrib", vpBarra) & Tag("uTrib", vpItem("UN")) & Tag("qTrib", Numero(vpQuantidade, "0.0000")) & Tag("vUnTrib", Numero(vpProd / vpQuantidade, "0.00########")))
            ' vDesc and vOutro are written only when positive, but they are always added to the
            ' totals.
            If vpDesc > 0 Then wXml.Append(Tag("vDesc", Numero(vpDesc)))
            If vpOutro > 0 Then wXml.Append(Tag("vOutro", Numero(vpOutro)))
            ' The approximate tax is on the net value. For example, 8.70 × 31.45 / 100 = 2.736,
            ' which rounds to 2.74.
            Dim vpTributos = Math.Round(vpLiquido * CDec(PDV.glCommander.ValNull(vpItem("PercTributos"), "**")) / 100, 2)
            wXml.Append(Tag("indTot", "1") & "</prod><imposto>" & Tag("vTotTrib", Numero(vpTributos)) & "<ICMS>")
            Dim vpOrigem = PDV.glCommander.ValNull(vpItem("OrigemICMS"), "**")
            Dim vpCST As String = vpItem("TributacaoICMS").ToString
            If vpSimples Then
                ' Only CSOSN 500 and 900 get their own groups. Any other value goes in ICMSSN102,
                ' with the stored code written as CSOSN unchanged.
                Dim vpGrupo = If(vpCST = "500", "ICMSSN500", If(vpCST = "900", "ICMSSN900", "ICMSSN102"))
                wXml.Append("<" & vpGrupo & ">" & Tag("orig", vpOrigem) & Tag("CSOSN", vpCST) & "</" & vpGrupo & ">")
            Else
                ' Val and "00" pad the CST, so "0" becomes "00" and "20" stays "20".
                vpCST = Format(Val(vpCST), "00")
                If vpCST = "00" Or vpCST = "20" Then
                    ' AliqIcm is the full rate, AliqIcmRed the rate after the reduction of the base (CST 20).
                    Dim vpReducao = If(vpCST = "20" And CDec(vpItem("AliqIcm")) > 0, Math.Round(100 - CDec(vpItem("AliqIcmRed")) * 100 / CDec(vpItem("AliqIcm")), 4), 0D)
                    Dim vpBase = Math.Round(vpLiquido * (1 - vpReducao / 100), 2)
                    Dim vpICMS = Math.Round(vpBase * CDec(vpItem("AliqIcm")) / 100, 2)
                    wXml.Append("<ICMS" & vpCST & ">" & Tag("orig", vpOrigem) & Tag("CST", vpCST) & Tag("modBC", "3") &
                             If(vpCST = "20", Tag("pRedBC", Numero(vpReducao, "0.00##")), "") & Tag("vBC", Numero(vpBase)) &
                             Tag("pICMS", Numero(vpItem("AliqIcm"), "0.00##")) & Tag("vICMS", Numero(vpICMS)) & "</ICMS" & vpCST & ">")
                    ' Only CST 00 and 20 add to vBC and vICMS. Every other CST leaves them at
                    ' zero.
                    wTotais("vBC") += vpBase : wTotais("vICMS") += vpICMS
                Else
                    ' CST 40, 41 and 50 go to ICMS40, 60 to ICMS60, and any other CST to ICMS90,
                    ' each carrying only orig and CST.
                    Dim vpGrupo = If(vpCST = "40" Or vpCST = "41" Or vpCST = "50", "ICMS40", If(vpCST = "60", "ICMS60", "ICMS90"))
                    wXml.Append("<" & vpGrupo & ">" & Tag("orig", vpOrigem) & Tag("CST", vpCST) & "</" & vpGrupo & ">")
                End If
            End If
            wXml.Append("</ICMS>")
            ' PisCofins appends its group to wXml and returns the tax, which is 0 unless the CST
            ' is 01 or 02.
            wTotais("vPIS") += PisCofins(wXml, "PIS", vpItem("ClassificacaoPIS"), vpItem("ProdutoPIS"), vpLiquido)
            wTotais("vCOFINS") += PisCofins(wXml, "COFINS", vpItem("ClassificacaoCOFINS"), vpItem("ProdutoCOFINS"), vpLiquido)
            wXml.Append("</imposto></det>")
            wTotais("vProd") += vpProd : wTotais("vDesc") += vpDesc : wTotais("vOutro") += vpOutro : wTotais("vTotTrib") += vpTributos
        Next
        ' vNF is derived from the summed totals rather than read from the sale. The same value
        ' goes into the QR code.
        Dim vpTotal = wTotais("vProd") - wTotais("vDesc") + wTotais("vOutro")
        wXml.Append("<total><ICMSTot>" & Tag("vBC", Numero(wTotais("vBC"))) & Tag("vICMS", Numero(wTotais("vICMS"))))
        ' These fields are always written as 0.00.
        For Each vpCampo In {"vICMSDeson", "vFCP", "vBCST", "vST", "vFCPST", "vFCPSTRet"} : wXml.Append(Tag(vpCampo, "0.00")) : Next
        wXml.Append(Tag("vProd", Numero(wTotais("vProd"))) & Tag("vFrete", "0.00") & Tag("vSeg", "0.00") & Tag("vDesc", Numero(wTotais("vDesc"))) & Tag("vII", "0.00") &
                 Tag("vIPI", "0.00") & Tag("vIPIDevol", "0.00") & Tag("vPIS", Numero(wTotais("vPIS"))) & Tag("vCOFINS", Numero(wTotais("vCOFINS"))) & Tag("vOutro", Numero(wTotais("vOutro"))) &
                 Tag("vNF", Numero(vpTotal)) & Tag("vTotTrib", Numero(wTotais("vTotTrib"))) & "</ICMSTot></total><transp><modFrete>9</modFrete></transp><pag>")
        Dim vpTroco As Decimal = 0
        For Each vpPagamento As DataRow In vpPagamentos.Rows
            ' A null IndiceNFe becomes 99. The value is always written as two digits, so 3 becomes
            ' "03".
            Dim vpForma = Format(CInt(PDV.glCommander.ValNull(vpPagamento("IndiceNFe"), 99)), "00")
            wXml.Append("<detPag>" & Tag("tPag", vpForma) & Tag("vPag", Numero(vpPagamento("Valor"))))
            ' Forms 03, 04 and 17 get a card group.
            If vpForma = "03" Or vpForma = "04" Or vpForma = "17" Then wXml.Append("<card><tpIntegra>2</tpIntegra></card>")
            wXml.Append("</detPag>")
            ' Change is summed over all payments, and vTroco is written only when the sum is
            ' positive.
            vpTroco += CDec(PDV.glCommander.ValNull(vpPagamento("Troco"), "**"))
        Next
        If vpTroco > 0 Then wXml.Append(Tag("vTroco", Numero(vpTroco)))
        wXml.Append("</pag></infNFe></NFe>")

        Dim vpDoc As New XmlDocument With {.PreserveWhitespace = True}
        ' The string has no whitespace between elements, and PreserveWhitespace keeps it that way
        ' for the digest.
        vpDoc.LoadXml(wXml.ToString)
        ' The Signature is appended to NFe after infNFe. The returned digest feeds the contingency
        ' QR code.
        Dim vpDigest = Assinar(vpDoc, vpDoc.DocumentElement, "NFe" & vpChave, byCertificado)
        Dim vpQRCode = QRCode(vpChave, vpTpAmb, vpTpEmis, vpEmissao, vpTotal, vpDigest, byFilial)
        Dim vpSupl = vpDoc.CreateElement("infNFeSupl", NS)
        vpSupl.AppendChild(vpDoc.CreateElement("qrCode", NS)).AppendChild(vpDoc.CreateCDataSection(vpQRCode))
        ' urlChave uses the same configured address as the QR code's base.
        vpSupl.AppendChild(vpDoc.CreateElement("urlChave", NS)).InnerText = My.MySettings.Default.NFCeURLConsulta
        ' infNFeSupl goes right after infNFe, ahead of the Signature. It is added after signing,
        ' which is allowed because the reference covers infNFe alone.
        vpDoc.DocumentElement.InsertAfter(vpSupl, vpDoc.DocumentElement.FirstChild)

        ' INSERT OR IGNORE makes sure the NFE row exists before its Xml is set.
        Gravar(byDbCupom, "INSERT OR IGNORE INTO NFE (Controle, DataAlt, OperadorAlt) VALUES (@p0, @p1, @p2)", byControle, Format(Now, "yyyy/MM/dd HH:mm:ss.fff"), PDV.glCodigoOperador)
        Gravar(byDbCupom, "UPDATE NFE SET Xml = @p1 WHERE Controle = @p0", byControle, vpDoc.OuterXml)
        Gravar(byDbCupom, "UPDATE MovimentoNFE SET Chave = @p1, Numero = @p2, Digito = @p3, QRCodeLink = @p4, HoraNFE = @p5 WHERE Controle = @p0",
               byControle, vpChave, vpNumero, vpDigito, vpQRCode, Format(vpEmissao, "yyyy/MM/dd HH:mm:ss.fff"))
        ' This exact string is what ProcessarNFEModoSincrono embeds in enviNFe.
        Return vpDoc.OuterXml
    End Function

    ''' <summary>The PIS or COFINS group of an item by its CST; returns the tax value.</summary>
    Private Function PisCofins(ByVal byXml As Text.StringBuilder, ByVal byTributo As String, ByVal byCST As Object, ByVal byAliquota As Object, ByVal byBase As Decimal) As Decimal
        ' A null CST becomes 99 and is padded to two digits.
        Dim vpCST = Format(CInt(PDV.glCommander.ValNull(byCST, 99)), "00")
        Dim vpValor As Decimal = 0
        byXml.Append("<" & byTributo & ">")
        ' Only CST 01 and 02 compute a tax: net × rate / 100, rounded to 2 places.
        If vpCST = "01" Or vpCST = "02" Then
            Dim vpAliquota = CDec(PDV.glCommander.ValNull(byAliquota, "**"))
            vpValor = Math.Round(byBase * vpAliquota / 100, 2)
            byXml.Append("<" & byTributo & "Aliq>" & Tag("CST", vpCST) & Tag("vBC", Numero(byBase)) & Tag("p" & byTributo, Numero(vpAliquota, "0.00##")) & Tag("v" & byTributo, Numero(vpValor)) & "</" & byTributo & "Aliq>")
        ElseIf vpCST >= "04" And vpCST <= "09" Then
            byXml.Append("<" & byTributo & "NT>" & Tag("CST", vpCST) & "</" & byTributo & "NT>")
        Else
            ' Every other CST, including 99, gets an Outr group with zero base, rate and value,
            ' and returns 0.
            byXml.Append("<" & byTributo & "Outr>" & Tag("CST", vpCST) & Tag("vBC", "0.00") & Tag("p" & byTributo, "0.00") & Tag("v" & byTributo, "0.00") & "</" & byTributo & "Outr>")
        End If
        byXml.Append("</" & byTributo & ">")
        Return vpValor
    End Function

    ''' <summary>
    ''' QR code version 2: online "chave|2|tpAmb|cIdToken|hash"; in contingency (tpEmis 9)
    ''' "chave|2|tpAmb|dia|vNF|digVal in hex|cIdToken|hash"; the hash is SHA-1 of the rest and the CSC.
    ''' </summary>
    Private Function QRCode(ByVal byChave As String, ByVal byTpAmb As String, ByVal byTpEmis As Integer, ByVal byEmissao As Date, ByVal byTotal As Decimal, ByVal byDigest As String, ByVal byFilial As DataRow) As String
        ' The token id goes through CInt, so leading zeros are dropped: "000001" becomes "1".
        Dim vpToken = CInt(PDV.glCommander.ValNull(byFilial("NFCeTokenID"), "**")).ToString
        Dim vpParametro = byChave & "|2|" & byTpAmb & "|"
        If byTpEmis = 9 Then
            ' The digest's Base64 text is written as the hex of its ASCII bytes. For example,
            ' "AB=" becomes "41423D".
            vpParametro = vpParametro & byEmissao.ToString("dd") & "|" & Numero(byTotal) & "|" & BitConverter.ToString(Text.Encoding.ASCII.GetBytes(byDigest)).Replace("-", "") & "|"
        End If
        vpParametro = vpParametro & vpToken
        Using vpSha As SHA1 = SHA1.Create()
            ' The CSC (NFCeToken) is appended only for hashing and never appears in the link.
            Dim vpHash = vpSha.ComputeHash(Text.Encoding.UTF8.GetBytes(vpParametro & byFilial("NFCeToken").ToString))
            ' The link is the parameter string, "|", and the 40-character uppercase hex SHA-1.
            Return My.MySettings.Default.NFCeURLConsulta & "?p=" & vpParametro & "|" & BitConverter.ToString(vpHash).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Signs the element with the given Id (enveloped, C14N, RSA-SHA1 as the layout asks) and
    ''' appends the Signature with the certificate to byPai; returns the DigestValue.
    ''' </summary>
    Private Function Assinar(ByVal byDoc As XmlDocument, ByVal byPai As XmlElement, ByVal byId As String, ByVal byCertificado As X509Certificate2) As String
        ' The certificate must carry its private key. ObterCertificado has to load it with the
        ' key.
        Dim vpAssinatura As New SignedXml(byDoc) With {.SigningKey = byCertificado.PrivateKey}
        vpAssinatura.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA1Url
        vpAssinatura.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigC14NTransformUrl
        ' "#" plus the Id points the reference at the element that has that Id attribute.
        Dim vpReferencia As New Reference("#" & byId) With {.DigestMethod = SignedXml.XmlDsigSHA1Url}
        ' The enveloped transform leaves the Signature out of the digest, so appending it inside
        ' the signed document does not change the digest.
        vpReferencia.AddTransform(New XmlDsigEnvelopedSignatureTransform())
        vpReferencia.AddTransform(New XmlDsigC14NTransform())
        vpAssinatura.AddReference(vpReferencia)
        vpAssinatura.KeyInfo = New KeyInfo()
        vpAssinatura.KeyInfo.AddClause(New KeyInfoX509Data(byCertificado))
        vpAssinatura.ComputeSignature()
        ' GetXml builds the Signature outside the document, so it is imported before being
        ' appended to byPai.
        byPai.AppendChild(byDoc.ImportNode(vpAssinatura.GetXml(), True))
        Return Convert.ToBase64String(vpReferencia.DigestValue)
    End Function

    ''' <summary>The access key's check digit: modulo 11 with weights 2 to 9 from the right; remainder 0 or 1 gives 0.</summary>
    Public Shared Function DigitoChave(ByVal byChave43 As String) As Integer
        ' Weights run 2, 3, ... 9 from the rightmost digit and then restart at 2.
        Dim vpSoma = 0, vpPeso = 2
        For i = byChave43.Length - 1 To 0 Step -1
            vpSoma += Val(byChave43(i)) * vpPeso
            vpPeso = If(vpPeso = 9, 2, vpPeso + 1)
        Next
        ' For example, with digits "12", 2×2 + 1×3 = 7, so the result is 11 − 7 = 4. A sum whose
        ' remainder is 0 or 1 gives 0.
        Return If(vpSoma Mod 11 < 2, 0, 11 - vpSoma Mod 11)
    End Function

    ''' <summary>The answer inside nfeResultMsg, whichever of the two the serializer hands back.</summary>
    Private Function Conteudo(ByVal byNo As XmlNode) As XmlElement
        ' The answer is the first element child of nfeResultMsg. Any other node is returned as it
        ' is and must be an element.
        If byNo.LocalName = "nfeResultMsg" Then Return byNo.ChildNodes.OfType(Of XmlElement)().First()
        Return CType(byNo, XmlElement)
    End Function

    Private Function Campo(ByVal byElemento As XmlElement, ByVal byNome As String) As XmlElement
        ' This searches descendants only, in document order, and returns Nothing when none is
        ' found. Callers that read InnerText straight away throw on a missing field.
        Return byElemento.GetElementsByTagName(byNome, NS).OfType(Of XmlElement)().FirstOrDefault()
    End Function

    Private Function Motivo(ByVal byElemento As XmlElement) As String
        ' The result is "cStat - xMotivo", taken from the first of each below the element.
        Return Campo(byElemento, "cStat").InnerText & " - " & Campo(byElemento, "xMotivo").InnerText
    End Function

    Private Function Tag(ByVal byNome As String, ByVal byValor As Object) As String
        ' Values are trimmed and their XML special characters escaped. DBNull gives an empty
        ' element.
        Return "<" & byNome & ">" & SecurityElement.Escape(Trim(byValor.ToString)) & "</" & byNome & ">"
    End Function

    Private Function Numero(ByVal byValor As Object, Optional ByVal byFormato As String = "0.00") As String
        ' The default "0.00" writes 8.7 as "8.70". CDec throws on values that are not numbers.
        Return CDec(byValor).ToString(byFormato, fInvariante)
    End Function

    Private Function DataHora(ByVal byData As Date) As String
        ' The result carries the machine's current UTC offset in ±hh:mm form.
        Return New DateTimeOffset(byData).ToString("yyyy-MM-ddTHH:mm:sszzz", fInvariante)
    End Function

    ''' <summary>A SEFAZ date (yyyy-MM-ddTHH:mm:ss±hh:mm) in the stored form, local time.</summary>
    Private Function DataSQL(ByVal byData As String) As String
        ' The offset in the text is respected, and the time is converted to local time.
        Return DateTimeOffset.Parse(byData, fInvariante).LocalDateTime.ToString("yyyy/MM/dd HH:mm:ss.fff", fInvariante)
    End Function

    ''' <summary>The rows of a query on a local base, the values given as @p0, @p1...</summary>
    Friend Shared Function Ler(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ParamArray byValores() As Object) As DataTable
        ' The command and the adapter are disposed once the table is filled.
        Using vpCmd = Comando(byDb, bySql, byValores), vpAdaptador As New SQLiteDataAdapter(vpCmd)
            Dim vpTabela As New DataTable
            vpAdaptador.Fill(vpTabela)
            Return vpTabela
        End Using
    End Function

    ''' <summary>Runs a statement on a local base, the values given as @p0, @p1...</summary>
    Friend Shared Sub Gravar(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ParamArray byValores() As Object)
        Using vpCmd = Comando(byDb, bySql, byValores)
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Comando(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ByVal byValores() As Object) As SQLiteCommand
        ' The command joins the connection's current transaction, so its statements commit or roll
        ' back with the caller's work.
        Dim vpCmd As New SQLiteCommand(bySql, byDb.NetConnection, byDb.NetTransaction)
        For i = 0 To byValores.Length - 1
            ' Parameter names follow position: the first value is @p0, the second @p1, and so on,
            ' matching the SQL texts above.
            vpCmd.Parameters.AddWithValue("@p" & i, byValores(i))
        Next
        Return vpCmd
    End Function

End Class
