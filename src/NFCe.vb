' Closes point-of-sale sales as NFC-e (model 65) or NF-e (model 55) fiscal notes, stores the
' rendered receipts, and prints them. It also prints cash supply and withdrawal slips and boleto
' images, opens the cash drawer, and checks the signing certificate. FecharCupom numbers the sale,
' inserts its MovimentoNFE row, transmits it through NFCeGera, and picks a print path from the
' resulting status. MontaImpressaoCupom renders the coupon from the stored XML and saves it as
' Base64 rows in Impressao through GravaImpressao, and ImprimirCupom later reads those rows back
' in Sequencia order. State is shared through the SQLite connections dbCupomLite, dbLocalLite and
' dbGeralLite and through PDV globals such as glTblMovimento, gltblFilial and glNFCeTipoImpressao.
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel.Channels
Imports Namtuk.MyCommandButton
Imports CentralCompumate.Net
Imports CaldaRio.SQLiteData
Public Class NFCe

    'Impressao NFCe
    Dim fNFCeData As Date, fNFCeDataEstado As Date
    Dim fNFCeNota As Long
    Dim fNFCeSerie As String
    Dim fNFCeTerminal As Long
    Dim fNFCeEstado As Long
    Dim fNFCeFilial As Long
    Dim fNFCeTerminalSequencia As Long

    ''' <summary>
    ''' Renders the coupon of sale byControle from its stored authorization XMLs and saves the
    ''' result in Impressao. Returns False when the NFE or MovimentoNFE row is missing or the
    ''' renderer returns an empty string. The customer copy (byViaEstabelecimento False) replaces
    ''' every earlier Impressao row of the note, stores type "CUPOM" and prints at once through
    ''' ecf_ImprimirComprovantes. The establishment copy only appends a "CUPOM ESTABELECIMENTO" row.
    ''' In contingency the method calls itself once more for the establishment copy. That call
    ''' passes True, so it cannot recurse again.
    ''' </summary>
    Public Function MontaImpressaoCupom(byControle As String, Optional byViaEstabelecimento As Boolean = False, Optional byVisualizar As Boolean = False) As Boolean

        Dim lblMensagem As New SQLiteData.RecordsetSQLite
        Dim tblNFe As New SQLiteData.RecordsetSQLite

        Dim strCupom As String
        Dim strSQL As String

        ' The renderer is built from the operator, the terminal and the branch columns of
        ' PDV.gltblFilial. ImprimirCupom, ImprimirTextoBinario, ImprimirBoletoBinario and
        ' Numerario each build it the same way.
        Dim Nfce As New CentralNFe.Net.PDFNFCeNovo(PDV.glCodigoOperador, PDV.glNomeOperador, PDV.glCodigoTerminal,
                                               PDV.gltblFilial.Item("Nome"),
                                               PDV.gltblFilial.Item("Documento"),
                                               PDV.gltblFilial.Item("IE"),
                                               PDV.gltblFilial.Item("Endereco"),
                                               PDV.gltblFilial.Item("NumeroEndereco"),
                                               PDV.gltblFilial.Item("Bairro"),
                                               PDV.gltblFilial.Item("Cidade"),
                                               PDV.gltblFilial.Item("UF"),
                                               PDV.gltblFilial.Item("Fone"),
                                               PDV.gltblFilial.Item("LogoBase64"),
                                               PDV.glCasasDecimaisNFCe)

        Dim strRetorno As String
        Dim byContingencia As Boolean = False
        Dim byCertificadoVencido As Boolean = False

        Dim aFormaPagamentoList() As CentralNFe.Net.PDFNFCeCondicaoPgto
        Dim objFormaPagamento As CentralNFe.Net.PDFNFCeCondicaoPgto

        ' The three columns hold compressed XML that is unpacked below. Without an NFE row there
        ' is nothing to render, so the method stops before touching Impressao.
        tblNFe.Open("SELECT xml, retconsrecinfe, retconssitnfe FROM NFE WHERE Controle = '" & TextoSQL(byControle) & "'", dbCupomLite, True, 0, 10, 0)
        If tblNFe.EOF Then
            Return False
        End If

        With lblMensagem
            strSQL = "SELECT MovimentoNFE.*, Operador.Nome AS OperadorNome"
            strSQL = strSQL & " FROM MovimentoNFE"
            ' The LEFT JOIN keeps the movement row even when OperadorAlt matches no operator.
            ' OperadorNome is then null.
            strSQL = strSQL & " LEFT JOIN PDV.Operador AS Operador ON MovimentoNFE.OperadorAlt = Operador.Codigo"
            strSQL = strSQL & " WHERE MovimentoNFE.Controle = '" & TextoSQL(byControle) & "'"

            .Open(strSQL, dbCupomLite, True, 0, 10, 0)

            If .EOF() Then
                MontaImpressaoCupom = False
                Return False
            End If

            ' Contingency is detected in one of two ways. The first is a stored tpEmis of 9. The
            ' second is status 0, 2 or 8 with the fixed no-connection text in MensagemErro, taken
            ' as 66 characters from character 22 (Mid is 1-based). Only the second way also sets
            ' byCertificadoVencido, which rewrites tpEmis in the XML and suppresses the second
            ' copy.
            If lblMensagem.Item("tpEmis") = 9 Then
                byContingencia = True
            Else
                If (lblMensagem.Item("Status") = 0 Or lblMensagem.Item("Status") = 2 Or lblMensagem.Item("Status") = 8) And (Mid(lblMensagem.Item("MensagemErro"), 22, 66) = "**S E M   I N T E R N E T   O U   S E F A Z**  ATIVAR CONTIGÊNCIA.") Then
                    byContingencia = True
                    byCertificadoVencido = True
                End If
            End If

            Dim tblTEF As New SQLiteData.RecordsetSQLite
            ' byId starts at -1, so the first ReDim Preserve creates index 0. Three payment rows
            ' give indices 0 to 2. With no payment rows, aFormaPagamentoList stays Nothing and is
            ' passed to the renderer as is.
            Dim byId As Integer = -1

            tblTEF.Open("SELECT CondicoesPgto.Nome, MovimentoCondicaoPgto.Valor, MovimentoCondicaoPgto.Troco FROM MovimentoCondicaoPgto INNER JOIN PDV.CondicoesPgto as CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo WHERE MovimentoCondicaoPgto.ItemControle = '" & TextoSQL(byControle) & "'", dbCupomLite, True, 0, 10, 0)

            If Not tblTEF.EOF Then
                While Not tblTEF.EOF
                    byId = byId + 1
                    ' Each row grows the array by one element and keeps the entries already
                    ' filled.
                    ReDim Preserve aFormaPagamentoList(byId)

                    objFormaPagamento = New CentralNFe.Net.PDFNFCeCondicaoPgto() With {
                        .Nome = tblTEF.Item("Nome"),
                        .Valor = tblTEF.Item("Valor"),
                        .Troco = tblTEF.Item("Troco")
                        }

                    aFormaPagamentoList(byId) = objFormaPagamento

                    tblTEF.MoveNext()
                End While
            End If


            ' strRetorno holds the unpacked note XML and is the only text rewritten before
            ' rendering.
            strRetorno = ZIPDescompactaBase64RetornandoXML(tblNFe.Item("xml"))

            Dim tpEmis As Integer = lblMensagem.Item("tpEmis")

            'SCANNTECH utiliza o tpEmis 1 para emissao de cupons
            If byCertificadoVencido Then
                ' Replace matches only the exact literal "<tpEmis>1</tpEmis>". The tpEmis argument
                ' is forced to 9 as well, so the renderer gets the same value from both the text
                ' and the parameter.
                strRetorno = Replace(strRetorno, "<tpEmis>1</tpEmis>", "<tpEmis>9</tpEmis>")
                tpEmis = 9
            End If

            strCupom = Nfce.MontaImpressaoCupom(
                strRetorno,
                ZIPDescompactaBase64RetornandoXML(tblNFe.Item("retconsrecinfe")),
                ZIPDescompactaBase64RetornandoXML(tblNFe.Item("retconssitnfe")),
                lblMensagem.Item("Versao"),
                tpEmis,
                aFormaPagamentoList,
                byViaEstabelecimento,
                byVisualizar,
                PDV.glOcultarDescontoImpressao)

            ' An empty render returns before the DELETE below runs, so coupons stored earlier for
            ' the note are kept.
            If strCupom = "" Then
                Return False
            End If

            If Not byViaEstabelecimento Then
                PDV.glCommander.GravarLog("VIA ESTABELECIMENTO 'false' - INICIO GRAVACAO : MontaImpressaoCupom - " & Now(), True, "", "")
                ' The DELETE removes every Impressao row of the note, whatever its ConteudoTipo,
                ' including TEF slips stored before. The new CUPOM row then gets the lowest
                ' Sequencia from GravaImpressao. In a rerun, all other content must therefore be
                ' stored again after this call.
                dbCupomLite.Execute("DELETE FROM Impressao WHERE ControleNota = '" & TextoSQL(byControle) & "'")
                GravaImpressao(byControle, strCupom, "CUPOM")
                PDV.glCommander.GravarLog("VIA ESTABELECIMENTO 'false' - FIM GRAVACAO : MontaImpressaoCupom - " & Now(), True, "", "")

                ' Only the customer copy is printed from here. The establishment branch just
                ' stores its row and leaves printing to ImprimirCupom.
                Basico.glFiscal.ecf_ImprimirComprovantes(byControle, byVisualizar, True)
            Else
                PDV.glCommander.GravarLog("VIA ESTABELECIMENTO 'true' - INICIO GRAVACAO : MontaImpressaoCupom - " & Now(), True, "", "")
                GravaImpressao(byControle, strCupom, "CUPOM ESTABELECIMENTO")
                PDV.glCommander.GravarLog("VIA ESTABELECIMENTO 'true' - FIM GRAVACAO : MontaImpressaoCupom - " & Now(), True, "", "")
            End If

            ' The result is set before the possible second call, and that call's own result is
            ' ignored.
            MontaImpressaoCupom = True

            ' A second, establishment copy is made only when contingency comes from a stored
            ' tpEmis of 9. If contingency came from the no-connection message, only the customer
            ' copy exists.
            If byContingencia And Not byViaEstabelecimento And Not byCertificadoVencido Then
                Call MontaImpressaoCupom(byControle, True, byVisualizar)
            End If
        End With
    End Function

    ''' <summary>
    ''' Prints the Impressao rows of a sale in Sequencia order, optionally only those of one
    ''' ConteudoTipo. A model 55 sale first goes through NFeAtualizarVisualizar when byImprimirDANFE
    ''' is set. When no row matches, the rows are rebuilt through MontaImpressaoCupom and read
    ''' again. In preview mode every row becomes a PDF. Otherwise rows are paced by a configured
    ''' delay, purchase receipts repeat per configured copy count, and TEF slips pass a copy filter.
    ''' Gift receipts are printed last.
    ''' </summary>
    Public Sub ImprimirCupom(byControle As String, Optional byVisualizar As Boolean = False, Optional byConteudoTipo As String = "", Optional byReimprimirBoleto As Boolean = False, Optional byImprimirDANFE As Boolean = True)

        Dim tblMovimentoNFe As New SQLiteData.RecordsetSQLite
        Dim tblImpressao As New SQLiteData.RecordsetSQLite
        Dim tblTefTransacao As New SQLiteData.RecordsetSQLite
        Dim strSQL As String
        Dim byContingencia As Boolean
        Dim byTefQRCodeViaCliente As String

        ' The setting holds the seconds to wait between printed rows. It is read from the local
        ' settings database, and a missing entry goes through ValNull.
        Dim intSegundosEsperaEntreComprovantes As Integer = PDV.glCommander.ValNull(
                    PDV.glCommander.BuscaEntradaPadraoSQLite("SegundosEsperaEntreComprovantes", dbLocalLite), "**")

        ' Single quotes are removed here because the next query concatenates byControle directly.
        ' The stripped value is also the one handed to ecf_ImprimirComprovantePresente at the end.
        byControle = Replace(byControle, "'", "")

        tblMovimentoNFe.Open("SELECT Controle, Versao, QRCodeLink, tpEmis, ModeloNFe, Chave FROM MovimentoNFE WHERE Controle = '" & byControle & "'", dbCupomLite, True, 0, 10, 0)

        If tblMovimentoNFe.EOF Then
            Return
        End If

        ' For a model 55 sale the DANFE is always opened with byVisualizar True, whatever this
        ' method's own byVisualizar is. Any stored rows are printed afterwards as usual.
        If PDV.glCommander.ValNull(tblMovimentoNFe.Item("ModeloNFE"), "**") = 55 And byImprimirDANFE Then
            'modelo 55 - DANFE NF-e
            Call NFeAtualizarVisualizar(tblMovimentoNFe.Item("Controle"), byVisualizar:=True)

        End If

        strSQL = "SELECT Conteudo, ConteudoTipo"
        strSQL = strSQL & " FROM Impressao"
        strSQL = strSQL & " WHERE ControleNota = '" & TextoSQL(tblMovimentoNFe.Item("Controle").ToString) & "'"

        ' An empty byConteudoTipo means all content types of the note are printed.
        If byConteudoTipo <> "" Then
            strSQL = strSQL & " AND ConteudoTipo = '" & TextoSQL(byConteudoTipo) & "'"
        End If

        strSQL = strSQL & " ORDER BY Sequencia"

        tblImpressao.Open(strSQL, dbCupomLite, True, 0, 10, 0)

        If tblImpressao.EOF Then

            ' A model 55 sale is rebuilt only when the layout is "Não Fiscal"; otherwise an empty
            ' result just returns. With a ConteudoTipo filter, a missing type also triggers the
            ' rebuild. That rebuild deletes all rows of the note first and prints the coupon
            ' itself through ecf_ImprimirComprovantes.
            If tblMovimentoNFe.Item("ModeloNFE") <> 55 Or PDV.glLayoutImpresaoNFe = "Não Fiscal" Then
                MontaImpressaoCupom(tblMovimentoNFe.Item("Controle").ToString, False, byVisualizar)
                ' Requery reruns the same SQL, filter included. If the rebuild stored nothing of
                ' the requested type, the check below returns.
                tblImpressao.Requery()
            End If

            If tblImpressao.EOF Then
                Return
            End If
        End If

        byContingencia = False

        'verificar se contingencia
        If tblMovimentoNFe.Item("tpEmis") = 9 Then
            byContingencia = True
        End If

        byTefQRCodeViaCliente = ""

        ' In this mode the PrimeiraVia of every TEF transaction of the sale is decoded from Base64
        ' with the IBM860 code page. Several slips are joined with a blank line between them. The
        ' result is formatted by MontaLinha and attached to the first row printed below.
        If PDV.glTEFViaDoClienteJuntoNFCe Then

            strSQL = "SELECT TEFTransacao.PrimeiraVia"
            strSQL = strSQL & " FROM MovimentoCondicaoPgto"
            strSQL = strSQL & " INNER JOIN TEFTransacao on MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem"
            strSQL = strSQL & " WHERE MovimentoCondicaoPgto.ItemControle = '" & TextoSQL(tblMovimentoNFe.Item("Controle").ToString) & "'"
            strSQL = strSQL & " AND IFNULL(TEFTransacao.PrimeiraVia,'') <> ''"

            tblTefTransacao.Open(strSQL, dbCupomLite, True, 0, 10, 0)

            Do While Not tblTefTransacao.EOF
                If byTefQRCodeViaCliente <> "" Then byTefQRCodeViaCliente = byTefQRCodeViaCliente & vbNewLine & vbNewLine
                byTefQRCodeViaCliente = byTefQRCodeViaCliente & System.Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(tblTefTransacao.Item("PrimeiraVia")))
                tblTefTransacao.MoveNext()
            Loop

            If byTefQRCodeViaCliente <> "" Then

                Dim NFCe As New CentralNFe.Net.PDFNFCeNovo(PDV.glCodigoOperador, PDV.glNomeOperador, PDV.glCodigoTerminal,
                        PDV.gltblFilial.Item("Nome"),
                        PDV.gltblFilial.Item("Documento"),
                        PDV.gltblFilial.Item("IE"),
                        PDV.gltblFilial.Item("Endereco"),
                        PDV.gltblFilial.Item("NumeroEndereco"),
                        PDV.gltblFilial.Item("Bairro"),
                        PDV.gltblFilial.Item("Cidade"),
                        PDV.gltblFilial.Item("UF"),
                        PDV.gltblFilial.Item("Fone"),
                        PDV.gltblFilial.Item("LogoBase64"),
                        PDV.glCasasDecimaisNFCe)

                byTefQRCodeViaCliente = NFCe.MontaLinha(byTefQRCodeViaCliente, True, False, True, False)
            End If
        End If

        Dim bytextoFormasPagto As String
        Dim bylblMensagem As String
        Dim byTefImprimir As Boolean
        Dim byTefImpressoViaEstabelecimento As Boolean = False

        ' Each Conteudo is decoded and upper-cased into bylblMensagem, which is used only to look
        ' for the establishment-copy marker in TEF rows.
        Do While Not tblImpressao.EOF

            bylblMensagem = UCase(System.Text.Encoding.GetEncoding("IBM860").GetString(Convert.FromBase64String(tblImpressao.Item("Conteudo"))))

            ' In preview mode every row becomes a PDF whatever its type. The TEF text rides only
            ' on the first row because it is cleared right after.
            If byVisualizar Then
                'com rodape detalhado
                Dim NFCe_PDF As New CentralNFe.Net.NFCePDF
                NFCe_PDF.MontarPDF(tblImpressao.Item("Conteudo"), byVisualizar, PDV.glImpressora, PDV.gltblFilial.Item("LogoBase64"), tblMovimentoNFe.Item("QRCodeLink"), "", PDV.glImprimirQRCodeLateral, byContingencia, byTefQRCodeViaCliente, tblMovimentoNFe.Item("Chave"), "")
                NFCe_PDF.Dispose()
                byTefQRCodeViaCliente = ""
            Else

                ' The pause is skipped while AbsolutePosition is 0 and whenever the setting is 0.
                ' A setting of 3 sleeps 3000 ms on the calling thread before the row is sent.
                If tblImpressao.AbsolutePosition > 0 And intSegundosEsperaEntreComprovantes > 0 Then
                    'aguardar itens entre os comprovantes gerados
                    System.Threading.Thread.Sleep(intSegundosEsperaEntreComprovantes * 1000)
                End If

                If tblImpressao.Item("ConteudoTipo") = "COMP. COMPRA" And Not byVisualizar Then

                    ' A purchase receipt is printed ViasComprovanteCompra times, and a value of 0
                    ' or less prints nothing. These copies never carry the TEF text, and
                    ' byTefQRCodeViaCliente is not cleared in this branch, so the text carries to
                    ' the next row.
                    For objVia As Object = 1 To PDV.glTblPDVTerminal.Item("ViasComprovanteCompra") Step 1
                        'com rodape detalhado
                        Dim NFCe_PDF As New CentralNFe.Net.NFCePDF
                        NFCe_PDF.MontarPDF(tblImpressao.Item("Conteudo"), byVisualizar, PDV.glImpressora, PDV.gltblFilial.Item("LogoBase64"), tblMovimentoNFe.Item("QRCodeLink"), "", PDV.glImprimirQRCodeLateral, byContingencia, "", tblMovimentoNFe.Item("Chave"), "")
                        NFCe_PDF.Dispose()
                    Next

                Else
                    ' A TEF row that contains "VIA-ESTABELECIMENTO" or "VIA ESTABELECIMENTO" is
                    ' printed only on a terminal that is not self-checkout and has
                    ' glTEFImprimirViaEstabelecimento set. So is every TEF row after the first
                    ' unmarked one. The first unmarked TEF row sets the flag and is skipped when
                    ' glTEFViaDoClienteJuntoNFCe is on, the mode in which PrimeiraVia texts are
                    ' attached above. Rows of other types always print.
                    byTefImprimir = True

                    If tblImpressao.Item("ConteudoTipo") = "TEF" Then
                        If InStr(bylblMensagem, "VIA-ESTABELECIMENTO") > 0 Or InStr(bylblMensagem, "VIA ESTABELECIMENTO") > 0 Or byTefImpressoViaEstabelecimento Then
                            'Via do cliente
                            If PDV.glTerminalSelfCheckout = 1 Or Not PDV.glTEFImprimirViaEstabelecimento Then
                                'Self Checkout não imprime a via do estabelecimento ou a Filial nao permitir
                                byTefImprimir = False
                            End If
                        Else
                            'Via estabelecimento
                            byTefImpressoViaEstabelecimento = True

                            If PDV.glTEFViaDoClienteJuntoNFCe Then
                                byTefImprimir = False
                            End If
                        End If
                    End If

                    If byTefImprimir Then
                        'com rodape detalhado
                        Dim NFCe_PDF As New CentralNFe.Net.NFCePDF
                        NFCe_PDF.MontarPDF(tblImpressao.Item("Conteudo"), byVisualizar, PDV.glImpressora, PDV.gltblFilial.Item("LogoBase64"), tblMovimentoNFe.Item("QRCodeLink"), "", PDV.glImprimirQRCodeLateral, byContingencia, byTefQRCodeViaCliente, tblMovimentoNFe.Item("Chave"), "")
                        NFCe_PDF.Dispose()
                    End If

                    ' The TEF text is cleared after every non-preview row, printed or not. If the
                    ' first row is a suppressed TEF slip, the attached text is dropped without
                    ' being printed.
                    byTefQRCodeViaCliente = ""
                End If

            End If

            tblImpressao.MoveNext()
        Loop

        Dim i As Integer
        ' Gift receipts follow all rows, glNViasComprovantePresente times, in preview mode as
        ' well.
        For i = 1 To PDV.glNViasComprovantePresente Step 1
            Basico.glFiscal.ecf_ImprimirComprovantePresente(byControle)
        Next

        If byReimprimirBoleto Then
        End If

    End Sub

    ''' <summary>
    ''' Formats free text, with an optional title, barcode and header/footer, through the renderer.
    ''' The result is stored in Impressao only when both byControleNota and byConteudoTipo are
    ''' given. It is printed only when bySomenteGravar is False; the default True stores without
    ''' printing. A blank render does neither, and the function returns True in every case.
    ''' </summary>
    Public Function ImprimirTextoBinario(byTexto As String, Optional byControleNota As String = "", Optional byTitulo As String = "", Optional byBarra As String = "", Optional byImprimirCabecalhoRodape As Boolean = True,
                                         Optional byVisualizar As Boolean = False, Optional byConteudoTipo As String = "", Optional bySomenteGravar As Boolean = True) As Boolean

        Dim bylblMensagem As String = ""

        Dim Nfce As New CentralNFe.Net.PDFNFCeNovo(PDV.glCodigoOperador, PDV.glNomeOperador, PDV.glCodigoTerminal,
                                               PDV.gltblFilial.Item("Nome"),
                                               PDV.gltblFilial.Item("Documento"),
                                               PDV.gltblFilial.Item("IE"),
                                               PDV.gltblFilial.Item("Endereco"),
                                               PDV.gltblFilial.Item("NumeroEndereco"),
                                               PDV.gltblFilial.Item("Bairro"),
                                               PDV.gltblFilial.Item("Cidade"),
                                               PDV.gltblFilial.Item("UF"),
                                               PDV.gltblFilial.Item("Fone"),
                                               PDV.gltblFilial.Item("LogoBase64"),
                                               PDV.glCasasDecimaisNFCe)

        ' The renderer output is stored as Conteudo unchanged. ImprimirCupom decodes Conteudo from
        ' Base64, so this output must stay in that form for stored rows to print later.
        bylblMensagem = Nfce.ImprimirTextoBinario(byTexto, byTitulo, byBarra, byImprimirCabecalhoRodape)

        If Trim(bylblMensagem) <> "" Then
            If byControleNota <> "" And byConteudoTipo <> "" Then

                GravaImpressao(byControleNota, bylblMensagem, byConteudoTipo)
            End If

            If Not bySomenteGravar Then
                Dim objNFCePDF As New CentralNFe.Net.NFCePDF
                objNFCePDF.MontarPDF(bylblMensagem, byVisualizar, PDV.glImpressora, PDV.gltblFilial.Item("LogoBase64"), "", "", True, False, "", "", "")
                objNFCePDF.Dispose()
            End If

        End If

        ImprimirTextoBinario = True
    End Function

    ''' <summary>
    ''' Renders a boleto image and, when the result is not blank, stores it (if note and type are
    ''' given) and prints it without preview. The function returns True in every case that does not
    ''' throw.
    ''' </summary>
    Public Function ImprimirBoletoBinario(byImagem64 As String, Optional byControleNota As String = "", Optional byConteudoTipo As String = "") As Boolean
        Dim bylblMensagem As String = ""

        Dim Nfce As New CentralNFe.Net.PDFNFCeNovo(PDV.glCodigoOperador, PDV.glNomeOperador, PDV.glCodigoTerminal,
                                               PDV.gltblFilial.Item("Nome"),
                                               PDV.gltblFilial.Item("Documento"),
                                               PDV.gltblFilial.Item("IE"),
                                               PDV.gltblFilial.Item("Endereco"),
                                               PDV.gltblFilial.Item("NumeroEndereco"),
                                               PDV.gltblFilial.Item("Bairro"),
                                               PDV.gltblFilial.Item("Cidade"),
                                               PDV.gltblFilial.Item("UF"),
                                               PDV.gltblFilial.Item("Fone"),
                                               PDV.gltblFilial.Item("LogoBase64"),
                                               PDV.glCasasDecimaisNFCe)

        bylblMensagem = Nfce.ImprimirBoletoBinario(byImagem64)

        ' The Base64 decode runs before the blank check. A non-blank result that is not valid
        ' Base64 throws here, before anything is stored or printed, while an empty string decodes
        ' to zero bytes.
        Dim byConteudo As Byte() = Convert.FromBase64String(bylblMensagem)
        Dim immagem_string As String = System.Text.Encoding.GetEncoding("IBM860").GetString(byConteudo)

        If Trim(bylblMensagem) <> "" Then
            If byControleNota <> "" And byConteudoTipo <> "" Then

                GravaImpressao(byControleNota, bylblMensagem, byConteudoTipo)
            End If

            Dim objNFCePDF As New CentralNFe.Net.NFCePDF
            ' The original image is passed as the last argument in addition to the rendered
            ' content.
            objNFCePDF.MontarPDF(bylblMensagem, False, PDV.glImpressora, "", "", "", True, False, "", "", byImagem64)
            objNFCePDF.Dispose()
        End If

        ImprimirBoletoBinario = True
    End Function

    ''' <summary>
    ''' Sets glEmVenda and always returns True. CertificadoVencido runs with byLoad False only for
    ''' its prompts: the expired-certificate and missing-token messages, but not the once-a-day
    ''' near-expiry warning. Its result does not change the outcome.
    ''' </summary>
    Public Function AbrirCupom(ByVal byFilial As Integer) As Boolean

        If CertificadoVencido(False) Then
        End If

        glEmVenda = True

        AbrirCupom = True
    End Function

    Public Function CancelarCupom(ByVal byFilial As Integer) As Boolean

        ' Cancellation is left entirely to PDV.CancelarMovimentoNFCe, and its result is returned
        ' as is.
        CancelarCupom = PDV.CancelarMovimentoNFCe(byFilial)
    End Function

    ''' <summary>
    ''' Closes sale byControle. A discount campaign first validates the card BIN. Model 55 asks the
    ''' back office to create the NF-e. The NFC-e path numbers the sale when needed and inserts
    ''' MovimentoNFE, in contingency or normal emission. It then transmits synchronously unless the
    ''' terminal is a PDA and chooses how to print from the resulting status. TEF is concluded last
    ''' unless the sale is CFOP 5949. False is returned only for a rejected BIN under active TEF or
    ''' a failed back-office NF-e.
    ''' </summary>
    Public Function FecharCupom(byControle As String, byIdentificaConsumidor As Boolean, Optional byGerarNFCe As Boolean = True, Optional byUtilizarModoImpressaoNFCeAnterior As Boolean = False, Optional byCFOP5949 As Boolean = False, Optional byModeloNFe As String = "65") As Boolean

        Dim tblTemp As New CentralCompumate.Net.Recordset
        Dim tblTerminal As New SQLiteData.RecordsetSQLite
        Dim tblNFe As New SQLiteData.RecordsetSQLite
        Dim tblEstado As New SQLiteData.RecordsetSQLite

        Dim byEmTEF As Boolean = False

        ' For a campaign, the earliest TEF transaction of the sale by DataAlt must have its BIN
        ' listed for the campaign and a matching payment kind. IndiceNFe 4 must match
        ' CodigoTipoPago 13, IndiceNFe 3 must match 10, and any other index must match 0. For
        ' example, a first card with IndiceNFe 3 whose BIN is listed under CodigoTipoPago 10
        ' passes.
        If PDV.glControleFormasPgtoBins <> "" Then
            Dim rsBin As New SQLiteData.RecordsetSQLite

            Dim strSQL As String =
                "WITH PrimeiroRegistro AS (
                            SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.CondicaoPgto, TefTransacao.Bin, TefTransacao.DataAlt
                            FROM MovimentoCondicaoPgto
                            INNER JOIN TefTransacao ON TefTransacao.ControleOrigem = MovimentoCondicaoPgto.Controle
                            WHERE MovimentoCondicaoPgto.ItemControle = '" & TextoSQL(byControle) & "'
                            ORDER BY TefTransacao.DataAlt ASC
                            LIMIT 1
                        )
                        SELECT PrimeiroRegistro.Bin, CondicoesPgto.IndiceNFe, PrimeiroRegistro.DataAlt
                        FROM PrimeiroRegistro
                        INNER JOIN CondicoesPgto ON CondicoesPgto.Codigo = PrimeiroRegistro.CondicaoPgto
                        INNER JOIN ScanntechFormaPgto ON ScanntechFormaPgto.Controle = '" & TextoSQL(glControleFormasPgtoBins) & "'
                        INNER JOIN ScanntechFormaPgtoBins ON ScanntechFormaPgtoBins.ItemControle = ScanntechFormaPgto.Controle
                        WHERE CASE WHEN CondicoesPgto.IndiceNFe = 4 THEN 13 WHEN CondicoesPgto.IndiceNFe = 3 THEN 10 ELSE 0 END = ScanntechFormaPgto.CodigoTipoPago
                        AND ScanntechFormaPgtoBins.Bin = PrimeiroRegistro.Bin"

            rsBin.Open(strSQL, dbCupomLite, True, 0, 10, 0)
            ' A rejection aborts the new or the legacy TEF flow and returns False. If neither TEF
            ' mode shows activity, the method carries on without the check having any effect.
            If rsBin.EOF Then
                If glTblPDVTerminal.Item("TEFDedicado") >= 2 Then
                    MsgBoxNovo("O primeiro cartão utilizado não é elegível para o desconto selecionado.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)

                    TEFNovo.glTEFNovo.Abortar(False)
                    TEFNovo.glTEFNovo.DadosTransacaoRetorna(True)
                    Return False
                ElseIf TEF.glTEFs.Count > 0 Or TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 2 Or TEF.glTEFDiscadoRealizado = 4 Then
                    MsgBoxNovo("O primeiro cartão utilizado não é elegível para o desconto selecionado.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)
                    TEF.TEFAbortar(False)
                    Return False
                End If
            Else
                tblTemp.Clear()
                ' On success the BIN, or "" when null, is written to ObsLivre of every payment row
                ' of the sale.
                tblTemp.Add("ObsLivre", CentralNFe.Net.CompumateHelpers.ValNull(rsBin.Item("Bin"), ""), Recordset.TP.String)
                dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & tblTemp.Update(False) & " WHERE ItemControle = '" & TextoSQL(byControle) & "'")
            End If

        End If

        ' Numeracao supplies the terminal's contingency state and PDVTerminal its environment and
        ' version. With no PDVTerminal row, NFC-e generation is skipped and Movimento is marked
        ' ECFStatus 2 instead.
        tblEstado.Open("SELECT NFCeTipoEmissao, NFCeContingenciaData, NFCeContingenciaJustificativa FROM Numeracao WHERE Terminal = " & PDV.glCodigoTerminal & " AND Filial = " & PDV.gltblFilial.Item("Codigo"), dbLocalLite, True, 0, 10, 0)
        tblTerminal.Open("SELECT PDVTerminal.NFCeAmbiente, PDVTerminal.NFCeVersao FROM PDVTerminal WHERE Codigo = " & PDV.glCodigoTerminal & " AND Filial = " & PDV.gltblFilial.Item("Codigo"), dbGeralLite, True, 0, 10, 0)
        ' byEmTEF is set when any TEF transaction of the sale has an institution name containing
        ' "SMART POS". Such sales print through ecf_ImprimirComprovantes instead of ImprimirCupom.
        tblNFe.Open("SELECT 1 FROM MovimentoCondicaoPgto INNER JOIN TEFTransacao ON MovimentoCondicaoPgto.Controle = TEFTransacao.ControleOrigem WHERE MovimentoCondicaoPgto.ItemControle = '" & TextoSQL(byControle) & "' AND TEFTransacao.NomeInstituicao LIKE '%SMART POS%'", dbCupomLite, True, 0, 10, 0)
        If Not tblNFe.EOF Then
            byEmTEF = True
        End If

        ' Model 55 generates nothing locally. The back-office call runs only while glControleNFe
        ' is non-zero and resets it to 0 on success.
        If byModeloNFe = "55" Then 'NFe

            If glControleNFe <> 0 Then
                If PDV.RetaguardaCriarNFe(byControle) Then
                    glControleNFe = 0
                Else
                    Return False
                End If
            End If

        Else 'NFCe

            ' glEmVenda is cleared before generation, and also when generation is skipped.
            glEmVenda = False
            If byGerarNFCe And Not tblTerminal.EOF Then

                Dim f As frmMensagem
                Dim i As Integer

                f = New frmMensagem("Gerando NFC-e...", "NFC-e", frmMensagem.TipoMensagem.Mensagem, 1)
                f.Show()
                DoEvents()

                ' A Nota of 0 means no number was assigned yet, so a retried close keeps the
                ' number it already got. glNFCe_UltimaNota is only ever raised: with a last note
                ' of 120 and a free number of 118, it stays 120 while the sale gets 118.
                If PDV.glTblMovimento.Item("Nota") = 0 Then

                    i = PDV.ProximoNumeroNFCeLivre()

                    PDV.glCommander.GravarLog("FecharCupom - glNFCe_UltimaNota: " & PDV.glNFCe_UltimaNota & " -> livre " & i, True, "", "")

                    If i > glNFCe_UltimaNota Then
                        glNFCe_UltimaNota = i
                    End If


                    tblTemp.Clear()
                    tblTemp.Add("Nota", i, Recordset.TP.Integer)
                    tblTemp.Add("Serie", PDV.glNFCe_Serie, Recordset.TP.String)
                    tblTemp.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Date)
                    tblTemp.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Integer)
                    dbCupomLite.Execute("UPDATE Movimento " & tblTemp.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")
                    ' The requery makes the MovimentoNFE insert below read the new Nota and Serie
                    ' from glTblMovimento.
                    PDV.glTblMovimento.Requery()

                    PDV.UltimaNumeracaoGrava()

                End If

                PDV.glCommander.GravarLog("FecharCupom - NotaNFe: " & PDV.glTblMovimento.Item("Nota"), True, "", "")

                Dim byContingencia As Boolean = False

                'Gerar NFCe
                tblTemp.Clear()
                ' Controle and ControleOriginal both hold the sale's control, and finNFE is fixed
                ' at 1.
                tblTemp.Add("Controle", byControle, Recordset.TP.String)
                tblTemp.Add("ControleOriginal", byControle, Recordset.TP.String)
                tblTemp.Add("NotaNfe", PDV.glTblMovimento.Item("Nota"), Recordset.TP.Integer)
                tblTemp.Add("FilialNfe", PDV.glTblMovimento.Item("Filial"), Recordset.TP.Integer)
                tblTemp.Add("SerieNfe", PDV.glTblMovimento.Item("Serie"), Recordset.TP.String)
                tblTemp.Add("DataNfe", PDV.glTblMovimento.Item("Data"), Recordset.TP.Date)
                tblTemp.Add("finNFE", 1, Recordset.TP.Integer)

                ' Contingency needs all three conditions: NFCeTipoEmissao 9, a valid contingency
                ' date and a non-blank justification. Example: tpEmis 9 with an empty
                ' justification falls back to normal emission, tpEmis 1 with Status 8.
                If PDV.glCommander.ValNull(tblEstado.Item("NFCeTipoEmissao"), "**") = 9 And IsDate(tblEstado.Item("NFCeContingenciaData")) And Trim(tblEstado.Item("NFCeContingenciaJustificativa")) <> "" Then
                    'contingencia
                    tblTemp.Add("tpEmis", 9, Recordset.TP.Integer)
                    byContingencia = True
                    tblTemp.Add("dhCont", tblEstado.Item("NFCeContingenciaData"), Recordset.TP.Date)
                    tblTemp.Add("xJust", Trim(tblEstado.Item("NFCeContingenciaJustificativa")), Recordset.TP.String)
                    tblTemp.Add("Status", 0, Recordset.TP.Integer)
                Else
                    tblTemp.Add("tpEmis", 1, Recordset.TP.Integer)
                    tblTemp.Add("Status", 8, Recordset.TP.Integer)
                End If

                tblTemp.Add("Ambiente", tblTerminal.Item("NFCeAmbiente"), Recordset.TP.Any)
                tblTemp.Add("Terminal", PDV.glCodigoTerminal, Recordset.TP.Any)
                tblTemp.Add("Versao", tblTerminal.Item("NFCeVersao"), Recordset.TP.String)
                tblTemp.Add("ModeloNFe", 65, Recordset.TP.Any)
                tblTemp.Add("StatusCancelar", 0, Recordset.TP.Any)
                tblTemp.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Date)
                tblTemp.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Integer)

                ' The row is written before transmission, and the status check further down reads
                ' the same row back.
                dbCupomLite.Execute("INSERT INTO MovimentoNFE " & tblTemp.Insert(False))

                tblTemp.Add("", Nothing, Recordset.TP.Any)
                ' ECFStatus 3 marks the sale as having an NFC-e row. The branch without generation
                ' writes 2 instead.
                tblTemp.Add("ECFStatus", 3, Recordset.TP.Any)
                dbCupomLite.Execute("UPDATE Movimento " & tblTemp.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")

                ' The CresceVendas step runs only when the sale carries a DocumentoDesconto and
                ' the feature flag is set.
                If PDV.glCommander.ValNull(PDV.glTblMovimento.Item("DocumentoDesconto"), "") <> "" And glCresceVendasHabilitado Then

                    Dim ximpulso As New CresceVendas
                    ximpulso.Processa(CresceVendas.Tipo.CompraFinal)
                End If

                'Emitir NFCe

                PDV.glCommander.GravarLog("Inicio Transmissão Cupom: " & Now(), True, "", "")

                Dim objNFCeGera As New NFCeGera

                ' A terminal with PDA other than 0 skips transmission here. The row then keeps the
                ' status it was inserted with.
                If PDV.glTblPDVTerminal.Item("PDA") = 0 Then
                    objNFCeGera.ProcessarNFEModoSincrono(byControle, dbCupomLite, dbGeralLite, byContingencia)
                End If

                PDV.glCommander.GravarLog("Fim Transmissão Cupom: " & Now(), True, "", "")

                PDV.glCommander.GravarLog("Inicio Impressão: " & Now(), True, "", "")

                Dim lblMensagem As New SQLiteData.RecordsetSQLite

                With lblMensagem
                    ' The status read back after transmission drives three outcomes: a contingency
                    ' print, a normal print for status 3 or 4, and the maintenance form for the
                    ' other listed statuses.
                    .Open("select status,chave,tpEmis,Versao, MensagemErro from movimentonfe where controle = '" & TextoSQL(byControle) & "'", dbCupomLite, True, 0, 10, 0)

                    If Not .EOF() Then
                        ' Two cases print as contingency: tpEmis 9 with a key, or status 0, 2 or 8
                        ' with the fixed no-connection text at the same position
                        ' MontaImpressaoCupom checks. A CFOP 5949 sale prints in this case only
                        ' when glTerminalPDVImprimirCupomOperacoesTEF is 1.
                        If (lblMensagem.Item("tpEmis") = 9 And PDV.glCommander.ValNull(lblMensagem.Item("chave"), "") <> "") Or
                           ((lblMensagem.Item("Status") = 0 Or lblMensagem.Item("Status") = 2 Or lblMensagem.Item("Status") = 8) And (Mid(lblMensagem.Item("MensagemErro"), 22, 66) = "**S E M   I N T E R N E T   O U   S E F A Z**  ATIVAR CONTIGÊNCIA.")) Then

                            If Not byCFOP5949 Or PDV.glTerminalPDVImprimirCupomOperacoesTEF = 1 Then
                                f.lblMensagem.Text = "Imprimindo NFC-e..."
                                DoEvents()
                                MontaImpressaoCupom(byControle, False, False)
                                If byEmTEF Then
                                    Basico.glFiscal.ecf_ImprimirComprovantes(byControle, False, False)
                                Else
                                    ImprimirCupom(byControle)
                                End If
                            End If
                        Else
                            ' Statuses 3 and 4 print, and statuses 0, 1, 2, 5, 6, 7 and 8 open the
                            ' maintenance form. Any other value does nothing.
                            Select Case lblMensagem.Item("status")
                                Case 3, 4

                                    ' For CFOP 5949 only the mode is chosen, with no "Imprimindo"
                                    ' message. It is Texto when the terminal flag is 1 and the
                                    ' sale is not SMART POS, and Binario otherwise.
                                    If byCFOP5949 Then
                                        If PDV.glTerminalPDVImprimirCupomOperacoesTEF = 1 And byEmTEF = False Then
                                            PDV.glNFCeTipoImpressao = TipoImpressao.Texto
                                        Else
                                            PDV.glNFCeTipoImpressao = TipoImpressao.Binario
                                        End If
                                    Else
                                        f.lblMensagem.Text = "Imprimindo NFC-e..."
                                        DoEvents()

                                        ' With byUtilizarModoImpressaoNFCeAnterior True, the
                                        ' glNFCeTipoImpressao left by the previous sale is reused.
                                        ' Otherwise SMART POS forces Binario, and Deperguntar sets
                                        ' Binario as the default before the question dialog is
                                        ' shown.
                                        If byUtilizarModoImpressaoNFCeAnterior = False Then
                                            If byEmTEF Then
                                                PDV.glNFCeTipoImpressao = TipoImpressao.Binario
                                            Else
                                                If PDV.glTblPDVTerminal.Item("TipoImpressaoNFCe") = TipoImpressao.Deperguntar Then
                                                    PDV.glNFCeTipoImpressao = TipoImpressao.Binario
                                                    Dim frm As frmMensagem = New frmMensagem("Deseja imprimir?", f.lblTitulo.Text, frmMensagem.TipoMensagem.MensagemImpressaoCupom, 1)
                                                    frm.ShowDialog()
                                                Else
                                                    PDV.glNFCeTipoImpressao = PDV.glTblPDVTerminal.Item("TipoImpressaoNFCe")
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' Binario prints here only for SMART POS sales; other Binario
                                    ' sales print nothing in this method. DANFEPDF goes through
                                    ' ImprimirCupom in preview mode.
                                    Select Case PDV.glNFCeTipoImpressao
                                        Case TipoImpressao.Texto
                                            ImprimirCupom(byControle)
                                        Case TipoImpressao.Binario
                                            If byEmTEF Then
                                                Basico.glFiscal.ecf_ImprimirComprovantes(byControle, False, False)
                                            End If
                                        Case TipoImpressao.DANFEPDF

                                            ImprimirCupom(byControle, True)
                                    End Select

                                Case 0, 1, 2, 5, 6, 7, 8
                                    ' The progress form is disposed before the modal maintenance
                                    ' form opens, so the operator sees only that form.
                                    f.Dispose()

                                    frmNFCeManutencao.ShowDialog()
                                    frmFrenteDeCaixaNova.Refresh()
                                    DoEvents()
                            End Select
                        End If
                    End If

                End With

                PDV.glCommander.GravarLog("Fim Impressão: " & Now(), True, "", "")

                f.Dispose()

            Else
                tblTemp.Add("", Nothing, Recordset.TP.Any)
                tblTemp.Add("ECFStatus", 2, Recordset.TP.Any)
                dbCupomLite.Execute("UPDATE Movimento " & tblTemp.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")
            End If

            PDV.glCommander.GravarLog("Fim Impressão: " & Now(), True, "", "")
        End If

        ' TEF conclusion runs after every close that gets this far, for both models, but a CFOP
        ' 5949 coupon's (PDV.GerarCupomTEFTransacao) transaction was confirmed before it.
        If byCFOP5949 Then
        ElseIf PDV.glTblPDVTerminal.Item("TEFDedicado") >= 2 Then
            ' The new TEF mode concludes through TEFNovoConcluirOperacao. The legacy mode opens
            ' the conclusion dialog only when a TEF transaction or a legacy TEF state of 1, 2 or 4
            ' exists.
            TEFNovo.TEFNovoConcluirOperacao()
        Else
            If TEF.glTEFs.Count > 0 Or TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 2 Or TEF.glTEFDiscadoRealizado = 4 Then
                Dim f As New frmTEF(frmTEF.TEFAcao.ConcluirOperacao, "", "", False)
                f.ShowDialog()
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Brings a model 55 note from the back office into the local tables. It finds the back-office
    ''' order, copies the newest NF-e's status, number and XMLs, and waits until an accepted status
    ''' appears. A cancellation found only remotely is applied locally, and for the A4 layout the
    ''' DANFE PDF is shown. Returns False when the order is missing or the operator stops the wait,
    ''' and True otherwise.
    ''' </summary>
    Public Function NFeAtualizarVisualizar(byControle As String, Optional byControleGeral As Double = 0, Optional byVisualizar As Boolean = True) As Boolean
        Dim tblNFe As New CentralCompumate.Net.Recordset
        Dim tblPDF As New CentralCompumate.Net.Recordset
        Dim tblNfeLite As New SQLiteData.RecordsetSQLite
        Dim strSQL As String
        Dim byStatus As Integer = 0
        Dim byStatusCancelar As Integer = 0
        Dim lTentativas As Integer = 0


        ' The local status before the sync is kept to detect a cancellation that appears only in
        ' the back office. It stays 0 when there is no local row.
        tblNfeLite.Open("SELECT Status, StatusCancelar FROM MovimentoNFE WHERE Controle = '" & TextoSQL(byControle) & "'", dbCupomLite, True, 0, 10, 0)
        If Not tblNfeLite.EOF Then
            byStatus = tblNfeLite.Item("Status")
            byStatusCancelar = tblNfeLite.Item("StatusCancelar")
        End If

        If byControleGeral = 0 Then
            ' The back-office order is found by a fixed Comprovantes text that embeds the local
            ' control, so both sides must keep that exact wording.
            OpenService(tblPDF, "SELECT Controle FROM Movimento WHERE Comprovantes = 'Pedido gerado pelo CaldaRio Controle = " & TextoSQL(byControle) & "'", "Movimento", "GERAL", False, True, 0)
            If Not tblPDF.EOF Then
                byControleGeral = tblPDF.Fields("Controle")
            Else
