' Settles the installments marked on this terminal. It turns the terminal's staged LiquidacaoTemp
' payment rows into TituloParcelas records, then handles change, card and billing titles, receipts
' and credit vouchers. Gravacao walks the marked ExtratoCC installments in due-date order and
' splits each payment row over them by percentage. It links every record to one liquidation
' controle in TituloVinculado and closes any rounding gap against the amount owed. Grand totals
' carried across installments feed a combined receipt and the voucher settlement that run after
' the loop. ListaNumVale filters a voucher-number list before it is placed in a SQL IN clause.
Imports System.Text.RegularExpressions
Imports CentralCompumate.Net
Imports CentralCompumate.Net.Recordset
Imports Namtuk.FuncoesImpressao
Imports System.ServiceModel
Imports CentralCom.Servico.Dados
Imports Newtonsoft.Json
Imports CentralPix.Net
Imports System.Web

Partial Public Class frmLiquidacaoManutencao
    Inherits Form

    ''' <summary>
    ''' Returns True only when the run reaches its end. An empty LiquidacaoTemp, or an installment
    ''' already settled elsewhere, jumps to FimGravacao and returns False. The two optional
    ''' arguments are parallel comma lists: the TEF entry at position i belongs to the
    ''' LiquidacaoTemp row whose AutoNumero is at position i of the second list. The second list
    ''' therefore needs at least as many entries as the first.
    ''' </summary>
    Public Function Gravacao(Optional ByVal byControleTEFTransacao As String = "", Optional ByVal byControleTEFTransacaoLiquidacaoTempAutoNumero As String = "") As Boolean

        Dim bRetorno As Boolean = False

        ' rsTitulo is not read as a result set here. It collects field values whose Insert or
        ' Update output is appended to SQL text for each record this method writes.
        Dim rsTitulo As New CentralCompumate.Net.Recordset
        Dim rsController As New CentralCompumate.Net.Recordset
        Dim rsExtratoCC As New CentralCompumate.Net.Recordset
        Dim rsLiquidacaoTemp As New CentralCompumate.Net.Recordset
        Dim rsTituloParcelas As New CentralCompumate.Net.Recordset

        'Declara variáveis para a gravação
        Dim dblControleTitulo As Double
        Dim strDataPgto As String
        Dim cGlCodigoTerminal As Long
        Dim lTerminalPadrao As Long
        Dim sSQL As String
        ' cControleTitulo receives every controle returned by ExecuteServiceID, so after each
        ' insert it holds that record's id until the next insert overwrites it.
        Dim cControleTitulo As Double
        ' strControleTitulo collects, comma-separated, the ids of the parcel records and
        ' TituloVinculado rows written in this call. It is never reset between installments, so
        ' every IN filter that uses it also filters on ControleTitulo and Parcela.
        Dim strControleTitulo As String
        ' dblControleTituloPgto keeps the controle of the latest non-Tipo 60 payment record; the
        ' billing procedure calls further down receive it.
        Dim dblControleTituloPgto As Double
        Dim lControlePortador As Long
        Dim lControleSituacao As Long
        Dim AutoAcerto As Double
        Dim cTotalValorPago As Decimal
        Dim cValorPagoLiquidacao As Decimal
        Dim cTotalValorPagoLiquidacao As Decimal
        Dim cValorJuro As Decimal
        Dim cTotalTroco As Decimal
        Dim bTextoComprovanteVinculoELiquidacao As Boolean
        Dim sTextoComprovanteVinculoELiquidacao As String
        Dim lControleCondPgtoCartao As Integer
        Dim cValorLiquido As Decimal
        Dim cValorTroco As Decimal
        Dim sDataCompetencia As String = ""
        Dim cTotalLiquidacao As Decimal
        Dim sComentarioTitulo As String
        Dim byControleTEFTransacaoCnt As Integer
        Dim byControleTEFTransacaoTituloParcelas As String
        Dim sComentarioTituloLiquidacaoTemp As String = ""
        Dim cTotalJuro As Decimal
        Dim cTotalTrocoParcela As Decimal
        Dim lCodigoAglutinacao As Integer
        Dim lCodigoAglutinacaoDesconto As Long
        Dim bAchouTitulo As Boolean
        Dim rsDadosCartao As New CentralCompumate.Net.Recordset
        Dim dblNumValeBX As Double
        Dim cTrocoParcela As Decimal
        Dim cTotalValorLiquido As Decimal
        Dim sTitulosLiquidados As String
        Dim guidValeTroco As Guid
        Dim sNumValeTroco As String
        Dim sNumValeLiquidacao As String
        Dim guidBxVale As Guid
        Dim bTaxaCartaoFilial As Decimal
        Dim dtTituloCartaoFilial As New CentralCompumate.Net.Recordset

        dblControleTitulo = 0.0
        strDataPgto = ""
        lControlePortador = 0
        lControleSituacao = 0
        cTotalLiquidacao = 0
        sTitulosLiquidados = ""
        cTotalValorPago = 0
        cTotalTroco = 0
        cTotalJuro = 0
        cTotalValorLiquido = 0
        sTextoComprovanteVinculoELiquidacao = ""
        strControleTitulo = ""
        AutoAcerto = 0

        '##############################################
        '# Realiza a gravação                         #
        '##############################################

        glCommander.GravarLog(Me.Name & "-Gravacao 1", True, "", "")

        'Carrega o tipo de troco padrão
        lTerminalPadrao = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOTROCO", dbGeralLite), "**")

        ' With the checkbox set, the whole change amount becomes cTrocoParcela, which the interest
        ' record adds to JuroAtraso. When more than one installment is marked, the installment
        ' loop replaces it with a per-installment share. Otherwise RatearTroco supplies the
        ' comment later written on the change record, and cTrocoParcela stays at its default of 0.
        If chkGravarTrocoComoJuro.Checked Then
            cTrocoParcela = txtTroco.Text
        Else
            sComentarioTituloLiquidacaoTemp = RatearTroco()
        End If
        glCommander.GravarLog(Me.Name & "-Gravacao 2", True, "", "")

        ' This first read only checks that staged payment rows exist and takes DataPgto from the
        ' first one for the receipt text. The recordset is reopened with a join inside the
        ' installment loop.
        OpenService(rsLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & glCommander.IDTerminal, "LiquidacaoTemp", "CRP0001", False, True, 0)
        If rsLiquidacaoTemp.EOF = True Then
            GoTo FimGravacao
        End If

        ' strDataPgto was set to "" during initialisation, so this branch always runs and the date
        ' always comes from the first staged row.
        If strDataPgto = "" Then
            strDataPgto = rsLiquidacaoTemp.Fields("DataPgto")
        End If

        ' The global terminal code is copied once and written as Terminal on every record of this
        ' call.
        cGlCodigoTerminal = glCodigoTerminal

        glCommander.GravarLog(Me.Name & "-Gravacao 3", True, "", "")

        ' Before any insert or update in this method, every marked installment is rechecked with
        ' ValorTituloEmAberto. A zero open balance means another terminal already settled it, so
        ' the method shows the title/installment and returns False.
        sSQL = "SELECT ExtratoCC.Controle AS ControleTitulo, ExtratoCC.Parcela, ExtratoCC.Titulo "
        sSQL = sSQL & " FROM ExtratoCC "
        sSQL = sSQL & " INNER JOIN Titulo ON ExtratoCC.Controle = Titulo.Controle"
        sSQL = sSQL & " WHERE ExtratoCC.IDTerminal = " & (glCommander.IDTerminal)
        sSQL = sSQL & " AND (ExtratoCC.PgtoComJuro <> 0 Or ExtratoCC.PgtoSemJuro <> 0)"
        sSQL = sSQL & " ORDER BY ExtratoCC.DataVcto, ExtratoCC.AutoNumero"
        OpenService(rsExtratoCC, sSQL, "ExtratoCC", "CRP0001", False, True, 0)
        While rsExtratoCC.EOF = False
            If frmExtratoCliente.ValorTituloEmAberto(rsExtratoCC.Fields("ControleTitulo"), rsExtratoCC.Fields("Parcela")) = 0 Then
                MsgBox("Titulo " & rsExtratoCC.Fields("titulo") & "/" & rsExtratoCC.Fields("Parcela") & " liquidado em outro terminal!", MsgBoxStyle.Critical, "Mensagem")
                Me.Cursor = Cursors.Default
                GoTo FimGravacao
            End If
            rsExtratoCC.MoveNext()
        End While

        glCommander.GravarLog(Me.Name & "-Gravacao 4", True, "", "")

        ' The batch declares an output variable, runs RetornaIDTerminal with -1 and selects the
        ' result, which yields one new controle for this whole liquidation.
        sSQL = "DECLARE @Controle FLOAT" & vbCrLf & "            EXEC RetornaIDTerminal -1, @Controle OUTPUT" & vbCrLf & "            SELECT @Controle AS Controle"
        OpenService(rsController, sSQL, "PegaControle", "GERAL", False, True, 0)
        ' AutoAcerto is written as ControleLiquidacao on every TituloVinculado row of this call,
        ' which ties all installments paid together to one liquidation.
        AutoAcerto = rsController.Fields("Controle")

        glCommander.GravarLog(Me.Name & "-Gravacao 5", True, "", "")

        ' Seeding the list with "0" keeps the NOT IN clause of the voucher lookup valid before any
        ' voucher is taken. Each voucher picked is appended, so a later payment row in this call
        ' cannot pick it again.
        sNumValeLiquidacao = "0"

        ' TotalEmAberto and JuroAtraso depend on how the installment was marked. With PgtoComJuro
        ' the full SaldoParcela is owed and JuroAtraso is kept. Otherwise JuroAtraso is subtracted
        ' from the balance and reads 0. The due-date ordering decides which installment is last,
        ' and the last one absorbs the change remainders.
        sSQL = "SELECT ExtratoCC.Controle AS ControleTitulo, ExtratoCC.Parcela, ExtratoCC.Situacao, ExtratoCC.Portador, ExtratoCC.DataVcto, ExtratoCC.Comentario, ExtratoCC.Titulo,"
        sSQL = sSQL & " (CASE WHEN ExtratoCC.PgtoComJuro <> 0 THEN ExtratoCC.SaldoParcela ELSE ExtratoCC.SaldoParcela - ExtratoCC.JuroAtraso END) AS TotalEmAberto, Titulo.Serie,"
        sSQL = sSQL & " (CASE WHEN ExtratoCC.PgtoComJuro <> 0 THEN ExtratoCC.JuroAtraso ELSE 0 END) AS JuroAtraso, Titulo.RecPag, ExtratoCC.Forcli, ExtratoCC.NomeForcli, Forcli.LimiteCredito, ControleTituloParcelas "
        sSQL = sSQL & " FROM ExtratoCC "
        sSQL = sSQL & " INNER JOIN Titulo ON ExtratoCC.Controle = Titulo.Controle"
        sSQL = sSQL & " INNER JOIN GERAL..Forcli AS Forcli ON ExtratoCC.Forcli = Forcli.Codigo"
        sSQL = sSQL & " WHERE ExtratoCC.IDTerminal = " & (glCommander.IDTerminal)
        sSQL = sSQL & " AND (ExtratoCC.PgtoComJuro <> 0 Or ExtratoCC.PgtoSemJuro <> 0)"
        sSQL = sSQL & " ORDER BY ExtratoCC.DataVcto, ExtratoCC.AutoNumero"
        OpenService(rsExtratoCC, sSQL, "ExtratoCC", "CRP0001", False, True, 0)
        ' One pass per marked installment. The per-installment values are reset below.
        ' cTotalTrocoParcela, cTotalTroco and the grand totals carry across installments.
        While rsExtratoCC.EOF = False
            lControlePortador = 0
            lControleSituacao = 0
            cTotalValorPagoLiquidacao = 0
            cValorJuro = 0
            cTotalLiquidacao = 0
            ' This flag is True only for the first payment row of each installment and is cleared
            ' at the end of each inner pass, so the interest record is written at most once per
            ' installment.
            bTextoComprovanteVinculoELiquidacao = True
            bAchouTitulo = False

            glCommander.GravarLog(Me.Name & "-Gravacao 6", True, "", "")

            'Obtém a percentagem de cada pagamento da parcela sobre o montante total pago
            If CDbl(txtPago.Text) >= CDbl(txtTotal.Text) Then
                ' cValorPagoLiquidacao is this installment's share, in percent, of the sale total
                ' when the amount paid covers it, and of the amount paid otherwise. Example: total
                ' 200, paid 250 and TotalEmAberto 50 give 100/200*50 = 25. Paid 100 against a
                ' total of 200 gives 100/100*50 = 50.
                cValorPagoLiquidacao = (100 / CDbl(txtTotal.Text)) * rsExtratoCC.Fields("TotalEmAberto")
            Else
                cValorPagoLiquidacao = (100 / CDbl(txtPago.Text)) * rsExtratoCC.Fields("TotalEmAberto")
            End If

            ' Change booked as interest is spread over the installments by the same percentage and
            ' rounded to cents through Format. Example: change 10 split in thirds gives 3.33 and
            ' 3.33 for the first two installments.
            If (chkGravarTrocoComoJuro.Checked) And (rsExtratoCC.RecordCount > 1) Then
                cTrocoParcela = Format(Decimal.Divide((CDec(Me.txtTroco.Text) * cValorPagoLiquidacao), 100), "0.00")
                cTotalTrocoParcela += cTrocoParcela
                ' AbsolutePosition equal to RecordCount marks the last installment, which adds
                ' what the shares missed. In the example, 3.33 + (10 - 9.99) = 3.34, so the shares
                ' sum exactly to the change.
                If rsExtratoCC.RecordCount = rsExtratoCC.AbsolutePosition Then
                    cTrocoParcela += (CDec(Me.txtTroco.Text) - cTotalTrocoParcela)
                End If
            End If

            ' cValorTroco, the change written as its own record, is non-zero only when the payment
            ' covers the total and the change is positive. The last installment takes the change
            ' minus cTotalTroco, never below 0. cTotalTroco grows only for receivable installments
            ' that recorded a payment.
            If (CDbl(txtPago.Text) >= CDbl(txtTotal.Text)) And (Decimal.Compare(txtTroco.Text, 0) > 0) Then
                If rsExtratoCC.RecordCount = rsExtratoCC.AbsolutePosition Then
                    cValorTroco = (CDec(txtTroco.Text) - cTotalTroco)
                    If Decimal.Compare(cValorTroco, 0) < 0 Then
                        cValorTroco = 0
                    End If
                Else
                    cValorTroco = (CDec(txtTroco.Text) * cValorPagoLiquidacao) / 100
                    ' Int truncates the share to whole cents instead of rounding: 33.333% of 10 is
                    ' 3.3333, which becomes 333 cents, then 3.33.
                    cValorTroco = Int(cValorTroco * 100) / 100
                End If
            Else
                cValorTroco = 0
            End If
            glCommander.GravarLog(Me.Name & "-Gravacao 7", True, "", "")

            ' The recordset is reopened for each installment with the account group joined.
            ' Ordering by Grupo fixes the order in which rows are consumed. This matters because
            ' ValorUtilizado caps later installments, and the last row of the scan triggers the
            ' change record.
            OpenService(rsLiquidacaoTemp, "SELECT LiquidacaoTemp.*, TipoContas.SolicitarDigitacaoCheque, TipoContas.Grupo FROM LiquidacaoTemp LEFT JOIN TipoContas ON LiquidacaoTemp.Tipo = TipoContas.Codigo WHERE IDTerminal = " & _
                                (glCommander.IDTerminal) & " order by Tipocontas.Grupo ", "LiquidacaoTemp", "CRP0001", False, True, 0)
            While rsLiquidacaoTemp.EOF = False

                glCommander.GravarLog(Me.Name & "-Gravacao 8", True, "", "")

                'Verifica se o portador está preenchido e, acaso não, verifica qual o portador a utilizar
                lControlePortador = 0
                ' A portador on the payment row wins. Otherwise the portador of the installment's
                ' own TituloParcelas row is used, and it stays 0 when that row is not found.
                If rsLiquidacaoTemp.Fields("Portador") > 0 Then
                    lControlePortador = rsLiquidacaoTemp.Fields("Portador")
                Else
                    OpenService(rsController, "SELECT Portador FROM TituloParcelas WHERE Controle = " & rsExtratoCC.Fields("ControleTituloParcelas"), "TituloParcelas", "CRP0001", False, True, 0)
                    If rsController.EOF = False Then
                        lControlePortador = (glCommander.ValNull(rsController.Fields("Portador"), "**"))
                    End If
                End If

                ' Situacao is fixed by the first payment row of the installment and reused for the
                ' rest. A zero on that row falls back to the installment's own Situacao.
                If lControleSituacao = 0 Then
                    If rsLiquidacaoTemp.Fields("Situacao") > 0 Then
                        lControleSituacao = rsLiquidacaoTemp.Fields("Situacao")
                    Else
                        lControleSituacao = rsExtratoCC.Fields("Situacao")
                    End If
                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 9", True, "", "")

                ' fCodigoAglutinacao is reset for every payment row, so only Grupo 2 rows and Tipo
                ' 60 rows can carry a CentroIntegracao other than 0.
                fCodigoAglutinacao = 0

                ' For a Grupo 2 row, the next CentroIntegracao is one above the highest already
                ' used by Grupo 2 parcels of this title and installment on the same payment date.
                ' For example, 3 follows a highest of 2. With none found it stays 0.
                ' lCodigoAglutinacao keeps the value for later Tipo 60 rows.
                If rsLiquidacaoTemp.Fields("Grupo") = 2 Then

                    OpenService(rsTituloParcelas, "select CentroIntegracao, Controle from tituloparcelas inner join tipocontas on tituloparcelas.tipo = tipocontas.codigo " & _
                       " where tipocontas.grupo = 2  and data = " & glCommander.DataPesquisa(rsLiquidacaoTemp.Fields("DataPgto")) & " and controletitulo = " & rsExtratoCC.Fields("ControleTitulo") & " and parcela = " & rsExtratoCC.Fields("Parcela") & _
                       " order by CentroIntegracao desc", "tituloparcelas", "CRP0001", False, True, 0)
                    If rsTituloParcelas.EOF = False Then
                        fCodigoAglutinacao = rsTituloParcelas.Fields("CentroIntegracao") + 1
                        lCodigoAglutinacao = fCodigoAglutinacao
                    End If
                End If

                ' The row's net amount (Valor minus Troco) is split by the installment percentage
                ' and rounded to cents. Math.Round on a Decimal rounds halves to even, so 2.345
                ' becomes 2.34. Example: Valor 100, Troco 0 and a 25 share give 25.00.
                cValorLiquido = (rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) * cValorPagoLiquidacao / 100
                cValorLiquido = Math.Round(cValorLiquido, 2)

                ' The cap stops a row from being used beyond its value. With Valor 100, Troco 0,
                ' ValorUtilizado 80 and a computed 25, the amount becomes 100 - 0 - 80 = 20. A
                ' fully used row computes 0 and writes nothing below.
                If (rsLiquidacaoTemp.Fields("ValorUtilizado") + rsLiquidacaoTemp.Fields("Troco") + cValorLiquido) > rsLiquidacaoTemp.Fields("Valor") Then
                    cValorLiquido = (rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado")
                End If

                ' Each update is retried with the same fGuid until the service reports success.
                ' ValorUtilizado is raised from the value read into the recordset. Replacing
                ' commas with dots keeps the decimal valid in SQL when the culture formats with a
                ' comma.
                fGuid = Guid.NewGuid
                While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = " & Replace((glCommander.ValNull(rsLiquidacaoTemp.Fields("ValorUtilizado"), "**") + cValorLiquido), ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                End While

                ' ValorUtilizadoIndividual is overwritten rather than added to, so it holds only
                ' this installment's share. The card and billing step later in the same
                ' installment reads it.
                fGuid = Guid.NewGuid
                While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizadoIndividual = " & Replace(cValorLiquido, ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                End While

                glCommander.GravarLog(Me.Name & "-Gravacao 10", True, "", "")

                ' Tipo 60 amounts add into cTotalLiquidacao, the figure the receipt prints as "R$
                ' Desconto" and subtracts from the amount paid. Such rows take lCodigoAglutinacao,
                ' the last CentroIntegracao computed for a Grupo 2 row in this call, or 0 if there
                ' was none.
                If rsLiquidacaoTemp.Fields("Tipo") = 60 Then
                    cTotalLiquidacao += cValorLiquido
                    fCodigoAglutinacao = lCodigoAglutinacao
                End If

                ' The competence date comes from the installment's Grupo 1 parcel: DataCompetencia
                ' when it is set, Data otherwise. It stays empty when no such parcel exists.
                Dim rsAuxDataCompetencia As New Recordset
                sDataCompetencia = ""
                OpenService(rsAuxDataCompetencia, "Select Data, DataCompetencia from tituloparcelas inner join tipocontas on tituloparcelas.tipo = tipocontas.codigo where controletitulo = " & rsExtratoCC.Fields("ControleTitulo") & " and parcela = " & rsExtratoCC.Fields("Parcela") & " and tipocontas.grupo = 1", "tituloparcelas", "CRP0001", False, True, 0)
                If rsAuxDataCompetencia.EOF = False Then
                    If IsDBNull(rsAuxDataCompetencia.Fields("DataCompetencia")) = False Then
                        sDataCompetencia = rsAuxDataCompetencia.Fields("DataCompetencia")
                    Else
                        sDataCompetencia = rsAuxDataCompetencia.Fields("Data")
                    End If

                End If

                ' The record comment is the installment parcel's comment, two spaces, then the
                ' payment row's comment. When the parcel's comment is empty, the payment row's
                ' comment is used alone.
                sComentarioTitulo = ""
                OpenService(rsAuxDataCompetencia, "Select Comentario From TituloParcelas where Controle = " & rsExtratoCC.Fields("ControleTituloParcelas"), "TituloParcelas", "CRP0001", False, True, 0)
                If rsAuxDataCompetencia.Fields("Comentario") = "" Then
                    sComentarioTitulo = rsLiquidacaoTemp.Fields("Comentario")
                Else
                    sComentarioTitulo = rsAuxDataCompetencia.Fields("Comentario") & "  " & rsLiquidacaoTemp.Fields("Comentario")
                End If
                glCommander.GravarLog(Me.Name & "-Gravacao 11", True, "", "")

                dblNumValeBX = 0

                ' When the payment row lists vouchers, the lowest-valued one not yet used in this
                ' call is linked to the record through ControleOrigemParcela. Ties go to the one
                ' with the highest ValorUtilizado. ListaNumVale keeps only plain numbers from the
                ' list.
                If (glCommander.ValNull(rsLiquidacaoTemp.Fields("NumVale").ToString, "")) <> "" Then

                    OpenService(rsAuxDataCompetencia, "SELECT * FROM ValeTroco WHERE ControleNotaRetorno = 0 AND NumVale IN (" & ListaNumVale(rsLiquidacaoTemp.Fields("NumVale").ToString) & ") AND NumVale NOT IN (" & sNumValeLiquidacao & ") ORDER BY Valor, ValorUtilizado DESC", "ValeTroco", "GERAL", False, True, 0)
                    If rsAuxDataCompetencia.EOF = False Then
                        dblNumValeBX = rsAuxDataCompetencia.Fields("NumVale")
                        sNumValeLiquidacao = sNumValeLiquidacao & ", " & dblNumValeBX
                    End If
                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 12", True, "", "")

                ' A row whose share came out zero or below, such as one already used up by earlier
                ' installments, writes no records for this installment. The change check after
                ' this block still runs.
                If cValorLiquido > 0 Then

                    'Monta a gravação com acerto de juros
                    lControleCondPgtoCartao = 0
                    ' A card code on the payment row wins. Otherwise the operator code stored on
                    ' the installment's Grupo 1 parcel is used, or 0 when there is none.
                    If rsLiquidacaoTemp.Fields("CodigoCartao") = 0 Then
                        sSQL = "Select CodigoOperadoraCartao "
                        sSQL = sSQL & " from TituloParcelas "
                        sSQL = sSQL & " inner join TipoContas on TituloParcelas.tipo = TipoContas.Codigo "
                        sSQL = sSQL & " where TipoContas.Grupo = 1 and TituloParcelas.CodigoOperadoraCartao > 0 and Parcela = " & rsExtratoCC.Fields("parcela") & " and ControleTitulo =  " & rsExtratoCC.Fields("ControleTitulo")
                        OpenService(rsController, sSQL, "TituloParcelas", "CRP0001", False, True, 0)
                        If rsController.EOF = False Then
                            lControleCondPgtoCartao = glCommander.ValNull(rsController.Fields("CodigoOperadoraCartao"), "**")
                        End If
                    Else
                        lControleCondPgtoCartao = rsLiquidacaoTemp.Fields("CodigoCartao")
                    End If

                    glCommander.GravarLog(Me.Name & "-Gravacao 13", True, "", "")

                    ' The interest record carries JuroAtraso plus the change share when that sum
                    ' is positive. Its Tipo is 65. For series REN an extra lowercase "tipo" entry
                    ' is added, taken from the first active account whose name matches
                    ' JURO%RENEGOCIA%.
                    If (bTextoComprovanteVinculoELiquidacao) And ((rsExtratoCC.Fields("JuroAtraso") + cTrocoParcela) > 0) Then
                        rsTitulo.Add("", vbNullString, TP.INFOR)
                        rsTitulo.Add("ControleTitulo", rsExtratoCC.Fields("ControleTitulo"), TP.NUM)
                        rsTitulo.Add("Parcela", rsExtratoCC.Fields("Parcela"), TP.NUM)
                        rsTitulo.Add("Tipo", 65, TP.NUM)
                        If rsExtratoCC.Fields("Serie") = "REN" Then
                            OpenService(rsController, "Select Codigo, Nome from TipoContasGeral where inativo = 0 and tipoacao = 1 and nome like 'JURO%RENEGOCIA%'", "TipoContasGeral", "GERAL", False, True, 0)
                            If rsController.EOF = False Then
                                rsTitulo.Add("tipo", rsController.Fields("Codigo"), TP.INFOR)
                            End If
                        End If
                        rsTitulo.Add("Situacao", lControleSituacao, TP.NUM)
                        rsTitulo.Add("Portador", lControlePortador, TP.NUM)
                        rsTitulo.Add("Comentario", sComentarioTitulo, TP.STR)
                        rsTitulo.Add("Valor", rsExtratoCC.Fields("JuroAtraso") + cTrocoParcela, TP.INFOR)
                        ' cValorJuro keeps this installment's interest for its receipt and the
                        ' grand total. It stays 0 when no interest record was written.
                        cValorJuro = rsExtratoCC.Fields("JuroAtraso") + cTrocoParcela
                        rsTitulo.Add("Data", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                        rsTitulo.Add("DataVcto", rsExtratoCC.Fields("DataVcto"), TP.DAT)

                        rsTitulo.Add("DataContabil", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                        rsTitulo.Add("DataCompetencia", sDataCompetencia, TP.DAT)
                        rsTitulo.Add("FilialOrigem", fFilialPadrao, TP.INFOR)
                        rsTitulo.Add("Terminal", cGlCodigoTerminal, TP.NUM)
                        ' For receivables (RecPag 0), the payment row's Debito is debited and the
                        ' company's ContaJuroR credited. Otherwise ContaJuroP is debited and the
                        ' payment row's Debito credited.
                        If rsExtratoCC.Fields("RecPag") = 0 Then
                            rsTitulo.Add("Debito", rsLiquidacaoTemp.Fields("Debito"), TP.INFOR)
                            rsTitulo.Add("Credito", pbTblCRPEmpresa.Fields("ContaJuroR"), TP.INFOR)
                        Else
                            rsTitulo.Add("Debito", pbTblCRPEmpresa.Fields("ContaJuroP"), TP.INFOR)
                            rsTitulo.Add("Credito", rsLiquidacaoTemp.Fields("Debito"), TP.INFOR)
                            ' bAchouTitulo is cleared at the start of each installment, so no
                            ' earlier row's account lookup is seen here.
                            If bAchouTitulo = True Then
                                rsTitulo.Add("Credito", rsLiquidacaoTemp.Fields("Credito"), TP.INFOR)
                            End If
                        End If
                        rsTitulo.Add("CentroIntegracao", fCodigoAglutinacao, TP.INFOR)
                        rsTitulo.Add("CodigoOperadoraCartao", lControleCondPgtoCartao, TP.INFOR)

                        glCommander.AtribuirDataOperador(rsTitulo)
                        fGuid = Guid.NewGuid
                        ' The "@Controle" placeholder is re-added on every attempt. The insert is
                        ' retried with the same fGuid until ExecuteServiceID returns a positive
                        ' controle, which then joins strControleTitulo.
                        Do
                            rsTitulo.Add("Controle", "@Controle", TP.NUM)
                            cControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & rsTitulo.Insert(True), "CRP0001", fGuid, False, True)
                        Loop While cControleTitulo <= 0

                        If strControleTitulo <> "" Then strControleTitulo = strControleTitulo & ", "
                        strControleTitulo = strControleTitulo & cControleTitulo
                    End If

                    glCommander.GravarLog(Me.Name & "-Gravacao 14", True, "", "")


                    ' This is the main payment record: this row's share, booked on the installment
                    ' with the row's Tipo, accounts and payment date.
                    rsTitulo.Add("", vbNullString, TP.INFOR)
                    rsTitulo.Add("ControleTitulo", rsExtratoCC.Fields("ControleTitulo"), TP.NUM)
                    rsTitulo.Add("Parcela", rsExtratoCC.Fields("Parcela"), TP.NUM)
                    rsTitulo.Add("Tipo", rsLiquidacaoTemp.Fields("Tipo"), TP.NUM)
                    rsTitulo.Add("Situacao", lControleSituacao, TP.NUM)
                    rsTitulo.Add("Portador", lControlePortador, TP.NUM)
                    rsTitulo.Add("Comentario", sComentarioTitulo, TP.STR)
                    rsTitulo.Add("Valor", cValorLiquido, TP.INFOR)
                    ' Only payment records, gap corrections included, add to
                    ' cTotalValorPagoLiquidacao. The interest record does not.
                    cTotalValorPagoLiquidacao += cValorLiquido
                    rsTitulo.Add("Data", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                    rsTitulo.Add("DataVcto", rsExtratoCC.Fields("DataVcto"), TP.DAT)
                    rsTitulo.Add("DataContabil", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                    rsTitulo.Add("DataCompetencia", sDataCompetencia, TP.DAT)
                    rsTitulo.Add("Debito", rsLiquidacaoTemp.Fields("Debito"), TP.INFOR)
                    rsTitulo.Add("Credito", rsLiquidacaoTemp.Fields("Credito"), TP.INFOR)
                    rsTitulo.Add("FilialOrigem", fFilialPadrao, TP.INFOR)
                    rsTitulo.Add("Terminal", cGlCodigoTerminal, TP.NUM)

                    ' bAchouTitulo is cleared here so that its value after the lookup below
                    ' reflects only this record.
                    bAchouTitulo = False

                    ' With accounting on and a known client, an extra entry is added for a side
                    ' the payment row leaves at 0. For receivables, a zero Credito takes the
                    ' highest Debito of the installment's Grupo 1 parcels, or BuscaContaForcli(1,
                    ' ...) when that is 0. For payables, a zero Debito takes their highest
                    ' Credito, or BuscaContaForcli(5, ...), then BuscaContaForcli(4, ...) when
                    ' that returns 0.
                    If pbContabilidade = True Then

                        If rsExtratoCC.Fields("forcli") > 0 Then

                            If rsExtratoCC.Fields("RecPag") = 0 Then
                                'Validação para obter o débito
                                If rsLiquidacaoTemp.Fields("Credito") = 0 Then
                                    OpenService(rsController, "SELECT ISNULL(MAX(Debito),0) AS Debito FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND TipoContas.Grupo = 1", "TituloParcelas", "CRP0001", False, True, 0)
                                    If rsController.Fields("Debito") > 0 Then
                                        rsTitulo.Add("Credito", rsController.Fields("Debito"), TP.INFOR)
                                    Else
                                        rsTitulo.Add("Credito", BuscaContaForcli(1, rsExtratoCC.Fields("forcli"), 0), TP.INFOR)
                                    End If

                                End If
                            Else
                                'Validação para obter o debito
                                If rsLiquidacaoTemp.Fields("Debito") = 0 Then
                                    OpenService(rsController, "SELECT ISNULL(MAX(Credito),0) AS Credito FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND TipoContas.Grupo = 1", "TituloParcelas", "CRP0001", False, True, 0)
                                    If rsController.Fields("Credito") > 0 Then
                                        rsTitulo.Add("Debito", rsController.Fields("Credito"), TP.INFOR)
                                    Else
                                        lCodigoAglutinacaoDesconto = BuscaContaForcli(5, rsExtratoCC.Fields("forcli"), 0)
                                        If lCodigoAglutinacaoDesconto > 0 Then
                                            bAchouTitulo = True
                                        End If
                                        If lCodigoAglutinacaoDesconto = 0 Then
                                            lCodigoAglutinacaoDesconto = BuscaContaForcli(4, rsExtratoCC.Fields("forcli"), 0)
                                        End If
                                        rsTitulo.Add("Debito", lCodigoAglutinacaoDesconto, TP.INFOR)
                                    End If
                                End If
                            End If

                        End If

                    End If
                    rsTitulo.Add("CentroIntegracao", fCodigoAglutinacao, TP.INFOR)
                    ' ControleOrigemParcela holds the voucher number picked above, or 0 when none
                    ' was picked.
                    rsTitulo.Add("ControleOrigemParcela", dblNumValeBX, TP.INFOR)

                    rsTitulo.Add("CodigoOperadoraCartao", lControleCondPgtoCartao, TP.INFOR)

                    glCommander.AtribuirDataOperador(rsTitulo)
                    fGuid = Guid.NewGuid
                    Do
                        ' The insert is retried with the same fGuid until a positive controle
                        ' comes back.
                        rsTitulo.Add("Controle", "@Controle", TP.NUM)
                        cControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & rsTitulo.Insert(True), "CRP0001", fGuid, False, True)
                    Loop While cControleTitulo <= 0

                    If strControleTitulo <> "" Then strControleTitulo = strControleTitulo & ", "
                    strControleTitulo = strControleTitulo & cControleTitulo

                    glCommander.GravarLog(Me.Name & "-Gravacao 15", True, "", "")

                    'Atribui o controle de LiquidacaoTemp
                    If (rsLiquidacaoTemp.Fields("Tipo") <> 60) Then
                        dblControleTituloPgto = cControleTitulo
                    End If
                    rsTitulo.Add("", vbNullString, TP.INFOR)
                    ' The new record's controle is written back to the payment row as
                    ' ControleTituloPgto, retried until the service succeeds.
                    rsTitulo.Add("ControleTituloPgto", cControleTitulo, TP.INFOR)
                    'Atualiza LiquidacaoTemp
                    fGuid = Guid.NewGuid
                    While (Service.ExecuteService("UPDATE LiquidacaoTemp " & rsTitulo.Update(False) & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                    End While

                    glCommander.GravarLog(Me.Name & "-Gravacao 16", True, "", "")

                    ' TEF link step. It runs only when TEF controls were passed in, and it links
                    ' only the entries paired with this payment row.
                    If byControleTEFTransacao <> "" Then

                        glCommander.GravarLog(Me.Name & "-Gravacao 17", True, "", "")

                        byControleTEFTransacaoTituloParcelas = ""

                        ' Positions pair up across the two lists. Example: "15,abc" with "7,9"
                        ' links 15 to the row with AutoNumero 7 and abc to the row with AutoNumero
                        ' 9. Numeric entries go to TEFTransacaoControle, others to
                        ' TEFTransacaoGuid.
                        Dim arrTEFTransacaoControle() As String = Split(byControleTEFTransacao, ",")
                        Dim arrAutoNumero() As String = Split(byControleTEFTransacaoLiquidacaoTempAutoNumero, ",") 'split by ,

                        For byControleTEFTransacaoCnt = 0 To UBound(arrTEFTransacaoControle)

                            If arrAutoNumero(byControleTEFTransacaoCnt) = rsLiquidacaoTemp.Fields("AutoNumero") Then

                                glCommander.GravarLog(Me.Name & "-Gravacao 18", True, "", "")

                                rsTitulo.Add("", vbNullString, TP.INFOR)
                                rsTitulo.Add("Guid", Guid.NewGuid.ToString, TP.STR)

                                If IsNumeric(arrTEFTransacaoControle(byControleTEFTransacaoCnt)) Then
                                    rsTitulo.Add("TEFTransacaoControle", arrTEFTransacaoControle(byControleTEFTransacaoCnt), TP.INFOR)
                                Else
                                    rsTitulo.Add("TEFTransacaoGuid", arrTEFTransacaoControle(byControleTEFTransacaoCnt), TP.STR)
                                End If

                                rsTitulo.Add("TituloParcelasControle", cControleTitulo, TP.INFOR)

                                'Define a data e usuário da gravação
                                glCommander.AtribuirDataOperador(rsTitulo)
                                ' This link insert goes to the GERAL service in a single call,
                                ' each time with a fresh Guid.
                                Service.ExecuteService("Insert into TEFTransacaoTituloParcelas " & rsTitulo.Insert(True), "GERAL", Guid.NewGuid, False, True)


                                ' Every linked TEF entry is appended with a trailing comma so they
                                ' can be stored together on the payment row.
                                byControleTEFTransacaoTituloParcelas = byControleTEFTransacaoTituloParcelas & arrTEFTransacaoControle(byControleTEFTransacaoCnt) & ","

                                glCommander.GravarLog(Me.Name & "-Gravacao 19", True, "", "")

                                TEFTrasacaoTituloLiquidacaoRetornaCodigoCartao(arrTEFTransacaoControle(byControleTEFTransacaoCnt), cControleTitulo, lControleCondPgtoCartao, 0, "", arrAutoNumero(byControleTEFTransacaoCnt))

                                glCommander.GravarLog(Me.Name & "-Gravacao 20", True, "", "")

                            End If

                        Next

                        glCommander.GravarLog(Me.Name & "-Gravacao 21", True, "", "")

                        ' The trailing comma is removed with Left(..., Len - 1), so "15,abc,"
                        ' becomes "15,abc". The result is stored as ControlesTEF, which the card
                        ' billing procedure later receives.
                        If byControleTEFTransacaoTituloParcelas <> "" Then
                            rsTitulo.Add("", vbNullString, TP.INFOR)
                            rsTitulo.Add("ControlesTEF", Strings.Left(byControleTEFTransacaoTituloParcelas, Len(byControleTEFTransacaoTituloParcelas) - 1), TP.STR)

                            fGuid = Guid.NewGuid
                            While (Service.ExecuteService("UPDATE LiquidacaoTemp " & rsTitulo.Update(False) & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                            End While
                        End If

                        glCommander.GravarLog(Me.Name & "-Gravacao 22", True, "", "")

                    End If

                    glCommander.GravarLog(Me.Name & "-Gravacao 23", True, "", "")

                    ' Links the new record (ControleDaParcela) to the liquidation controle
                    ' AutoAcerto, together with the row's Tipo and card code. The TituloVinculado
                    ' id also joins strControleTitulo.
                    rsTitulo.Add("", vbNullString, TP.INFOR)
                    rsTitulo.Add("ControleLiquidacao", AutoAcerto, TP.INFOR)
                    rsTitulo.Add("ControleDaParcela", cControleTitulo, TP.INFOR)
                    rsTitulo.Add("Tipo", rsLiquidacaoTemp.Fields("Tipo"), TP.INFOR)
                    rsTitulo.Add("CodigoCartao", lControleCondPgtoCartao, TP.INFOR)

                    glCommander.AtribuirDataOperador(rsTitulo)

                    fGuid = Guid.NewGuid

                    Do
                        rsTitulo.Add("Controle", "@Controle", TP.NUM)
                        cControleTitulo = Service.ExecuteServiceID("Insert into TituloVinculado " & rsTitulo.Insert(False), "CRP0001", fGuid, False, True)
                    Loop While cControleTitulo <= 0

                    glCommander.GravarLog(Me.Name & "-Gravacao 24", True, "", "")

                    If strControleTitulo <> "" Then strControleTitulo = strControleTitulo & ", "
                    strControleTitulo = strControleTitulo & cControleTitulo
                    ' dblControleTitulo keeps the first TituloVinculado id of the call, since
                    ' later rows leave it unchanged once it is set.
                    If dblControleTitulo = 0 Then dblControleTitulo = cControleTitulo

                    glCommander.GravarLog(Me.Name & "-Gravacao 25", True, "", "")

                    'Atualiza vencimento da tabela TituloParcelas no caso da face do cheque ser diferente do vcto
                    rsTitulo.Add("", vbNullString, TP.INFOR)
                    rsTitulo.Add("DataVcto", rsExtratoCC.Fields("DataVcto"), TP.DAT)
                    glCommander.AtribuirDataOperador(rsTitulo)

                    fGuid = Guid.NewGuid
                    ' Only this installment's parcel rows whose DataVcto differs from the
                    ' installment's are updated. Rows that already match are left alone. The
                    ' update is retried until it succeeds.
                    While (Service.ExecuteService("update tituloparcelas " & rsTitulo.Update(False) & " where controletitulo = " & rsExtratoCC.Fields("ControleTitulo") & " and parcela = " & rsExtratoCC.Fields("Parcela") & " and DataVcto <> " & glCommander.DataPesquisa(rsExtratoCC.Fields("DataVcto")), "CRP0001", fGuid, False, True) = False)
                    End While


                    glCommander.GravarLog(Me.Name & "-Gravacao 26", True, "", "")

                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 27", True, "", "")

                ' The change record is written once per installment, on the last row of the scan.
                ' It requires TIPOTROCO to name a type, a positive cValorTroco, and change not
                ' being booked as interest. Its Tipo is that configured type and its comment comes
                ' from RatearTroco.
                If rsLiquidacaoTemp.AbsolutePosition = rsLiquidacaoTemp.RecordCount And lTerminalPadrao > 0 And Decimal.Compare(cValorTroco, 0) > 0 And chkGravarTrocoComoJuro.Checked = False Then

                    glCommander.GravarLog(Me.Name & "-Gravacao 28", True, "", "")

                    'Se NÃO existir juros de atraso, deve-se inserir o registro de TROCO com o valor.
                    'Se existir juros de atraso, deve-se somar ao valor de juros já existente no bd.
                    rsTitulo.Add("", vbNullString, TP.INFOR)
                    rsTitulo.Add("ControleTitulo", rsExtratoCC.Fields("ControleTitulo"), TP.NUM)
                    rsTitulo.Add("Parcela", rsExtratoCC.Fields("Parcela"), TP.NUM)
                    rsTitulo.Add("Tipo", lTerminalPadrao, TP.NUM)
                    rsTitulo.Add("Situacao", lControleSituacao, TP.NUM)
                    rsTitulo.Add("Portador", lControlePortador, TP.NUM)
                    rsTitulo.Add("Comentario", sComentarioTituloLiquidacaoTemp, TP.STR)
                    rsTitulo.Add("Valor", cValorTroco, TP.INFOR)
                    rsTitulo.Add("Data", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                    rsTitulo.Add("DataVcto", rsExtratoCC.Fields("DataVcto"), TP.DAT)
                    rsTitulo.Add("DataContabil", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                    rsTitulo.Add("DataCompetencia", sDataCompetencia, TP.DAT)
                    rsTitulo.Add("FilialOrigem", fFilialPadrao, TP.INFOR)
                    rsTitulo.Add("Terminal", cGlCodigoTerminal, TP.NUM)
                    rsTitulo.Add("CentroIntegracao", fCodigoAglutinacao, TP.INFOR)
                    rsTitulo.Add("CodigoOperadoraCartao", lControleCondPgtoCartao, TP.INFOR)

                    'Define a data e usuário da gravação
                    glCommander.AtribuirDataOperador(rsTitulo)
                    fGuid = Guid.NewGuid
                    ' The same retry-until-positive insert is used here for the change record,
                    ' whose id also joins strControleTitulo.
                    Do
                        rsTitulo.Add("Controle", "@Controle", TP.NUM)
                        cControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & rsTitulo.Insert(False), "CRP0001", fGuid, False, True)
                    Loop While cControleTitulo <= 0

                    If strControleTitulo <> "" Then strControleTitulo = strControleTitulo & ", "


                    strControleTitulo = strControleTitulo & cControleTitulo

                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 29", True, "", "")

                ' Clearing the flag keeps later rows of this installment from writing another
                ' interest record.
                bTextoComprovanteVinculoELiquidacao = False
                rsLiquidacaoTemp.MoveNext()

            End While
            glCommander.GravarLog(Me.Name & "-Gravacao 30", True, "", "")


            ' Gap correction. The amount still to place is TotalEmAberto plus the change share
            ' minus what was recorded. For example, 100 owed with 99.99 recorded leaves 0.01. The
            ' gap is drawn from rows that still have value (Valor > ValorUtilizado).
            If strControleTitulo <> "" Then

                glCommander.GravarLog(Me.Name & "-Gravacao 31", True, "", "")

                If cTotalValorPagoLiquidacao <> rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela Then

                    ' Reopening replaces the recordset the inner loop used. The next installment
                    ' reopens it again with the join.
                    OpenService(rsLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & (glCommander.IDTerminal) & " AND Valor > ValorUtilizado", "LiquidacaoTemp", "CRP0001", False, True, 0)

                    If rsLiquidacaoTemp.EOF = False Then

                        While rsLiquidacaoTemp.EOF = False

                            ' A row whose remaining net value (Valor - Troco - ValorUtilizado)
                            ' covers the gap absorbs all of it and ends the search. A smaller row
                            ' gives everything it has left, and the search moves on. With a
                            ' negative gap (more recorded than owed), a row whose remaining value
                            ' is at least that figure takes it, and the matching record's value
                            ' goes down.
                            If ((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado")) >= (rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao Then
                                ' The gap goes onto an existing record of the same Tipo for this
                                ' installment, among the ids written in this call.
                                OpenService(rsController, "SELECT * FROM TituloParcelas WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND Tipo = " & rsLiquidacaoTemp.Fields("Tipo") & " AND Controle IN (" & strControleTitulo & ")", "TituloParcelas", "CRP0001", False, True, 0)
                                If rsController.EOF = False Then

                                    glCommander.GravarLog(Me.Name & "-Gravacao 32", True, "", "")

                                    'Adiciona ao titulo existente
                                    fGuid = Guid.NewGuid
                                    While (Service.ExecuteService("UPDATE TituloParcelas SET Valor = Valor + " & Replace((rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao, ",", ".") & " WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND Tipo = " & rsLiquidacaoTemp.Fields("Tipo") & " AND Controle IN (" & strControleTitulo & ")", "CRP0001", fGuid, False, True) = False)
                                    End While

                                    glCommander.GravarLog(Me.Name & "-Gravacao 33", True, "", "")

                                    fGuid = Guid.NewGuid
                                    ' The payment row's ValorUtilizado and
                                    ' ValorUtilizadoIndividual grow by the same gap, so the card
                                    ' and billing step of this installment sees the corrected
                                    ' share.
                                    While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = ValorUtilizado + " & Replace((rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao, ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                                    End While

                                    glCommander.GravarLog(Me.Name & "-Gravacao 34", True, "", "")

                                    fGuid = Guid.NewGuid
                                    While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizadoIndividual = ValorUtilizadoIndividual + " & Replace((rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao, ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                                    End While
                                Else

                                    glCommander.GravarLog(Me.Name & "-Gravacao 35", True, "", "")

                                    ' When no matching record exists, a new one is inserted for
                                    ' the gap. It carries the payment row's Tipo and comment, and
                                    ' the same account completion as the main record.
                                    rsTitulo.Add("", vbNullString, TP.INFOR)
                                    rsTitulo.Add("ControleTitulo", rsExtratoCC.Fields("ControleTitulo"), TP.NUM)
                                    rsTitulo.Add("Parcela", rsExtratoCC.Fields("Parcela"), TP.NUM)
                                    rsTitulo.Add("Tipo", rsLiquidacaoTemp.Fields("Tipo"), TP.NUM)
                                    rsTitulo.Add("Situacao", lControleSituacao, TP.NUM)
                                    rsTitulo.Add("Portador", lControlePortador, TP.NUM)
                                    rsTitulo.Add("Comentario", rsLiquidacaoTemp.Fields("Comentario"), TP.STR)
                                    rsTitulo.Add("Valor", (rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao, TP.INFOR)
                                    rsTitulo.Add("Data", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                                    rsTitulo.Add("DataVcto", rsExtratoCC.Fields("DataVcto"), TP.DAT)
                                    rsTitulo.Add("DataContabil", rsLiquidacaoTemp.Fields("DataPgto"), TP.DAT)
                                    rsTitulo.Add("DataCompetencia", sDataCompetencia, TP.DAT)
                                    rsTitulo.Add("Debito", rsLiquidacaoTemp.Fields("Debito"), TP.INFOR)
                                    rsTitulo.Add("Credito", rsLiquidacaoTemp.Fields("Credito"), TP.INFOR)
                                    rsTitulo.Add("FilialOrigem", fFilialPadrao, TP.INFOR)
                                    rsTitulo.Add("Terminal", cGlCodigoTerminal, TP.NUM)


                                    bAchouTitulo = False

                                    If pbContabilidade = True Then

                                        If rsExtratoCC.Fields("forcli") > 0 Then

                                            If rsExtratoCC.Fields("RecPag") = 0 Then
                                                'Validação para obter o débito
                                                If rsLiquidacaoTemp.Fields("Credito") = 0 Then
                                                    OpenService(rsController, "SELECT ISNULL(MAX(Debito),0) AS Debito FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND TipoContas.Grupo = 1", "TituloParcelas", "CRP0001", False, True, 0)
                                                    If rsController.Fields("Debito") > 0 Then
                                                        rsTitulo.Add("Credito", rsController.Fields("Debito"), TP.INFOR)
                                                    Else
                                                        rsTitulo.Add("Credito", BuscaContaForcli(1, rsExtratoCC.Fields("forcli"), 0), TP.INFOR)
                                                    End If

                                                End If
                                            Else
                                                'Validação para obter o debito
                                                If rsLiquidacaoTemp.Fields("Debito") = 0 Then
                                                    OpenService(rsController, "SELECT ISNULL(MAX(Credito),0) AS Credito FROM TituloParcelas INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND TipoContas.Grupo = 1", "TituloParcelas", "CRP0001", False, True, 0)
                                                    If rsController.Fields("Credito") > 0 Then
                                                        rsTitulo.Add("Debito", rsController.Fields("Credito"), TP.INFOR)
                                                    Else
                                                        lCodigoAglutinacaoDesconto = BuscaContaForcli(5, rsExtratoCC.Fields("forcli"), 0)
                                                        If lCodigoAglutinacaoDesconto > 0 Then
                                                            bAchouTitulo = True
                                                        End If
                                                        If lCodigoAglutinacaoDesconto = 0 Then
                                                            lCodigoAglutinacaoDesconto = BuscaContaForcli(4, rsExtratoCC.Fields("forcli"), 0)
                                                        End If
                                                        rsTitulo.Add("Debito", lCodigoAglutinacaoDesconto, TP.INFOR)
                                                    End If
                                                End If
                                            End If

                                        End If

                                    End If

                                    rsTitulo.Add("CodigoOperadoraCartao", lControleCondPgtoCartao, TP.INFOR)
                                    rsTitulo.Add("CentroIntegracao", fCodigoAglutinacao, TP.INFOR)

                                    glCommander.AtribuirDataOperador(rsTitulo)
                                    fGuid = Guid.NewGuid
                                    Do
                                        rsTitulo.Add("Controle", "@Controle", TP.NUM)
                                        cControleTitulo = Service.ExecuteServiceID("Insert into TituloParcelas " & rsTitulo.Insert(False), "CRP0001", fGuid, False, True)
                                    Loop While cControleTitulo <= 0

                                    If strControleTitulo <> "" Then strControleTitulo = strControleTitulo & ", "
                                    strControleTitulo = strControleTitulo & cControleTitulo


                                    glCommander.GravarLog(Me.Name & "-Gravacao 36", True, "", "")
                                End If

                                glCommander.GravarLog(Me.Name & "-Gravacao 37", True, "", "")

                                ' The gap counts toward the discount total for Tipo 60 rows and
                                ' always toward the recorded total, which then equals
                                ' TotalEmAberto plus the change share.
                                If rsLiquidacaoTemp.Fields("Tipo") = 60 Then
                                    cTotalLiquidacao += (rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao
                                End If
                                cTotalValorPagoLiquidacao += (rsExtratoCC.Fields("TotalEmAberto") + cTrocoParcela) - cTotalValorPagoLiquidacao

                                glCommander.GravarLog(Me.Name & "-Gravacao 38", True, "", "")

                                ' Exit While leaves only this row scan, not the installment loop.
                                Exit While
                            Else
                                glCommander.GravarLog(Me.Name & "-Gravacao 39", True, "", "")


                                fGuid = Guid.NewGuid
                                ' The smaller row's whole remainder is added only to existing
                                ' records of its Tipo. No record is inserted in this branch when
                                ' none match.
                                While (Service.ExecuteService("UPDATE TituloParcelas SET Valor = Valor + " & Replace(((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado")), ",", ".") & " WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND Tipo = " & rsLiquidacaoTemp.Fields("Tipo") & " AND Controle IN (" & strControleTitulo & ")", "CRP0001", fGuid, False, True) = False)
                                End While

                                glCommander.GravarLog(Me.Name & "-Gravacao 40", True, "", "")

                                fGuid = Guid.NewGuid
                                While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizado = ValorUtilizado + " & Replace(((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado")), ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                                End While

                                glCommander.GravarLog(Me.Name & "-Gravacao 41", True, "", "")

                                fGuid = Guid.NewGuid
                                While (Service.ExecuteService("UPDATE LiquidacaoTemp SET ValorUtilizadoIndividual = ValorUtilizadoIndividual + " & Replace(((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado")), ",", ".") & " WHERE AutoNumero = " & rsLiquidacaoTemp.Fields("Autonumero"), "CRP0001", fGuid, False, True) = False)
                                End While

                                glCommander.GravarLog(Me.Name & "-Gravacao 42", True, "", "")

                                If rsLiquidacaoTemp.Fields("Tipo") = 60 Then
                                    cTotalLiquidacao += ((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado"))
                                End If
                                ' The recorded total rises by the row's remainder. The scan
                                ' continues with the next row for whatever gap is left.
                                cTotalValorPagoLiquidacao += ((rsLiquidacaoTemp.Fields("Valor") - rsLiquidacaoTemp.Fields("Troco")) - rsLiquidacaoTemp.Fields("ValorUtilizado"))

                                glCommander.GravarLog(Me.Name & "-Gravacao 43", True, "", "")
                            End If

                            rsLiquidacaoTemp.MoveNext()

                        End While

                    End If


                End If
            End If

            glCommander.GravarLog(Me.Name & "-Gravacao 44", True, "", "")

            ' Card and billing titles. This runs for every staged row except Tipo 60, once per
            ' installment. It uses ValorUtilizadoIndividual, which holds only this installment's
            ' share.
            OpenService(rsLiquidacaoTemp, "SELECT * FROM LiquidacaoTemp WHERE IDTerminal = " & (glCommander.IDTerminal) & " AND tipo <> 60 ", "LiquidacaoTemp", "CRP0001", False, True, 0)

            While rsLiquidacaoTemp.EOF = False

                If rsLiquidacaoTemp.Fields("CodigoCartao") > 0 Then

                    Dim cTrocoCartao As Decimal = 0
                    Dim cTrocoCartaoLiq As Decimal = 0
                    Dim dtTituloCartao As Date

                    glCommander.GravarLog(Me.Name & "-Gravacao 45", True, "", "")

                    Dim aDatasVcto() As String
                    aDatasVcto = Split(rsLiquidacaoTemp.Fields("DatasVctoCartao"), ",")

                    ' A card row is billed only when its card has a client and an account type
                    ' set.
                    OpenService(rsDadosCartao, "Select * from Cartao where Codigo = " & rsLiquidacaoTemp.Fields("CodigoCartao") & " and ForCli > 0 and TipoContas > 0 ", "Cartao", "GERAL", False, True, 0)
                    If rsDadosCartao.EOF = False Then

                        glCommander.GravarLog(Me.Name & "-Gravacao 46", True, "", "")

                        ' The rate is the card's Taxa unless CartaoFilial has a positive
                        ' TaxaFilial for this branch. That entry must have a parcel range
                        ' containing NumParcCartao, or both range ends at 0.
                        bTaxaCartaoFilial = rsDadosCartao.Fields("Taxa")
                        sSQL = "select TaxaFilial from CartaoFilial "
                        sSQL = sSQL & " Where isnull(TaxaFilial,0) > 0 and Cartao = " & rsDadosCartao.Fields("Codigo") & " And Filial = " & fFilialPadrao
                        sSQL = sSQL & " and ((isnull(ParcelaInicial,0) = 0 and isnull(ParcelaFinal,0) = 0) or " & rsLiquidacaoTemp.Fields("NumParcCartao") & " between isnull(ParcelaInicial,0) and isnull(ParcelaFinal,0)) "

                        OpenService(dtTituloCartaoFilial, sSQL, "CartaoFilial", "GERAL", False, True, 0)
                        If dtTituloCartaoFilial.EOF = False Then
                            bTaxaCartaoFilial = dtTituloCartaoFilial.Fields("TaxaFilial")
                        End If

                        glCommander.GravarLog(Me.Name & "-Gravacao 47", True, "", "")

                        ' The share is split evenly over the card instalments and rounded to
                        ' cents. Instalment n takes item n of DatasVctoCartao, so that list needs
                        ' at least NumParcCartao entries.
                        cTrocoCartaoLiq = Format(rsLiquidacaoTemp.Fields("ValorUtilizadoIndividual") / rsLiquidacaoTemp.Fields("NumParcCartao"), "0.00")
                        For byControleTEFTransacaoCnt = 1 To rsLiquidacaoTemp.Fields("NumParcCartao")

                            dtTituloCartao = aDatasVcto(byControleTEFTransacaoCnt - 1)
                            ' The last instalment takes the share minus what earlier ones took.
                            ' Example: 100 over 3 gives 33.33, 33.33, then 100 - 66.66 = 33.34.
                            If byControleTEFTransacaoCnt = rsLiquidacaoTemp.Fields("NumParcCartao") Then
                                cTrocoCartaoLiq = rsLiquidacaoTemp.Fields("ValorUtilizadoIndividual") - cTrocoCartao
                            End If


                            glCommander.GravarLog(Me.Name & "-Gravacao 48", True, "", "")

                            fGuid = Guid.NewGuid
                            Do
                                ' Each instalment is retried with the same fGuid until it
                                ' succeeds. Str writes decimals with a period whatever the
                                ' culture, and the date loses its slashes. Quotes in ControlesTEF
                                ' are doubled so they stay inside the SQL string literal.
                                If Service.ExecuteService("EXEC GravaTituloClienteFaturamento 'CRP0001'," & glCodigoOperador & "," & glCommander.IDTerminal & "," & dblControleTituloPgto & "," & rsDadosCartao.Fields("forcli") & "," & rsDadosCartao.Fields("TipoContas") & "," & rsLiquidacaoTemp.Fields("Tipo") & "," & rsDadosCartao.Fields("TipoTarifa") & "," & Str(bTaxaCartaoFilial) & "," & Str(cTrocoCartaoLiq) & ",0,1, '" & Replace(dtTituloCartao, "/", "") & "', " & rsLiquidacaoTemp.Fields("CodigoCartao") & ",0,0,''," & "'" & Replace(glCommander.ValNull(rsLiquidacaoTemp.Fields("ControlesTEF").ToString, ""), "'", "''") & "'," & rsLiquidacaoTemp.Fields("AutoNumero"), "GERAL", fGuid, False, True) = True Then Exit Do
                            Loop

                            glCommander.GravarLog(Me.Name & "-Gravacao 49", True, "", "")

                            ' cTrocoCartao is re-initialised to 0 for each staged row, so it sums
                            ' only this row's instalments.
                            cTrocoCartao += cTrocoCartaoLiq
                        Next

                    End If
                Else

                    ' For non-card rows, a billing title is written only when
                    ' HabilitadoCartaoVinculoTEFTransacao is 0.
                    If (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "HabilitadoCartaoVinculoTEFTransacao", dbGeralLite), "**") = 0) Then

                        ' The row's payment type must have a linked CondicoesPgto that names a
                        ' billing client and an account type. One title is then written for the
                        ' row's share, with its tariff settings and DiasPrazo, retried until
                        ' success.
                        OpenService(rsDadosCartao, "Select CondicoesPgto.* from CondicoesPgto inner join TipoContasGeral on CondicoesPgto.Codigo = TipoContasGeral.FormaPgtoVinculada where TipoContasGeral.Codigo = " & rsLiquidacaoTemp.Fields("Tipo") & " and CondicoesPgto.ClienteParaFaturamento > 0 and CondicoesPgto.TipoContasClienteParaFaturamento > 0", "CondicoesPgto", "GERAL", False, True, 0)
                        If rsDadosCartao.EOF = False Then

                            glCommander.GravarLog(Me.Name & "-Gravacao 50", True, "", "")

                            fGuid = Guid.NewGuid
                            While (Service.ExecuteService("EXEC GravaTituloClienteFaturamento 'CRP0001'," & glCodigoOperador & "," & glCommander.IDTerminal & "," & dblControleTituloPgto & "," & rsDadosCartao.Fields("ClienteParaFaturamento") & "," & rsDadosCartao.Fields("TipoContasClienteParaFaturamento") & "," & rsLiquidacaoTemp.Fields("Tipo") & "," & rsDadosCartao.Fields("TipoContasTarifaCartao") & "," & Str(rsDadosCartao.Fields("PercTarifaCartao")) & "," & Str(rsLiquidacaoTemp.Fields("ValorUtilizadoIndividual")) & "," & Str(rsLiquidacaoTemp.Fields("DiasPrazo")) & ",1", "GERAL", fGuid, False, True) = False)
                            End While

                            glCommander.GravarLog(Me.Name & "-Gravacao 51", True, "", "")
                        End If

                    End If


                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 52", True, "", "")

                rsLiquidacaoTemp.MoveNext()

            End While

            glCommander.GravarLog(Me.Name & "-Gravacao 53", True, "", "")

            ' Receipt step. It runs only for receivables that recorded something. The line width
            ' is 40 when TerminalPDVUsar64CaracteresComprovantePagamento is 0, and 64 otherwise.
            If rsExtratoCC.Fields("RecPag") = 0 And cTotalValorPagoLiquidacao > 0 Then

                Dim necessita64CaracteresLinhaa As Integer

                If (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVUsar64CaracteresComprovantePagamento", dbGeralLite), "**") = 0) Then
                    necessita64CaracteresLinhaa = 40
                Else
                    necessita64CaracteresLinhaa = 64
                End If

                glCommander.GravarLog(Me.Name & "-Gravacao 54", True, "", "")

                ' Grand totals for the combined receipt and the voucher step. cTotalTroco also
                ' feeds the last installment's change remainder.
                cTotalValorPago += cTotalValorPagoLiquidacao
                cTotalJuro += cValorJuro
                cTotalValorLiquido += cTotalLiquidacao
                cTotalTroco += cValorTroco

                If sTitulosLiquidados <> "" Then sTitulosLiquidados = sTitulosLiquidados & ", "
                sTitulosLiquidados = sTitulosLiquidados & rsExtratoCC.Fields("titulo") & "/" & rsExtratoCC.Fields("Parcela")

                ' With either combined-receipt setting on, this installment is appended to one
                ' text block whose lines end in Chr(27). Otherwise a separate receipt is printed
                ' now when the print option's index is 1.
                If (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVUnicoComprovanteParcelasLiquidadas", dbGeralLite), "**") = 1) _
                    Or (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ExtratoClientechkJuntarComprovanteNaoFiscalConformeDataPgto", dbGeralLite), "**") = "1") _
                    Then
                    If sTextoComprovanteVinculoELiquidacao = "" Then
                        ' The text block opens with one dashed line of the chosen width, and each
                        ' installment closes with another.
                        sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & StrDup(necessita64CaracteresLinhaa, "-") & Chr(27)
                    End If
                    sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "Titulo.....: " & rsExtratoCC.Fields("titulo") & "/" & rsExtratoCC.Fields("Parcela") & "    Filial: " & fFilialPadrao & Chr(27)
                    sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "Data Vcto..: " & rsExtratoCC.Fields("DataVcto") & Chr(27)
                    sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "Data Pgto..: " & strDataPgto & Chr(27)
                    ' "R$ Parcela" is the recorded total minus interest, and "R$ Pago" is the
                    ' recorded total minus discount. Example: recorded 110 with interest 10 and no
                    ' discount prints 100.00 and 110.00.
                    If (cValorJuro > 0) Or (cTotalLiquidacao > 0) Then
                        sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "R$ Parcela.: " & Format(cTotalValorPagoLiquidacao - cValorJuro, "#,##0.00") & "(+)" & Chr(27)
                        If rsExtratoCC.Fields("JuroAtraso") + cTrocoParcela > 0 Then
                            sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "R$ Juros...: " & Format(cValorJuro, "#,##0.00") & "(+)" & Chr(27)
                        End If
                        If cTotalLiquidacao > 0 Then
                            sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "R$ Desconto: " & Format(cTotalLiquidacao, "#,##0.00") & "(-)" & Chr(27)
                        End If
                    End If
                    sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & "R$ Pago....: " & Format((cTotalValorPagoLiquidacao - cTotalLiquidacao), "#,##0.00") & Chr(27)
                    sTextoComprovanteVinculoELiquidacao = sTextoComprovanteVinculoELiquidacao & StrDup(necessita64CaracteresLinhaa, "-") & Chr(27)

                Else

                    glCommander.GravarLog(Me.Name & "-Gravacao 55", True, "", "")

                    'Imprime Comprovante
                    If frmExtratoCliente.cmbImprimirComprovantePgto.SelectedIndex = 1 Then
                        ' The single receipt receives the amount net of discount, with interest
                        ' and discount passed separately.
                        ImprimeComprovantePgtoParcela(rsExtratoCC.Fields("forcli"), rsExtratoCC.Fields("NomeForcli"), rsExtratoCC.Fields("LimiteCredito"), rsExtratoCC.Fields("titulo"), rsExtratoCC.Fields("Parcela"), fFilialPadrao, rsExtratoCC.Fields("DataVcto"), strDataPgto, cTotalValorPagoLiquidacao - cTotalLiquidacao, "", False, cValorJuro, cTotalLiquidacao, -1)
                    End If

                End If


            End If


            glCommander.GravarLog(Me.Name & "-Gravacao 56", True, "", "")

            glCommander.GravarLog(Me.Name & "-Gravacao 57", True, "", "")

            rsExtratoCC.MoveNext()

        End While

        glCommander.GravarLog(Me.Name & "-Gravacao 58", True, "", "")

        ' After all installments. This part runs only when some receivable installment recorded an
        ' amount.
        If cTotalValorPago > 0 Then

            glCommander.GravarLog(Me.Name & "-Gravacao 59", True, "", "")

            If (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVUnicoComprovanteParcelasLiquidadas", dbGeralLite), "**") = 1) _
                Or (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ExtratoClientechkJuntarComprovanteNaoFiscalConformeDataPgto", dbGeralLite), "**") = "1") _
                Then
                ' The combined receipt uses the first installment's client. Title, installment and
                ' dates are passed empty because the text block already holds them. The amount is
                ' the grand recorded total minus the grand discount.
                rsExtratoCC.MoveFirst()
                If rsExtratoCC.Fields("RecPag") = 0 Then
                    'Imprime Comprovante
                    If frmExtratoCliente.cmbImprimirComprovantePgto.SelectedIndex = 1 Then
                        ImprimeComprovantePgtoParcela(rsExtratoCC.Fields("forcli"), rsExtratoCC.Fields("NomeForcli"), rsExtratoCC.Fields("LimiteCredito"), 0, 0, 0, "", "", cTotalValorPago - cTotalValorLiquido, sTextoComprovanteVinculoELiquidacao, True, cTotalJuro, cTotalValorLiquido, -1)
                    End If
                End If
            End If

            glCommander.GravarLog(Me.Name & "-Gravacao 60", True, "", "")

            ' Voucher settlement. It runs when TIPOBAIXAVALECREDITO names a payment type with
            ' staged rows. The debt is their summed Valor minus their summed Troco.
            If (glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOBAIXAVALECREDITO", dbGeralLite), "**") > 0) Then

                glCommander.GravarLog(Me.Name & "-Gravacao 61", True, "", "")

                sSQL = "SELECT Tipo, SUM(Valor) AS Valor, SUM(LiquidacaoTemp.Troco) AS Troco"
                sSQL = sSQL & " FROM LiquidacaoTemp"
                sSQL = sSQL & " WHERE IDTerminal = " & glCommander.IDTerminal
                sSQL = sSQL & " AND LiquidacaoTemp.Tipo = " & glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TIPOBAIXAVALECREDITO", dbGeralLite), "**")
                sSQL = sSQL & " GROUP BY Tipo"

                OpenService(rsLiquidacaoTemp, sSQL, "LiquidacaoTemp", "CRP0001", False, True, 0)
                If rsLiquidacaoTemp.EOF = False Then

                    guidValeTroco = Guid.NewGuid()
                    Dim cValorDevedor As Decimal = (glCommander.ValNull(rsLiquidacaoTemp.Fields("Valor"), 0)) - (glCommander.ValNull(rsLiquidacaoTemp.Fields("Troco"), 0))
                    Dim sNumValeBaixa As String = ""
                    Dim sControlesBaixa As String = ""

                    glCommander.GravarLog(Me.Name & "-Gravacao 62", True, "", "")

                    ' Vouchers tied to this terminal's ChaveRegistro are used lowest value first.
                    ' Each is stamped with the new GuidNotaRetorno and a ValorUtilizado equal to
                    ' the lesser of its value and the remaining debt. Once the debt reaches 0,
                    ' later vouchers are stamped with 0. Example: a debt of 30 and vouchers of 10
                    ' and 50 give 10 and 20.
                    OpenService(rsController, "SELECT NumVale, Valor FROM ValeTroco WHERE GuidNotaRetorno = '" & glTblPDVTerminal("ChaveRegistro") & "' ORDER BY Valor", "ValeTroco", "GERAL", False, True, 0)
                    While rsController.EOF = False
                        glCommander.GravarLog(Me.Name & "-Gravacao 63", True, "", "")

                        ' A voucher worth more than the remaining debt at its turn is listed in
                        ' the "Ref.:" text. That text becomes the Obs of any change voucher issued
                        ' below. In the example only the 50 is listed.
                        If rsController.Fields("Valor") > cValorDevedor Then
                            If sNumValeBaixa = "" Then
                                sNumValeBaixa = "Ref.: "
                            Else
                                sNumValeBaixa = sNumValeBaixa & ", "
                            End If
                            sNumValeBaixa = sNumValeBaixa & rsController.Fields("NumVale")
                        End If

                        If sControlesBaixa = "" Then
                            sControlesBaixa = "LIQUIDADO POR VALE CREDITO NUM "
                        Else
                            sControlesBaixa = sControlesBaixa & ", "
                        End If

                        sControlesBaixa = sControlesBaixa & rsController.Fields("NumVale")

                        rsTitulo.Add("", vbNullString, TP.INFOR)
                        rsTitulo.Add("GuidNotaRetorno", guidValeTroco.ToString, TP.STR)

                        If rsController.Fields("Valor") >= cValorDevedor Then
                            rsTitulo.Add("ValorUtilizado", cValorDevedor, TP.INFOR)
                            cValorDevedor = 0
                        Else
                            rsTitulo.Add("ValorUtilizado", rsController.Fields("Valor"), TP.INFOR)
                            cValorDevedor -= rsController.Fields("Valor")
                        End If

                        glCommander.AtribuirDataOperador(rsTitulo)

                        guidBxVale = Guid.NewGuid()
                        Do
                            ' Each voucher update is retried with the same guidBxVale until the
                            ' service reports success.
                            If Service.ExecuteService("UPDATE ValeTroco " & rsTitulo.Update(False) & " WHERE NumVale = " & rsController.Fields("NumVale"), "GERAL", guidBxVale, False, True) = True Then Exit Do
                        Loop

                        glCommander.GravarLog(Me.Name & "-Gravacao 64", True, "", "")

                        rsController.MoveNext()
                    End While

                    ' The list of every consumed voucher number replaces the comment on the first
                    ' installment's records of the voucher type among those written in this call.
                    ' The update is sent once.
                    If sControlesBaixa <> "" Then
                        rsExtratoCC.MoveFirst()
                        fGuid = Guid.NewGuid
                        Service.ExecuteService("UPDATE TituloParcelas SET Comentario = '" & sControlesBaixa & "' WHERE ControleTitulo = " & rsExtratoCC.Fields("ControleTitulo") & " AND Parcela = " & rsExtratoCC.Fields("Parcela") & " AND Tipo = " & rsLiquidacaoTemp.Fields("Tipo") & " AND Controle IN (" & strControleTitulo & ")", "CRP0001", fGuid, False, True)
                    End If


                    glCommander.GravarLog(Me.Name & "-Gravacao 65", True, "", "")


                    ' A change voucher is issued only when a minimum is configured and the voucher
                    ' type's summed change reaches it.
                    If glValorMininoValeTroco > 0 Then
                        If (glCommander.ValNull(rsLiquidacaoTemp.Fields("Troco"), 0)) >= glValorMininoValeTroco Then


                            glCommander.GravarLog(Me.Name & "-Gravacao 66", True, "", "")

                            ' The number joins the branch, the terminal code as three digits,
                            ' Today.ToOADate as five digits and the time as hhmmss. For example,
                            ' terminal 7 at 14:30:05 contributes "007" and "143005".
                            sNumValeTroco = glTblPDVTerminal("Filial") & Format(glTblPDVTerminal("Codigo"), "000") & Format(Today.ToOADate, "00000") & Format(TimeOfDay.Hour, "00") & Format(TimeOfDay.Minute, "00") & Format(TimeOfDay.Second, "00")

                            rsTitulo.Add("", vbNullString, TP.INFOR)
                            rsTitulo.Add("NumVale", sNumValeTroco, TP.NUM)
                            rsTitulo.Add("Valor", rsLiquidacaoTemp.Fields("Troco"), TP.INFOR)
                            ' GuidNotaEmissao equals the GuidNotaRetorno stamped on the consumed
                            ' vouchers, which ties the new voucher to them. The same guid is
                            ' passed when printing.
                            rsTitulo.Add("GuidNotaEmissao", guidValeTroco.ToString, TP.STR)
                            rsTitulo.Add("Data", Today, TP.DAT)
                            rsTitulo.Add("Caixa", glCodigoTerminal, TP.NUM)
                            rsTitulo.Add("Terminal", glTblPDVTerminal("Codigo"), TP.NUM)
                            rsTitulo.Add("Filial", glTblPDVTerminal("Filial"), TP.INFOR)
                            rsTitulo.Add("OperadorEmissao", glCodigoOperador, TP.INFOR)
                            rsTitulo.Add("GeradoPor", 2, TP.NUM)
                            rsTitulo.Add("Forcli", fCliente, TP.INFOR)
                            rsTitulo.Add("Obs", Strings.Left(sNumValeBaixa, 200), TP.STR)
                            glCommander.AtribuirDataOperador(rsTitulo)
                            guidBxVale = Guid.NewGuid()
                            Do
                                ' The insert is retried with the same guidBxVale until it
                                ' succeeds, before the voucher is printed.
                                If Service.ExecuteService("INSERT INTO ValeTroco " & rsTitulo.Insert(False), "GERAL", guidBxVale, False, True) = True Then Exit Do
                            Loop

                            glCommander.GravarLog(Me.Name & "-Gravacao 67", True, "", "")

                            glFiscal.ecf_ImprimirTexto(glFiscal.ecf_MontarValeTroco(guidValeTroco.ToString), guidValeTroco.ToString, 0, True, False, sNumValeTroco, "VALE TROCO", False, "", True)

                        End If
                    End If
                End If


            End If
            glCommander.GravarLog(Me.Name & "-Gravacao 70", True, "", "")

        End If

        ' Reached only when no abort happened. The abort jumps land on the label below with
        ' bRetorno still False.
        bRetorno = True
FimGravacao:

        Return bRetorno

    End Function

    ''' <summary>
    ''' Builds the body of a SQL IN list from a comma-separated string. Only trimmed items made
    ''' entirely of digits are kept, so "12, 3a ,45" gives "12,45". When nothing qualifies it
    ''' returns "NULL", and IN (NULL) matches no row while keeping the query valid.
    ''' </summary>
    Private Function ListaNumVale(ByVal sLista As String) As String
        Dim lstValores As New List(Of String)
        For Each sItem As String In Split(sLista, ",")
            Dim sValor As String = Trim(sItem)
            If Regex.IsMatch(sValor, "^\d+$") Then
                lstValores.Add(sValor)
            End If
        Next
        If lstValores.Count = 0 Then
            Return "NULL"
        End If
        Return String.Join(",", lstValores)
    End Function

End Class
