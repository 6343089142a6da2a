' Settles bank slips (MovtoBanco) for this terminal using the payments staged in LiquidacaoTemp.
' The method walks the ExtratoCC rows flagged for payment and marks each slip as paid. For every
' title instalment linked to a slip, it inserts TituloParcelas rows that split each staged
' payment, plus any surcharge and change, in proportion to the instalment's share of the total.
' LiquidacaoTemp.ValorUtilizado is the shared state: each allocation raises it, and every
' instalment re-reads it, so later instalments only see what is left. Receipts are printed either
' per slip or once at the end as a combined text.
Imports CentralCompumate.Net

Partial Public Class frmLiquidacaoManutencao
    Inherits Form

    ''' <summary>
    ''' The two optional arguments are parallel comma-separated lists: entry i of the first is a TEF
    ''' transaction GUID and entry i of the second is the LiquidacaoTemp AutoNumero it belongs to,
    ''' so the second list must have at least as many entries as the first. The result is False on
    ''' any early exit and True only after every flagged ExtratoCC row has been processed.
    ''' </summary>
    Public Function GravacaoBoletos(Optional byControleTEFTransacao As String = "", Optional byControleTEFTransacaoLiquidacaoTempAutoNumero As String = "") As Boolean

        Dim tblCRPMovtoBanco As New Recordset
        Dim tblMovtoBancoOcorrencia As New Recordset
        Dim lgForcli As Long
        ' dbAcrescimo is the amount paid above the slip's face value; dbAcrescimoUsed is the part
        ' given to the current title, and dbAcrescimoDividido is the running sum already written,
        ' so the last title can take the remainder.
        Dim dbJuro, dbAcrescimoDividido, dbAcrescimoUsed As Decimal, dbAcrescimo As Decimal
        Dim lgParcela As Long
        Dim dbTitulo As Double
        Dim dbValorPagoParcela, dbLimiteCredito As Decimal
        ' Holds the surcharge as a fraction of the amount paid on the slip; it is the factor used
        ' to give non-last titles their part of the surcharge.
        Dim dbPorcentagemLimiteCreditoUsado As Double
        Dim lgFilial As Integer

        Dim dbControleTitulo As Double
        Dim strDataVcto As String
        Dim lgBanco As Long
        Dim lgTipoSituacao As Long
        Dim strNomeForcli As String = ""

        Dim tblCRPExtratoCC As New Recordset
        Dim tblCRPTitulo As New Recordset
        Dim tblCRPTituloParcelas As New Recordset
        Dim tblCRPTituloParcelasSaldo As New Recordset
        Dim tblSQLiteTempLiquidacaoTemp As New Recordset

        Dim strData As String
        Dim lgPortador As Long
        Dim lgSituacao As Long
        Dim strComentario As String
        Dim strMensgCRPMovtoBanco As String

        Dim tblTempTipoContasGeral As New Recordset
        Dim tblGravacao As New Recordset

        ' Becomes True only when the outer loop finishes, and is the value the function returns.
        Dim blnTudoLiquidado As Boolean = False
        ' Collects the combined receipt body when one of the single-receipt settings is on; it
        ' stays empty otherwise.
        Dim strData2 As String = ""

        Dim lgTipoTrocoSistema As Long = 0
        ' dbValorLiquidado is what has been allocated to the current instalment; dbValorTrocoUsado
        ' is the change already written, so the last instalment can receive the rest of it.
        Dim dbValorLiquidado, dbValorParceloa, dbValorTrocoUsado, dbValorTroco As Decimal
        Dim byComentarioTroco As String = ""
        Dim dbValorPagamento As Decimal
        ' Comma-separated Controle ids of every TituloParcelas row inserted during the whole run,
        ' never reset between instalments; the top-up updates further narrow it by ControleTitulo,
        ' Parcela and Tipo.
        Dim strControleTituloParcelas As String = ""


        ' Starts as failure, so every Exit Function below reports False to the caller.
        GravacaoBoletos = False

        strData = ""
        lgPortador = 0
        lgSituacao = 0

        dbValorPagamento = 0

        dbValorTrocoUsado = 0
        dbJuro = 0

        ' The TIPOTROCO setting gives the Tipo code for change rows; a value of zero or less means
        ' no change rows are written.
        lgTipoTrocoSistema = glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "TIPOTROCO", dbGeralLite), "**")
        ' Computed once before any loop, and used as the Comentario of every change row.
        byComentarioTroco = RatearTroco()

        ' The staged payments of this terminal; with none there is nothing to settle and the
        ' method returns False.
        OpenService(tblSQLiteTempLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & glCommander.IDTerminal, "LiquidacaoTemp", "CRP0001")

        If tblSQLiteTempLiquidacaoTemp.EOF Then
            Exit Function
        Else
            ' strData is always empty at this point, so the DataPgto of the first staged row
            ' becomes the single date used for every row written.
            If strData = "" Then
                strData = tblSQLiteTempLiquidacaoTemp.Fields("DataPgto")
            End If

            ' Stamped as Terminal on every TituloParcelas row inserted below.
            Dim Terminal As Long = glCodigoTerminal
            Dim Comando As String

            ' TotalEmAberto includes late interest only when PgtoComJuro is set. For example, with
            ' SaldoParcela 110 and JuroAtraso 10, a row with PgtoComJuro gives TotalEmAberto 110
            ' and JuroAtraso 10, while one without it gives 100 and 0.
            Comando = "SELECT ExtratoCC.Controle AS ControleTitulo, ExtratoCC.Parcela, ExtratoCC.Situacao, ExtratoCC.Portador, ExtratoCC.DataVcto, ExtratoCC.Comentario, ExtratoCC.Titulo," &
                        " (CASE WHEN ExtratoCC.PgtoComJuro <> 0 THEN ExtratoCC.SaldoParcela ELSE ExtratoCC.SaldoParcela - ExtratoCC.JuroAtraso END) AS TotalEmAberto, Titulo.Serie," &
                        " (CASE WHEN ExtratoCC.PgtoComJuro <> 0 THEN ExtratoCC.JuroAtraso ELSE 0 END) AS JuroAtraso, ExtratoCC.Forcli, ExtratoCC.NomeForcli, Forcli.LimiteCredito"
            Comando &= " FROM ExtratoCC "
            ' ExtratoCC.Controle is matched against MovtoBanco.Codigo, so each ExtratoCC row
            ' identifies a slip.
            Comando &= " INNER JOIN GERAL..MovtoBanco AS MovtoBanco ON ExtratoCC.Controle = MovtoBanco.Codigo"
            Comando &= " INNER JOIN GERAL..Forcli AS Forcli ON MovtoBanco.Forcli = Forcli.Codigo"
            Comando &= " INNER JOIN Titulo ON ExtratoCC.Controle = Titulo.Controle"
            Comando &= " WHERE ExtratoCC.IDTerminal = " & glCommander.IDTerminal
            Comando &= " AND (ExtratoCC.PgtoComJuro <> 0 Or ExtratoCC.PgtoSemJuro <> 0)"
            ' Oldest due dates come first. The last row of this ordering is the one whose change
            ' share is taken as the remainder, not as a proportion.
            Comando &= " ORDER BY ExtratoCC.DataVcto, ExtratoCC.AutoNumero"

            OpenService(tblCRPExtratoCC, Comando, "ExtratoCC", "CRP0001")


            While tblCRPExtratoCC.EOF = False

                dbControleTitulo = tblCRPExtratoCC.Fields("ControleTitulo")

                ' Loads the slip together with the payer's name. Both are used for the paid-slip
                ' update and for the receipt.
                OpenService(tblCRPMovtoBanco, "SELECT MovtoBanco.*, Forcli.Nome FROM MovtoBanco INNER JOIN Forcli ON MovtoBanco.Forcli = Forcli.Codigo WHERE MovtoBanco.Codigo = " & dbControleTitulo, "MovtoBanco", "GERAL")

                ' A missing slip stops the whole run; updates already sent for earlier slips are
                ' not undone here.
                If tblCRPMovtoBanco.EOF = True Then
                    MsgBox("Problema ao tentar localizar o Bloqueto", MsgBoxStyle.Critical, "Mensagem")
                    Me.Cursor = Cursors.Default
                    Exit Function
                Else
                    ' For a slip in Situacao 1 or 2, which the prompt calls in process, the user
                    ' is offered a '02 - Pedido de Baixa' occurrence. The offer is made only when
                    ' the slip has no such occurrence yet.
                    If tblCRPMovtoBanco.Fields("Situacao") = 1 Or tblCRPMovtoBanco.Fields("Situacao") = 2 Then

                        OpenService(tblMovtoBancoOcorrencia, "select Auto from MovtoBancoOcorrencia where Movimento = '02 - Pedido de Baixa' and Controle = " & tblCRPMovtoBanco.Fields("Codigo"), "MovtoBancoOcorrencia", "GERAL")

                        If tblMovtoBancoOcorrencia.EOF = True Then
                            If MsgBox("Titulo(s) liquidado(s) com Boleto Em Processo." & vbCr & "Deseja gravar uma ocorrência com Pedido de Baixa?" & vbCr & vbCr & "OBS: Deve ser enviado o arquivo de remessa!", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                                ' Every field set in this method begins with this empty Add before
                                ' its columns are added. AtribuirDataOperador is then called
                                ' before the insert or update is built.
                                tblGravacao.Add("", Nothing, 0)
                                tblGravacao.Add("Controle", tblCRPMovtoBanco.Fields("Codigo"), 0)
                                tblGravacao.Add("dataocor", Today, 3)
                                tblGravacao.Add("Movimento", "02 - Pedido de Baixa", 2)
                                PDV.glCommander.AtribuirDataOperador(tblGravacao)
                                fGuid = Guid.NewGuid
                                ' The same fGuid is passed on each retry. The loop repeats until
                                ' ExecuteService reports success.
                                Do While Service.ExecuteService("insert into MovtoBancoOcorrencia " & tblGravacao.Insert, "GERAL", fGuid) = False
                                Loop
                            End If
                        End If

                    End If

                    ' These slip values are kept for the receipt printed after the slip's
                    ' instalments are processed.
                    dbTitulo = tblCRPMovtoBanco.Fields("titulo")
                    lgForcli = tblCRPMovtoBanco.Fields("forcli")
                    strNomeForcli = tblCRPMovtoBanco.Fields("nome")
                    ' The credit limit comes from the Forcli join in the ExtratoCC query, not from
                    ' the slip.
                    dbLimiteCredito = tblCRPExtratoCC.Fields("LimiteCredito")

                    lgFilial = tblCRPMovtoBanco.Fields("Filial")

                    lgParcela = tblCRPMovtoBanco.Fields("Parcela")
                    strDataVcto = tblCRPMovtoBanco.Fields("DataVcto")

                    lgBanco = tblCRPMovtoBanco.Fields("Banco")

                    lgTipoSituacao = tblCRPMovtoBanco.Fields("TipoSituacao")

                    ' The open total from ExtratoCC is treated as the amount the payer paid on
                    ' this slip.
                    dbValorPagoParcela = tblCRPExtratoCC.Fields("TotalEmAberto")

                    dbAcrescimo = 0
                    dbPorcentagemLimiteCreditoUsado = 0
                    dbAcrescimoUsed = 0
                    dbAcrescimoDividido = 0
                    ' Example: a TotalEmAberto of 110 on a slip worth 100 gives a surcharge of 10
                    ' and a factor of 10/110, about 0.0909. A payment at or below face value
                    ' leaves both at zero.
                    If dbValorPagoParcela > tblCRPMovtoBanco.Fields("Valor") Then
                        dbAcrescimo = dbValorPagoParcela - tblCRPMovtoBanco.Fields("Valor")
                        dbPorcentagemLimiteCreditoUsado = Convert.ToDouble(dbAcrescimo / dbValorPagoParcela)
                    End If

                    ' Keeps the slip's existing Mensagem and appends the settlement note after a
                    ' blank line.
                    strMensgCRPMovtoBanco = PDV.glCommander.ValNull(tblCRPMovtoBanco.Fields("Mensagem"), "")
                    If strMensgCRPMovtoBanco <> "" Then
                        strMensgCRPMovtoBanco &= vbCrLf & vbCrLf
                    End If
                    strMensgCRPMovtoBanco &= "TITULO LIQUIDADO SEM ARQUIVO DE RETORNO" & vbCrLf
                    strMensgCRPMovtoBanco &= "VALOR PAGO PELO SACADO: " & Format(dbValorPagoParcela, "###,###,##0.00") & vbCrLf
                    strMensgCRPMovtoBanco &= "DATA PGTO: " & strData

                    ' Records the amount paid, the surcharge and the payment date on the slip.
                    tblGravacao.Add("", Nothing, 0)
                    tblGravacao.Add("ValorPago", dbValorPagoParcela, 0)
                    tblGravacao.Add("AcrecimosPago", dbAcrescimo, 0)
                    tblGravacao.Add("DataPgto", strData, 3)
                    tblGravacao.Add("Mensagem", strMensgCRPMovtoBanco, 2)

                    ' The slip moves to Situacao 3 when LiquidarBoletoInformadoSemRetorno is 1 or
                    ' the slip was in Situacao 0. Otherwise its Situacao is left as it was.
                    If PDV.glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "LiquidarBoletoInformadoSemRetorno", dbGeralLite), "**") = 1 Or
                    tblCRPMovtoBanco.Fields("Situacao") = 0 Then
                        tblGravacao.Add("Situacao", 3, 1)
                    End If

                    PDV.glCommander.AtribuirDataOperador(tblGravacao)
                    fGuid = Guid.NewGuid
                    Do While Service.ExecuteService("UPDATE MovtoBanco " & tblGravacao.Update & " WHERE Codigo = " & tblCRPMovtoBanco.Fields("Codigo"), "GERAL", fGuid) = False
                    Loop

                End If

                ' One slip can cover several instalments; each linked MovtoBancoTitulos row is
                ' settled in turn.
                OpenService(tblCRPTitulo, "SELECT *  FROM MovtoBancoTitulos WHERE Codigo = " & tblCRPMovtoBanco.Fields("Codigo"), "MovtoBancoTitulos", "GERAL")

                While tblCRPTitulo.EOF = False

                    ' Loads the instalment row together with its TipoContas; if it is missing, the
                    ' run stops.
                    OpenService(tblCRPTituloParcelas, "SELECT * FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo WHERE TituloParcelas.Controle = " & " " & tblCRPTitulo.Fields("Controleparcela"), "TituloParcelas", "CRP0001")

                    If tblCRPTituloParcelas.EOF = True Then
                        MsgBox("Falha ao Liquidar Titulo Nº " & tblCRPTitulo.Fields("titulo") & " Parcela " & tblCRPTitulo.Fields("Parcela"), MsgBoxStyle.Critical, "Mensagem")
                        Exit Function
                    End If

                    ' The open balance is the sum of Valor times TipoAcao over every row of the
                    ' same title and parcela. Data, DataVcto and Tipo are taken from rows whose
                    ' TipoContas.Grupo is 1.
                    Comando = "SELECT TituloParcelas.Parcela, SUM(TituloParcelas.Valor * (TipoAcao * 1)) AS Valor, MAX(CASE TipoContas.Grupo WHEN 1 THEN TituloParcelas.Data END) AS Data,"
                    Comando &= " MAX(CASE TipoContas.Grupo WHEN 1 THEN TituloParcelas.DataVcto END) AS DataVcto, MAX(CASE TipoContas.Grupo WHEN 1 THEN TipoContas.Nome END) AS Tipo"
                    Comando &= " FROM TituloParcelas"
                    Comando &= " INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
                    Comando &= " WHERE ControleTitulo = " & tblCRPTituloParcelas.Fields("ControleTitulo") & " AND Parcela = " & tblCRPTitulo.Fields("Parcela")
                    Comando &= " GROUP BY TituloParcelas.Controletitulo, TituloParcelas.Parcela "
                    ' Balances of 0.5 or less return no row; a balance of 0.40, for example, makes
                    ' the method stop with the zero-balance message.
                    Comando &= " HAVING SUM(TituloParcelas.Valor * (TipoAcao * 1)) > 0.5"

                    OpenService(tblCRPTituloParcelasSaldo, Comando, "TituloParcelas", "CRP0001")

                    If tblCRPTituloParcelasSaldo.EOF Then
                        MsgBox("O título está com saldo zerado, ele não pode ser liquidado novamente!", MsgBoxStyle.Information, "Mensagem")
                        Exit Function
                    End If

                    ' Non-last titles get dbAcrescimo times the factor; the last one gets what is
                    ' left. With a surcharge of 10, a factor of 10/110 and two titles, the first
                    ' gets about 0.91 and the second about 9.09.
                    If dbAcrescimo > 0 Then
                        ' A row is taken as the last one when RecordCount equals its
                        ' AbsolutePosition.
                        If tblCRPTitulo.RecordCount = tblCRPTitulo.AbsolutePosition Then
                            dbAcrescimoUsed = dbAcrescimo - dbAcrescimoDividido
                        Else
                            dbAcrescimoUsed = Convert.ToDouble(dbAcrescimo * dbPorcentagemLimiteCreditoUsado)
                        End If
                    End If

                    ' Portador and Situacao are chosen afresh for each instalment, from the first
                    ' staged row that reaches them.
                    lgPortador = 0
                    lgSituacao = 0

                    dbValorLiquidado = 0

                    ' True only for the first staged row of each instalment, so that the surcharge
                    ' and change rows are written once per instalment.
                    Dim blnPegarPortadorSituacao As Boolean = True

                    Dim dbPorcentagemUsada As Decimal

                    ' The instalment's percentage of the form total, counting its surcharge part.
                    ' For example, a total of 200 with an instalment of 50 gives 25. When txtTotal
                    ' is not positive, txtPago is the divisor instead.
                    If txtTotal.Text > 0 Then
                        dbPorcentagemUsada = (100 / txtTotal.Text) * (tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed)
                    Else
                        dbPorcentagemUsada = (100 / txtPago.Text) * (tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed)
                    End If

                    ' Only the last title of the last ExtratoCC row receives the rest of txtTroco,
                    ' floored at zero. Every other instalment gets its percentage of the change,
                    ' cut down to cents.
                    If CDec(txtTroco.Text) > 0 Then
                        If tblCRPExtratoCC.RecordCount = tblCRPExtratoCC.AbsolutePosition And tblCRPTitulo.RecordCount = tblCRPTitulo.AbsolutePosition Then
                            dbValorTroco = CDec(txtTroco.Text) - dbValorTrocoUsado
                            If dbValorTroco < 0 Then
                                dbValorTroco = 0
                            End If
                        Else
                            dbValorTroco = Convert.ToDecimal((CDec(txtTroco.Text) * dbPorcentagemUsada) / 100)
                            ' Int(x*100)/100 truncates to cents. For example, change of 10 at
                            ' 33.333% gives 3.3333, which becomes 3.33.
                            dbValorTroco = Int(dbValorTroco * 100) / 100
                        End If
                    Else
                        dbValorTroco = 0
                    End If

                    ' Reopened for each instalment, so the ValorUtilizado already raised by
                    ' earlier instalments is read fresh.
                    OpenService(tblSQLiteTempLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & glCommander.IDTerminal, "LiquidacaoTemp", "CRP0001")

                    While tblSQLiteTempLiquidacaoTemp.EOF = False

                        ' The staged row's Portador is used when positive; otherwise the
                        ' instalment's own Portador is used. It is set once per instalment.
                        If lgPortador = 0 Then
                            If tblSQLiteTempLiquidacaoTemp.Fields("Portador") > 0 Then
                                lgPortador = tblSQLiteTempLiquidacaoTemp.Fields("Portador")
                            Else
                                lgPortador = tblCRPTituloParcelas.Fields("Portador")
                            End If
                        End If

                        If lgSituacao = 0 Then
                            If tblSQLiteTempLiquidacaoTemp.Fields("Situacao") > 0 Then
                                lgSituacao = tblSQLiteTempLiquidacaoTemp.Fields("Situacao")
                            Else
                                lgSituacao = tblCRPTituloParcelas.Fields("Situacao")
                            End If
                        End If

                        ' The slip code is padded to six digits, so 42 becomes 000042. The staged
                        ' row's comment follows on a new line.
                        strComentario = "LIQUIDACAO POR BLOQUETO " & Format(tblCRPMovtoBanco.Fields("Codigo"), "000000")
                        If Trim(tblSQLiteTempLiquidacaoTemp.Fields("Comentario")) <> "" Then
                            strComentario &= vbCrLf & tblSQLiteTempLiquidacaoTemp.Fields("Comentario")
                        End If

                        ' The staged payment minus its change, times the percentage, cut down to
                        ' cents. Example: Valor 100, Troco 0, ValorUtilizado 80 and 25% give 25.
                        ' Since 80+25 exceeds 100, the share is capped at 20.
                        dbValorParceloa = (((tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco")) * dbPorcentagemUsada) / 100)
                        dbValorParceloa = Int(dbValorParceloa * 100) / 100
                        If tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado") + tblSQLiteTempLiquidacaoTemp.Fields("Troco") + dbValorParceloa > tblSQLiteTempLiquidacaoTemp.Fields("Valor") Then
                            dbValorParceloa = (tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco")) - tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado")
                        End If

                        fGuid = Guid.NewGuid
                        ' Commas are swapped for dots so a decimal written with a comma separator
                        ' becomes a valid SQL number. The update also runs when the share is zero.
                        Do While Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = " & Replace(PDV.glCommander.ValNull(tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado"), "**") + dbValorParceloa, ",", ".") & " WHERE AutoNumero = " & tblSQLiteTempLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid) = False
                        Loop

                        dbValorLiquidado = dbValorLiquidado + dbValorParceloa

                        ' Staged rows whose share is zero produce no TituloParcelas row.
                        If dbValorParceloa > 0 Then
                            tblGravacao.Add("", Nothing, 0)
                            tblGravacao.Add("ControleTitulo", tblCRPTituloParcelas.Fields("ControleTitulo"), 1)
                            tblGravacao.Add("Parcela", tblCRPTituloParcelas.Fields("Parcela"), 1)
                            tblGravacao.Add("Tipo", tblSQLiteTempLiquidacaoTemp.Fields("Tipo"), 1)
                            tblGravacao.Add("Situacao", lgSituacao, 1)
                            tblGravacao.Add("FilialOrigem", fFilialPadrao, 1)
                            tblGravacao.Add("Portador", lgPortador, 1)
                            tblGravacao.Add("Comentario", strComentario, 2)
                            tblGravacao.Add("Valor", dbValorParceloa, 0)
                            tblGravacao.Add("Data", strData, 3)
                            tblGravacao.Add("DataVcto", tblCRPTituloParcelas.Fields("DataVcto"), 3)
                            tblGravacao.Add("DataContabil", strData, 3)
                            tblGravacao.Add("Debito", tblSQLiteTempLiquidacaoTemp.Fields("Debito"), 0)
                            tblGravacao.Add("Credito", tblSQLiteTempLiquidacaoTemp.Fields("Credito"), 0)

                            tblGravacao.Add("Terminal", Terminal, 1)

                            PDV.glCommander.AtribuirDataOperador(tblGravacao)

                            fGuid = Guid.NewGuid
                            ' "@Controle" is added again on each attempt. ExecuteServiceID returns
                            ' the new row's Controle, and the loop repeats until that value is
                            ' positive.
                            Do
                                tblGravacao.Add("Controle", "@Controle", 1)

                                dbControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & tblGravacao.Insert(), "CRP0001", fGuid)

                                If dbControleTitulo > 0 Then
                                    Exit Do
                                End If
                            Loop

                            ' The new id is appended so the top-up updates can find the rows
                            ' created here.
                            If strControleTituloParcelas <> "" Then
                                strControleTituloParcelas &= ", "
                            End If

                            strControleTituloParcelas &= dbControleTitulo

                            ' For each TEF entry paired with this staged row's AutoNumero, a link
                            ' row ties the TEF GUID to the new TituloParcelas Controle. This
                            ' insert runs once, without the retry loop.
                            If byControleTEFTransacao <> "" Then
                                Dim strControleTEFTransacao() As String = Split(byControleTEFTransacao, ",")
                                Dim strControleTEFTransacaoLiquidacaoTempAutoNumero() As String = Split(byControleTEFTransacaoLiquidacaoTempAutoNumero, ",")
                                For i = 0 To UBound(strControleTEFTransacao)
                                    If strControleTEFTransacaoLiquidacaoTempAutoNumero(i) = tblSQLiteTempLiquidacaoTemp.Fields("AutoNumero") Then
                                        tblGravacao.Add("", Nothing, 0)
                                        tblGravacao.Add("Guid", Guid.NewGuid.ToString, 2)
                                        tblGravacao.Add("TEFTransacaoGuid", strControleTEFTransacao(i), 2)
                                        tblGravacao.Add("TituloParcelasControle", dbControleTitulo, 0)
                                        PDV.glCommander.AtribuirDataOperador(tblGravacao)
                                        Service.ExecuteService("Insert into TEFTransacaoTituloParcelas " & tblGravacao.Insert(True), "GERAL", Guid.NewGuid)
                                    End If
                                Next
                            End If

                        End If

                        ' Writes the instalment's surcharge part as its own row. The debit comes
                        ' from the staged row and the credit from the company's ContaJuroR.
                        If blnPegarPortadorSituacao = True And dbAcrescimoUsed > 0 Then

                            tblGravacao.Add("", Nothing, 0)
                            tblGravacao.Add("ControleTitulo", tblCRPTituloParcelas.Fields("ControleTitulo"), 1)
                            tblGravacao.Add("Parcela", tblCRPTituloParcelas.Fields("Parcela"), 1)
                            tblGravacao.Add("Tipo", 65, 1)

                            If tblCRPExtratoCC.Fields("Serie") = "REN" Then
                                ' For series REN, the first active TipoContasGeral with TipoAcao 1
                                ' whose name matches 'JURO%RENEGOCIA%' supplies a Codigo, which is
                                ' added as the tipo column.
                                OpenService(tblTempTipoContasGeral, "Select Codigo, Nome from TipoContasGeral where inativo = 0 and tipoacao = 1 and nome like 'JURO%RENEGOCIA%'", "TipoContasGeral", "GERAL")
                                If tblTempTipoContasGeral.EOF = False Then
                                    tblGravacao.Add("tipo", tblTempTipoContasGeral.Fields("Codigo"), 0)
                                End If
                            End If

                            tblGravacao.Add("Situacao", tblCRPTituloParcelas.Fields("Situacao"), 1)
                            tblGravacao.Add("Portador", tblCRPTituloParcelas.Fields("Portador"), 1)
                            tblGravacao.Add("Comentario", strComentario, 2)
                            tblGravacao.Add("Valor", dbAcrescimoUsed, 0)
                            tblGravacao.Add("Data", strData, 3)
                            tblGravacao.Add("DataVcto", tblCRPTituloParcelas.Fields("DataVcto"), 3)
                            tblGravacao.Add("FilialOrigem", fFilialPadrao, 1)
                            tblGravacao.Add("DataContabil", strData, 3)
                            tblGravacao.Add("Debito", tblSQLiteTempLiquidacaoTemp.Fields("Debito"), 0)
                            tblGravacao.Add("Credito", pbTblCRPEmpresa.Fields("ContaJuroR"), 0)

                            tblGravacao.Add("Terminal", Terminal, 1)

                            PDV.glCommander.AtribuirDataOperador(tblGravacao)

                            fGuid = Guid.NewGuid
                            Do
                                tblGravacao.Add("Controle", "@Controle", 1)

                                dbControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & tblGravacao.Insert(True), "CRP0001", fGuid)

                                If dbControleTitulo > 0 Then
                                    Exit Do
                                End If
                            Loop

                            If strControleTituloParcelas <> "" Then
                                strControleTituloParcelas &= ", "
                            End If

                            strControleTituloParcelas &= dbControleTitulo

                            ' The running total lets the last title receive exactly the unassigned
                            ' rest of the surcharge.
                            dbAcrescimoDividido += dbAcrescimoUsed

                        End If

                        ' Writes the change part of the instalment, using the TIPOTROCO code and
                        ' the comment from RatearTroco. Unlike payment rows, it carries no Debito
                        ' or Credito.
                        If blnPegarPortadorSituacao = True And lgTipoTrocoSistema > 0 And dbValorTroco > 0 Then
                            tblGravacao.Add("", Nothing, 0)
                            tblGravacao.Add("ControleTitulo", tblCRPTituloParcelas.Fields("ControleTitulo"), 1)
                            tblGravacao.Add("Parcela", tblCRPTituloParcelas.Fields("Parcela"), 1)
                            tblGravacao.Add("Tipo", lgTipoTrocoSistema, 1)
                            tblGravacao.Add("Situacao", lgSituacao, 1)
                            tblGravacao.Add("Portador", lgPortador, 1)
                            tblGravacao.Add("Comentario", byComentarioTroco, 2)
                            tblGravacao.Add("Valor", dbValorTroco, 0)
                            tblGravacao.Add("Data", strData, 3)
                            tblGravacao.Add("DataVcto", tblCRPTituloParcelas.Fields("DataVcto"), 3)
                            tblGravacao.Add("FilialOrigem", fFilialPadrao, 0)
                            tblGravacao.Add("DataContabil", strData, 3)

                            tblGravacao.Add("Terminal", Terminal, 1)

                            PDV.glCommander.AtribuirDataOperador(tblGravacao)

                            fGuid = Guid.NewGuid
                            Do
                                tblGravacao.Add("Controle", "@Controle", 1)

                                dbControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & tblGravacao.Insert, "CRP0001", fGuid)

                                If dbControleTitulo > 0 Then
                                    Exit Do
                                End If
                            Loop

                            If strControleTituloParcelas <> "" Then
                                strControleTituloParcelas &= ", "
                            End If

                            strControleTituloParcelas &= dbControleTitulo

                            ' Adding the amount written lets the final instalment take only the
                            ' change still left.
                            dbValorTrocoUsado += dbValorTroco
                        End If

                        ' Cleared after the first staged row, so the surcharge and change rows are
                        ' not repeated for later staged payments.
                        blnPegarPortadorSituacao = False

                        tblSQLiteTempLiquidacaoTemp.MoveNext()
                    End While

                    ' Truncating to cents can leave the instalment under-allocated. The gap up to
                    ' value plus surcharge is then taken from staged payments that still have
                    ' unused balance.
                    If dbValorLiquidado < tblCRPTituloParcelas.Fields("Valor") +
                    dbAcrescimoUsed Then

                        OpenService(tblSQLiteTempLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & glCommander.IDTerminal & " AND Valor > ValorUtilizado", "LiquidacaoTemp", "CRP0001")
                        While tblSQLiteTempLiquidacaoTemp.EOF = False
                            ' If this staged row's remaining amount covers the gap, the gap is
                            ' added to the matching rows and the search stops. Otherwise the whole
                            ' remaining amount is added and the next staged row is tried. For
                            ' example, a gap of 0.02 against a remaining 5 adds 0.02.
                            If tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco") - tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado") >= (tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed) - dbValorLiquidado Then
                                fGuid = Guid.NewGuid
                                ' The extra amount goes to rows of this instalment whose Tipo
                                ' matches the staged row and whose Controle was created in this
                                ' run.
                                Do While Service.ExecuteService("UPDATE TituloParcelas SET Valor = Valor + " & Replace((tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed) - dbValorLiquidado, ",", ".") &
                                                                                     " WHERE ControleTitulo = " & tblCRPTituloParcelas.Fields("ControleTitulo") &
                                                                                     " AND Parcela = " & tblCRPTituloParcelas.Fields("Parcela") &
                                                                                     " AND Tipo = " & tblSQLiteTempLiquidacaoTemp.Fields("Tipo") &
                                                                                     " AND Controle IN (" & strControleTituloParcelas & ")", "CRP0001", fGuid) = False
                                Loop

                                fGuid = Guid.NewGuid
                                Do While Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = ValorUtilizado + " & Replace((tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed) - dbValorLiquidado, ",", ".") &
                                                                                     " WHERE AutoNumero = " & tblSQLiteTempLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid) = False
                                Loop

                                ' After this step, dbValorLiquidado equals exactly the instalment
                                ' value plus its surcharge part.
                                dbValorLiquidado = dbValorLiquidado + ((tblCRPTituloParcelas.Fields("Valor") + dbAcrescimoUsed) - dbValorLiquidado)

                                Exit While
                            Else
                                fGuid = Guid.NewGuid
                                Do While Service.ExecuteService("UPDATE TituloParcelas SET Valor = Valor + " & Replace((tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco")) - tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado"), ",", ".") &
                                                                                     " WHERE ControleTitulo = " & tblCRPTituloParcelas.Fields("ControleTitulo") &
                                                                                     " AND Parcela = " & tblCRPTituloParcelas.Fields("Parcela") &
                                                                                     " AND Tipo = " & tblSQLiteTempLiquidacaoTemp.Fields("Tipo") &
                                                                                     " AND Controle IN (" & strControleTituloParcelas & ")", "CRP0001", fGuid) = False
                                Loop

                                fGuid = Guid.NewGuid
                                Do While Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = ValorUtilizado + " & Replace((tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco")) - tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado"), ",", ".") &
                                                                                     " WHERE AutoNumero = " & tblSQLiteTempLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid) = False
                                Loop

                                dbValorLiquidado = dbValorLiquidado + ((tblSQLiteTempLiquidacaoTemp.Fields("Valor") - tblSQLiteTempLiquidacaoTemp.Fields("Troco")) - tblSQLiteTempLiquidacaoTemp.Fields("ValorUtilizado"))
                            End If


                            tblSQLiteTempLiquidacaoTemp.MoveNext()
                        End While

                    End If

                    ' Applies the chosen Portador and Situacao to every TituloParcelas row of this
                    ' title and parcela, including the rows just inserted.
                    If lgPortador > 0 Or lgSituacao > 0 Then
                        tblGravacao.Add("", Nothing, 0)
                        If lgPortador > 0 Then
                            tblGravacao.Add("Portador", lgPortador, 0)
                        End If
                        If lgSituacao > 0 Then
                            tblGravacao.Add("Situacao", lgSituacao, 0)
                        End If
                        PDV.glCommander.AtribuirDataOperador(tblGravacao)
                        fGuid = Guid.NewGuid
                        Do While Service.ExecuteService("UPDATE TituloParcelas " & tblGravacao.Update & " WHERE ControleTitulo = " & tblCRPTituloParcelas.Fields("ControleTitulo") & " AND Parcela = " & tblCRPTituloParcelas.Fields("Parcela"), "CRP0001", fGuid) = False
                        Loop
                    End If

                    tblCRPTitulo.MoveNext()
                End While

                ' After the title loop, dbValorLiquidado holds the amount of the last instalment
                ' processed for this slip, since it is reset for each instalment.
                dbValorPagamento = dbValorPagamento + dbValorLiquidado

                dbJuro = dbJuro + tblCRPExtratoCC.Fields("JuroAtraso")

                If dbValorLiquidado > 0 Then
                    ' The first setting is compared with the number 1 and the second with the
                    ' string "1". Either one turns on the combined receipt instead of per-slip
                    ' printing.
                    If PDV.glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVUnicoComprovanteParcelasLiquidadas", dbGeralLite), "**") = 1 Or PDV.glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "ExtratoClientechkJuntarComprovanteNaoFiscalConformeDataPgto", dbGeralLite), "**") = "1" Then
                        If strData2 = "" Then
                            ' The block opens with a 40-dash rule, and Chr(27) ends each line of
                            ' the text passed to ImprimeComprovantePgtoParcela.
                            strData2 &= StrDup(40, "-") & Chr(27)
                        End If
                        strData2 &= "Titulo....: " & dbTitulo & "/" & lgParcela & "    Filial: " & lgFilial & Chr(27)
                        strData2 &= "Data Vcto.: " & strDataVcto & Chr(27)
                        strData2 &= "Data Pgto.: " & strData & Chr(27)
                        strData2 &= "Valor Pago: " & Format(dbValorLiquidado, "##,###,##0.00") & Chr(27)
                        strData2 &= StrDup(40, "-") & Chr(27)
                    Else
                        ' A per-slip receipt is printed only when the receipt combo on
                        ' frmExtratoCliente is at index 1.
                        If frmExtratoCliente.cmbImprimirComprovantePgto.SelectedIndex = 1 Then
                            ImprimeComprovantePgtoParcela(lgForcli, strNomeForcli, dbLimiteCredito,
                                             dbTitulo, lgParcela, lgFilial, strDataVcto, strData, dbValorLiquidado, "", False, dbAcrescimo, 0, -1)
                        End If
                    End If
                End If

                tblCRPExtratoCC.MoveNext()
            End While

            ' The combined receipt passes zeros and empty strings for the title fields and
            ' strData2 as its body. It uses the payer and surcharge of the last slip processed.
            If dbValorPagamento > 0 Then
                If PDV.glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVUnicoComprovanteParcelasLiquidadas", dbGeralLite), "**") = 1 Or PDV.glCommander.ValNull(BuscaEntradaPadraoSQLite(PDV.glCommander, "ExtratoClientechkJuntarComprovanteNaoFiscalConformeDataPgto", dbGeralLite), "**") = "1" Then
                    If frmExtratoCliente.cmbImprimirComprovantePgto.SelectedIndex = 1 Then
                        ImprimeComprovantePgtoParcela(lgForcli, strNomeForcli, dbLimiteCredito,
                                             0, 0, 0, "", "", dbValorPagamento, strData2, False, dbAcrescimo, 0, -1)
                    End If
                End If
            End If
            ' Reached only when every flagged ExtratoCC row was processed without an early exit.
            blnTudoLiquidado = True
        End If

        GravacaoBoletos = blnTudoLiquidado

    End Function

End Class