retonfe:
                ' Yes cancels the sale with status 4 and No does nothing. Either way the method
                ' returns False. Any other answer jumps back and asks again.
                Select Case MsgBoxNovo(
                        "NF-e não encontrada na retaguarda!" & vbNewLine &
                        "Deseja cancelar a venda?" _
                        , "Mensagem", frmMensagem.TipoMensagem.MensagemYesNoCancel, 3)

                    Case DialogResult.Yes
                        Dim objNFCeGera As New NFCeGera

                        objNFCeGera.CancelarNFCe(byControle, 4,
                                                        dbCupomLite,
                                                        dbGeralLite)
                    Case DialogResult.No
                    Case Else
                        GoTo retonfe
                End Select

                Return False
            End If
        End If

        'NFe
        strSQL =
            "SELECT TOP 1 MovimentoNFE.DANFE, MovimentoNFE.Status, MovimentoNFE.StatusCancelar, MovimentoNFE.MensagemErro, PDF.Arquivo, 
                    MovimentoNFE.Chave, MovimentoNFE.Protocolo, MovimentoNFE.NotaNFE, MovimentoNFE.DataProtocolo, MovimentoNFE.NotaNFE, MovimentoNFE.SerieNFE,
                    NFE.Xml, NFE.retEnviNFE, NFE.retConsReciNFe, NFE.consReciNFe, NFE.retCancNFe, NFE.cancNFe, NFE.retConsSitNFe, 
                    NFE.consSitNFe, NFE.XMLDistribuicaoCancelamento, NFE.XMLDistribuicao, NFE.XMLDistribuicaoInutilizacao, NFE.DataAlt, 
                    NFE.OperadorAlt
                    FROM GERAL..MovimentoNFE
                    LEFT JOIN DOCE..PDF ON PDF.ControleOrigem = MovimentoNFE.Controle AND Tipo = 'NF-e'
                    LEFT JOIN NFE..NFE ON NFE.Controle = MovimentoNFE.Controle
                    WHERE MovimentoNFE.ControleOriginal = " & byControleGeral & "
                    ORDER BY MovimentoNFE.NotaNFE DESC"
        OpenService(tblPDF, strSQL, "PDFNFe", "GERAL", False, True, 0)

        ' The message shows Yes/No/Cancel buttons, but the answer is not read and the method
        ' returns True.
        If tblPDF.EOF Then
            MsgBoxNovo(
                "NF-e não encontrada na retaguarda!" & vbNewLine &
                "Se a NF-e foi cancelada ou inutilizada, apagar o pedido na retaguarda." _
                , "Mensagem", frmMensagem.TipoMensagem.MensagemYesNoCancel, 3)

            Return True
        End If

retorno:
        ' Only statuses 2, 3, 4 and 6 are copied locally. Any other status is re-read once a
        ' second; every 30 tries the operator chooses to go on or to stop and return False.
        If tblPDF.Fields("Status") = 2 Or tblPDF.Fields("Status") = 3 Or tblPDF.Fields("Status") = 4 Or
            tblPDF.Fields("Status") = 6 Then

            ' Movimento takes the back-office number and series, and glTblMovimento is requeried
            ' so the rest of the program sees them.
            tblNFe.Clear()
            tblNFe.Add("Nota", tblPDF.Fields("NotaNFE"), Recordset.TP.Integer)
            tblNFe.Add("Serie", tblPDF.Fields("SerieNFE"), Recordset.TP.String)
            tblNFe.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Date)
            dbCupomLite.Execute("UPDATE Movimento " & tblNFe.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")
            PDV.glTblMovimento.Requery()

            tblNFe.Clear()

            ' A back-office status of 4 is stored locally as 3. The A4 check below still reads 4
            ' from the back-office row.
            If tblPDF.Fields("Status") = 4 Then 'NF-e denegada
                tblNFe.Add("Status", 3, Recordset.TP.Integer)
            Else
                tblNFe.Add("Status", tblPDF.Fields("Status"), Recordset.TP.Integer)
            End If

            tblNFe.Add("StatusCancelar", tblPDF.Fields("StatusCancelar"), Recordset.TP.Integer)
            tblNFe.Add("Chave", tblPDF.Fields("Chave"), Recordset.TP.String)
            tblNFe.Add("Protocolo", tblPDF.Fields("Protocolo"), Recordset.TP.Integer)
            tblNFe.Add("MensagemErro", tblPDF.Fields("MensagemErro"), Recordset.TP.String)
            tblNFe.Add("DANFE", tblPDF.Fields("DANFE"), Recordset.TP.Integer)
            tblNFe.Add("DataProtocolo", tblPDF.Fields("DataProtocolo"), Recordset.TP.Date)
            tblNFe.Add("NotaNFE", tblPDF.Fields("NotaNFE"), Recordset.TP.Integer)
            tblNFe.Add("SerieNFE", tblPDF.Fields("SerieNFE"), Recordset.TP.String)
            tblNFe.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Date)
            tblNFe.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Integer)
            dbCupomLite.Execute("UPDATE MovimentoNFE " & tblNFe.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")

            Dim tblTemp As New SQLiteData.RecordsetSQLite
            ' Upsert: the NFE row is updated when one exists for the control, otherwise inserted
            ' with Controle added.
            tblTemp.Open("SELECT Controle FROM NFE WHERE Controle = '" & TextoSQL(byControle) & "'", dbCupomLite, True, 0, 10, 0)

            tblNFe.Clear()

            tblNFe.Add("Xml", tblPDF.Fields("Xml"), Recordset.TP.String)
            tblNFe.Add("retEnviNFE", tblPDF.Fields("retEnviNFE"), Recordset.TP.String)
            tblNFe.Add("retConsReciNFe", tblPDF.Fields("retConsReciNFe"), Recordset.TP.String)
            tblNFe.Add("consReciNFe", tblPDF.Fields("consReciNFe"), Recordset.TP.String)
            tblNFe.Add("retCancNFe", tblPDF.Fields("retCancNFe"), Recordset.TP.String)
            tblNFe.Add("cancNFe", tblPDF.Fields("cancNFe"), Recordset.TP.String)
            tblNFe.Add("retConsSitNFe", tblPDF.Fields("retConsSitNFe"), Recordset.TP.String)
            tblNFe.Add("consSitNFe", tblPDF.Fields("consSitNFe"), Recordset.TP.String)
            tblNFe.Add("XMLDistribuicaoCancelamento", tblPDF.Fields("XMLDistribuicaoCancelamento"), Recordset.TP.String)
            tblNFe.Add("XMLDistribuicao", tblPDF.Fields("XMLDistribuicao"), Recordset.TP.String)
            tblNFe.Add("XMLDistribuicaoInutilizacao", tblPDF.Fields("XMLDistribuicaoInutilizacao"), Recordset.TP.String)
            tblNFe.Add("DataAlt", tblPDF.Fields("DataAlt"), Recordset.TP.Date)
            tblNFe.Add("OperadorAlt", tblPDF.Fields("OperadorAlt"), Recordset.TP.Integer)

            If Not tblTemp.EOF Then
                dbCupomLite.Execute("UPDATE NFE " & tblNFe.Update(False) & " WHERE Controle = '" & TextoSQL(byControle) & "'")
            Else
                tblNFe.Add("Controle", byControle, Recordset.TP.String)
                dbCupomLite.Execute("INSERT INTO NFE " & tblNFe.Insert(False))
            End If

            ' Local cancellation runs only when the back office has StatusCancelar 3, 4, 6 or 7
            ' and the local value was none of these, so a repeated sync does not cancel twice.
            ' Example: local 0 and remote 3 calls CancelarNFCe with the back-office Status.
            If Not byStatusCancelar = 3 And Not byStatusCancelar = 4 And Not byStatusCancelar = 6 And Not byStatusCancelar = 7 And (tblPDF.Fields("StatusCancelar") = 3 Or tblPDF.Fields("StatusCancelar") = 4 Or tblPDF.Fields("StatusCancelar") = 6 Or tblPDF.Fields("StatusCancelar") = 7) Then
                Dim objNFCeGera As New NFCeGera

                objNFCeGera.CancelarNFCe(byControle, tblPDF.Fields("Status"),
                                                    dbCupomLite,
                                                    dbGeralLite)
            End If

            ' For A4 with status 3 or 4, the loop polls once a second until DANFE is 2 or 3, with
            ' no limit. Only DANFE 3 with byVisualizar writes and opens the PDF.
            If glLayoutImpresaoNFe = "A4" Then

                If tblPDF.Fields("Status") = 3 Or tblPDF.Fields("Status") = 4 Then 'NF-e autorizada

                    Do While True
                        'pdf
                        If tblPDF.Fields("DANFE") = 2 Or tblPDF.Fields("DANFE") = 3 Then

                            If tblPDF.Fields("DANFE") = 3 And byVisualizar Then
                                'byte() para PDF
                                If System.IO.Directory.Exists(glCommander.Path & "\NFe") Then
                                    ' The NFe folder under glCommander.Path is deleted and
                                    ' recreated each time, so it only ever holds the current file,
                                    ' for example NFe1501.pdf.
                                    System.IO.Directory.Delete(glCommander.Path & "\NFe", True)
                                End If
                                System.IO.Directory.CreateDirectory(glCommander.Path & "\NFe")

                                Dim byFileName As String = glCommander.Path & "\NFe\NFe" & tblPDF.Fields("NotaNFE") & ".pdf"

                                ' Arquivo is read as a string and turned into bytes with the
                                ' system default code page before it is written.
                                Dim byArquivo As Byte() = System.Text.Encoding.Default.GetBytes(tblPDF.Fields("Arquivo"))

                                System.IO.File.WriteAllBytes(byFileName, byArquivo)

                                Dim NFCe_PDF As New CentralNFe.Net.NFCePDF
                                NFCe_PDF.VisualizarPDF(byFileName, True, True, "NF-e", PDV.glImpressora)
                                NFCe_PDF.Dispose()
                            End If
                            Exit Do
                        Else
                            Threading.Thread.Sleep(1000)
                            RequeryService(tblPDF)
                        End If
                    Loop
                End If

            End If

        Else
            ' Retries are counted. The operator is asked at the 30th, 60th and later tries, about
            ' every 30 seconds; Retry keeps polling and Cancel returns False.
            lTentativas += 1
            If lTentativas Mod 30 = 0 AndAlso MsgBox("NF-e ainda não autorizada na retaguarda." & vbNewLine &
                      PDV.glCommander.ValNull(tblPDF.Fields("MensagemErro"), ""), MsgBoxStyle.Exclamation + MsgBoxStyle.RetryCancel,
                      "Atenção") = vbCancel Then
                Return False
            End If
            Threading.Thread.Sleep(1000)
            RequeryService(tblPDF)
            GoTo retorno
        End If
        Return True

    End Function

    ''' <summary>
    ''' Prints a cash supply slip when byIndice is 1 and a withdrawal slip for any other index,
    ''' glSuprimentoSangriaVias times, through ImprimirTextoBinario. No note or content type is
    ''' passed, so nothing goes into Impressao. bySomenteGravar True therefore produces neither
    ''' storage nor print.
    ''' </summary>
    Public Function Numerario(byIndice As Byte, byValor As Double, byTexto As String, Optional byDataHora As String = "", Optional bySomenteGravar As Boolean = False) As Boolean
        Dim byVisualizar As Boolean = False

        ' Preview replaces printing when a debugger with logging is attached.
        If Diagnostics.Debugger.IsLogging() Then
            byVisualizar = True
        End If


        Dim Nfce As New CentralNFe.Net.PDFNFCeNovo(PDV.glCodigoOperador, PDV.glNomeOperador, PDV.glCodigoTerminal,
                                               PDV.gltblFilial.Item("Nome"),
                                               PDV.gltblFilial.Item("Documento"),
                                               PDV.gltblFilial.Item("IE"),
                                               PDV.gltblFilial.Item("Endereco"),
                                               PDV.gltblFilial.Item("NumeroEndereco"),
                                               PDV.gltblFilial.Item("Bairro"),
                                               PDV.gltblFilial.Item("Cidade"),
                                               PDV.gltblFilial.Item("UF"),
                                               PDV.gltblFilial.Item("Fone"),
                                               PDV.gltblFilial.Item("LogoBase64"),
                                               PDV.glCasasDecimaisNFCe)

        byTexto = Trim(byTexto)

        If byTexto <> "" Then
            byTexto = Nfce.MontaLinha(byTexto, False, False, True, True)
        End If

        ' The value is always appended. The format gives two decimals and the current culture's
        ' group separator; under a Brazilian culture, 1234.5 prints as R$ 1.234,50.
        byTexto = byTexto & Nfce.MontaLinha("R$ " & Format(byValor, "###,###,##0.00"), False, False, True, True)


        Dim byDescricao As String = ""
        Dim i As Integer
        ' The title is rebuilt on each copy, and a non-empty byDataHora is appended after three
        ' spaces.
        For i = 1 To PDV.glSuprimentoSangriaVias
            If byIndice = 1 Then
                'suprimento
                byDescricao = "S U P R I M E N T O"
            Else
                byDescricao = "S A N G R I A"
            End If

            If byDataHora <> "" Then
                byDescricao = byDescricao & "   " & byDataHora
            End If

            Call ImprimirTextoBinario(byTexto, "", byDescricao, byVisualizar:=byVisualizar, bySomenteGravar:=bySomenteGravar)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns True even when PDV.CancelarMovimentoItem fails. The failure only produces a message.
    ''' </summary>
    Public Function CancelarItem(byControleItem As String) As Boolean

        CancelarItem = False

        If PDV.CancelarMovimentoItem(byControleItem) = False Then
            MsgBox("Não foi possível excluir ITEM CANCELADO", MsgBoxStyle.Critical, "Atenção")
        End If

        CancelarItem = True

    End Function

    ''' <summary>
    ''' Returns the highest Item number of the current sale. MAX over no rows still yields one null
    ''' row, so the first branch runs and ValNull turns the null into the result.
    ''' </summary>
    Public Function LerUltimoItem() As Long
        Dim tblTemp As New SQLiteData.RecordsetSQLite

        tblTemp.Open("SELECT MAX(Item) AS UltimoItem FROM MovimentoItem WHERE ItemControle = '" & TextoSQL(PDV.glTblMovimento.Item("Controle").ToString) & "'", dbCupomLite, True, 0, 10, 0)

        If Not tblTemp.EOF Then
            Return PDV.glCommander.ValNull(tblTemp.Item("UltimoItem"), "**")
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Sends two raw control sequences to the printer named in glImpressora. Only setting
    ''' PrinterName is guarded. The sends' results are not checked, and the function returns True
    ''' once the name is accepted.
    ''' </summary>
    Public Function AbrirGaveta() As Boolean

        Dim AbreGaveta As String
        Dim SangriaCupom As String
        Dim impressora_Texto As Drawing.Printing.PrintDocument

        AbreGaveta = Chr(27) & "v" & Chr(140)
        SangriaCupom = Chr(27) + "p" + "07" + "y" + ""

        impressora_Texto = New Drawing.Printing.PrintDocument

        Try
            impressora_Texto.PrinterSettings.PrinterName = glImpressora
        Catch ex As Exception
            MsgBox("Não foi possível carregar impressora Não Fiscal. Reconfigure no painel de controle do windows e depois carregue novamente no sistema.")
            Return False
        End Try

        CentralNFe.Net.RawPrinterHelper.SendStringToPrinter(impressora_Texto.PrinterSettings.PrinterName, AbreGaveta)

        CentralNFe.Net.RawPrinterHelper.SendStringToPrinter(impressora_Texto.PrinterSettings.PrinterName, (SangriaCupom))

        AbrirGaveta = True
    End Function

    ''' <summary>
    ''' Loads an A1 certificate from a Base64 PFX and its password. A DBNull, empty or zero-length
    ''' value throws the "não encontrado ou inválido" exception. Invalid Base64 or a wrong password
    ''' throws from Convert or the X509Certificate2 constructor instead.
    ''' </summary>
    Public Function ObterCertificado(byCertificadoBase64 As Object, ByVal bySenha As String) As X509Certificate2
        Dim Certificado As New X509Certificate2

        Dim byASN As Byte() = Nothing
        ' AndAlso keeps DBNull from being compared with "".
        If Not IsDBNull(byCertificadoBase64) AndAlso byCertificadoBase64 <> "" Then
            byASN = Convert.FromBase64String(byCertificadoBase64)
        End If

        If IsNothing(byASN) Then
            Throw New Exception("Certificado Digital A1 não encontrado ou inválido")
        ElseIf byASN.Length = 0 Then
            Throw New Exception("Certificado Digital A1 não encontrado ou inválido")
        End If

        Certificado = New X509Certificate2(byASN, bySenha)

        Return Certificado
    End Function

    ''' <summary>
    ''' Returns True when emission must be blocked. That happens when there is no Filial row or the
    ''' certificate can't be loaded. It also happens when an expired certificate or a missing token
    ''' is acknowledged with Cancel. It returns False at once when notes are printed later, no
    ''' certificate is stored and this is not the contingency screen. With byLoad, a warning appears
    ''' within one month of expiry, at most once a day per terminal and never on self-checkout.
    ''' </summary>
    Public Function CertificadoVencido(byLoad As Boolean, Optional byTelaContingencia As Boolean = False) As Boolean

        Dim objX509 As New X509Certificate2
        Dim tblCommand As New SQLiteData.RecordsetSQLite
        Dim byDateLoadValidador As Date
        Dim byData As String
        Dim byUtilizaPosteriormente As Boolean

        tblCommand.Open("SELECT NFCeToken, CertificadoBase64, CertificadoSenha, NFCeQRCodeVersao FROM Filial WHERE Codigo = " & glTblPDVTerminal.Item("Filial"), dbGeralLite, True, 0, 10, 0)

        If tblCommand.EOF Then
            Return True
        End If

        byUtilizaPosteriormente = (glImprimirNFCePosteriormente And PDV.glCommander.ValNull(tblCommand.Item("CertificadoBase64"), "") = "") And Not byTelaContingencia

        If byUtilizaPosteriormente Then
            Return False
        End If

        ' The last validation date defaults to yesterday. With byLoad and no saved entry, the
        ' near-expiry warning therefore shows; a saved date of today suppresses it.
        byDateLoadValidador = DateAdd(DateInterval.Day, -1, Today)

        If byLoad Then
            byData = BuscaEntradaPadraoSQLite(glCommander, "PDVDataUltimaValidacaoCertificado" & glCodigoTerminal, dbLocalLite)

            If byData <> "" Then
                byDateLoadValidador = byData
            End If
        End If

        Try
            objX509 = ObterCertificado(tblCommand.Item("CertificadoBase64"), tblCommand.Item("CertificadoSenha"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return True
        End Try

        If IsDate(objX509.NotAfter) Then

            ' "M" subtracts one month from NotAfter. A certificate expiring in 20 days is inside
            ' the window, and one expiring in 40 days skips the whole block.
            If DateAdd("M", -1, objX509.NotAfter) < CDate(Today & " " & TimeOfDay.TimeOfDay.ToString) Then
retornoValidade:
                ' Retry re-checks the same certificate without reloading it, so an expired
                ' certificate shows the message again. Only Cancel leaves, returning True.
                If CDate(Today & " " & TimeOfDay.TimeOfDay.ToString) > objX509.NotAfter Then

                    If MsgBox("Certificado vencido em " & objX509.NotAfter & "." & vbNewLine &
                                  "Não é possível emitir cupom/nota com o certificado vencido!" & vbNewLine &
                                  "Renove seu certificado e carregue o mesmo no sistema para voltar a emitir cupom/nota." & vbNewLine &
                                  "Caso não saiba carregar o certificado renovado entre em contato com o suporte da Exemplo Sistemas.", MsgBoxStyle.Critical + MsgBoxStyle.RetryCancel,
                                  "Atenção") = vbCancel Then

                        Return True
                    End If

                    GoTo retornoValidade

                Else

                    If byLoad Then
                        If Not glTerminalSelfCheckout = 1 Then
                            If byDateLoadValidador < Today Then
                                ' The date is saved before the warning, which limits it to once a
                                ' day. Retry goes through the check again and shows it again,
                                ' while Cancel continues to the token check.
                                GravaEntradaPadraoSQLite(glCommander, "PDVDataUltimaValidacaoCertificado" & glCodigoTerminal, Today, dbLocalLite, 0)

                                If MsgBox("Certificado válido até " & objX509.NotAfter & "." & vbNewLine &
                                  "Renove seu certificado e carregue o mesmo no sistema antes do vencimento!", MsgBoxStyle.Exclamation + MsgBoxStyle.RetryCancel,
                              "Atenção") <> vbCancel Then
                                    GoTo retornoValidade
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If


        ' The token is required only when a certificate is stored and the QR code version is not
        ' "3.00". Retry asks again and Cancel returns True.
        If (PDV.glCommander.ValNull(tblCommand.Item("CertificadoBase64"), "") <> "") Then
            'NFCeQRCodeVersao 3.00 Somente

            If Trim(tblCommand.Item("NFCeToken")) = "" And
                (PDV.glCommander.ValNull(tblCommand.Item("NFCeQRCodeVersao"), "") <> "3.00") Then
retornoToken:
                If MsgBox("Token não informado no cadastro da filial!", MsgBoxStyle.Critical + MsgBoxStyle.RetryCancel,
                          "Atenção") = vbCancel Then
                    Return True
                End If

                GoTo retornoToken
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Appends one Impressao row with a new Guid as Controle and Sequencia set to the note's
    ''' current maximum plus one; a note with rows 1 and 2 gets 3. An empty content or note control
    ''' stores nothing. ImprimirCupom prints in this Sequencia order.
    ''' </summary>
    Public Sub GravaImpressao(byControleNota As String, byConteudoBase64 As String, byConteudoTipo As String)
        If byConteudoBase64 = "" Or byControleNota = "" Then
            Exit Sub
        End If

        Dim tblImpressao As New CentralCompumate.Net.Recordset
        Dim tblImpressaoLite As New SQLiteData.RecordsetSQLite
        Dim ControleImpressao As Guid
        ControleImpressao = Guid.NewGuid()
        tblImpressaoLite.Open("SELECT MAX(Sequencia) AS Sequencia FROM Impressao WHERE ControleNota = '" & TextoSQL(byControleNota) & "'", dbCupomLite, True, 0, 10, 0)

        tblImpressao.Add("", Nothing, Recordset.TP.Any)
        tblImpressao.Add("Controle", ControleImpressao.ToString, Recordset.TP.String)
        tblImpressao.Add("ControleNota", byControleNota, Recordset.TP.String)
        tblImpressao.Add("Sequencia", PDV.glCommander.ValNull(tblImpressaoLite.Item("Sequencia"), "**") + 1, Recordset.TP.Integer)
        tblImpressao.Add("ConteudoTipo", byConteudoTipo, Recordset.TP.String)
        tblImpressao.Add("Conteudo", byConteudoBase64, Recordset.TP.String)
        tblImpressao.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Date)
        tblImpressao.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Integer)
        dbCupomLite.Execute("INSERT INTO Impressao " & tblImpressao.Insert(False))

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value fits inside a quoted SQL literal, for example a'b becomes
    ''' a''b.
    ''' </summary>
    Private Function TextoSQL(byValor As String) As String
        Return Replace(byValor, "'", "''")
    End Function
End Class
